Imports System.Reflection

Public Class StartTests

    <Fact>
    Public Sub MainWindowShowsTheMunicipalityAndSearchesByLastName()
        OpenNewDatabase()
        Execute("Update MunicipalityInfo Set Municipality = 'Town of Salem', County = 'Kenosha'")
        AddParcel("001-0001", "R", "SMITH", "JOHN", 1000)
        AddParcel("001-0002", "P", "JONES", "ANN", 500)
        PropertyTaxCollection.modMain.SetupAndOpenConnection()

        Using form As New PropertyTaxCollection.frmMain
            form.Show()
            Assert.StartsWith("Property Tax Collection: Town of Salem, Kenosha  (", form.Text)

            form.optLastName.Checked = True
            form.txtSearchData.Text = "SMI"
            form.cmdSearch.PerformClick()

            Assert.Equal(1, form.lstParcels.Items.Count)
            Assert.Equal("001-0001", form.lstParcels.Items(0).Text)
        End Using
    End Sub

End Class
