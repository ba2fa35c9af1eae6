''' <summary>
''' Dialog that collects a numeric from/to batch range into the shared BatchRange. Loading sets both
''' ends to 1, so cancelling leaves 1 to 1 in place. OK stores the trimmed text and closes with an
''' OK result only when both boxes are numeric. Otherwise it shows a warning and the dialog stays
''' open.
''' </summary>
Public Class frmBatchRange
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If IsNumeric(Trim(txtFromBatch.Text)) And IsNumeric(Trim(txtToBatch.Text)) Then
            BatchRange.FromBatch = Trim(txtFromBatch.Text)
            BatchRange.ToBatch = Trim(txtToBatch.Text)
            DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            gnRetVal = MsgBox("Values must be numeric", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Property Tax Collection")
        End If
    End Sub

    Private Sub frmBatchRange_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        BatchRange.FromBatch = 1
        BatchRange.ToBatch = 1
    End Sub
End Class
