Public Class frmZipRange
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Puts the trimmed zip codes in gcZipStart and gcZipEnd; the labels report compares them with
    ''' the first five characters of each parcel's zip, both ends inclusive.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Trim(txtZipStart.Text) = "" Or Trim(txtZipEnd.Text) = "" Then
            gnRetVal = MsgBox("Enter both zip codes", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Property Tax Collection")
            Exit Sub
        End If
        gcZipStart = Trim(txtZipStart.Text)
        gcZipEnd = Trim(txtZipEnd.Text)
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
