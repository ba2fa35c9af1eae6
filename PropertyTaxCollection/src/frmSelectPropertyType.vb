''' <summary>
''' Offers a choice between personal property and real estate, and on OK stores a value derived from
''' the chosen entry in gcPropertyType for the caller to read after the dialog closes.
''' </summary>
Public Class frmSelectPropertyType
    Private Sub frmSelectPropertyType_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' set up screen
        With cboPropertyType.Items
            .Add("P-Personal Property")
            .Add("R-Real Estate")
        End With
        ' Preselecting the first entry means OK works even if the user changes nothing.
        cboPropertyType.SelectedIndex = 0
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        ' Only OK assigns gcPropertyType; Cancel leaves its earlier value untouched.
        gcPropertyType = CharsLeftOfValue(cboPropertyType.SelectedItem, "-")
        Me.Close()
    End Sub


End Class
