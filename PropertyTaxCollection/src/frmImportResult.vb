''' <summary>
''' Shows the total, imported and dropped parcel counts and the dropped-parcel list, all read from
''' ImportResults when the form loads; OK simply closes it.
''' </summary>
Public Class frmImportResult

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    Private Sub frmImportResult_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        lblNumberOfParcels.Text = ImportResults.NumberOfParcels
        lblNumberOfParcelsImported.Text = ImportResults.NumberOfParcelsImported
        lblNumberOfParcelsDropped.Text = ImportResults.NumberOfParcelsDropped
        txtDroppedParcels.Text = ImportResults.DroppedParcelList

    End Sub
End Class
