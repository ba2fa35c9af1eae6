''' <summary>
''' Dialog for picking one batch number. On load it queries the shared connection for each distinct
''' BatchNumber in Payments, highest first, and lists them in the combo with the first one
''' preselected. If the query returns no rows, OK is disabled so only Cancel can close it. OK copies
''' the selected item into gnSelectedBatchNumber before closing with an OK result.
''' </summary>
Public Class frmChooseBatch

    Private Sub frmChooseBatch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadBatches()
    End Sub
    Private Sub LoadBatches()
        Dim rs As New ADODB.Recordset
        Dim lcSQL As String
        Dim bHasRecords As Boolean = False

        lcSQL = "Select Distinct BatchNumber From Payments Order By BatchNumber Desc;"
        rs = cnn.Execute(lcSQL)

        While Not rs.EOF
            cboBatchNumber.Items.Add(rs.Fields("BatchNumber").Value)
            rs.MoveNext()
            bHasRecords = True
        End While

        If bHasRecords Then
            cboBatchNumber.SelectedIndex = 0
        Else
            btnOK.Enabled = False
        End If
        rs.Close()
        rs = Nothing
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        gnSelectedBatchNumber = cboBatchNumber.SelectedItem
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
