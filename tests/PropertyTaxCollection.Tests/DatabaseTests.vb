<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test builds a fresh database file. The assembly attribute above runs tests one at a time
''' because they share the program's module-level state, such as the settings structures.
''' </summary>
Public Class DatabaseTests

    <Fact>
    Public Sub CheckDbSchemaUpgradesATemplateDatabase()
        Dim database As String = NewDatabase()
        Dim cn As New ADODB.Connection
        cn.Open(PropertyTaxCollection.modMain.ConnectionString(database))
        ' PostMarkDecember is True on a January receipt and False on a February one, so the schema
        ' check must derive TransactionDate differently for the two.
        cn.Execute("Insert Into Payments (ParcelNumber, ReceiptDate, PostMarkDecember) Values ('1', #1/10/2015#, True)")
        cn.Execute("Insert Into Payments (ParcelNumber, ReceiptDate, PostMarkDecember) Values ('2', #2/5/2015#, False)")
        cn.Close()

        ' CheckDbSchema gets only a connection string, and the test's own connection is closed
        ' before it runs.
        PropertyTaxCollection.modDatabase.CheckDbSchema(PropertyTaxCollection.modMain.ConnectionString(database))

        cn.Open(PropertyTaxCollection.modMain.ConnectionString(database))
        ' The December-postmarked payment received 1/10/2015 gets 12/31/2014, the last day of the
        ' previous year. The other payment keeps its receipt date, 2/5/2015.
        Assert.Equal(#12/31/2014#, cn.Execute("Select TransactionDate From Payments Where ParcelNumber = '1'").Fields(0).Value)
        Assert.Equal(#2/5/2015#, cn.Execute("Select TransactionDate From Payments Where ParcelNumber = '2'").Fields(0).Value)
        ' The settings rows receive default values in the columns the check adds.
        Assert.Equal("Bill Number", cn.Execute("Select BatchEditReportField From SystemSettings").Fields(0).Value)
        Assert.Equal("Enter Email SMTP Client Here", cn.Execute("Select MailSmtpClient From AutoEmailSettings").Fields(0).Value)
        cn.Close()
    End Sub

    <Fact>
    Public Sub AddressChangesSavedThroughXpoAreListedByTheAddressChangeReport()
        OpenNewDatabase()
        Execute("Update MunicipalityInfo Set Municipality = 'Town of Salem', County = 'Kenosha'")
        ' Copies the updated row into MunicipalitySettings so the report heading can show it.
        PropertyTaxCollection.modSettings.LoadMunicipalitySettings()
        For Each street As String In {"9 Elm St", "4 Oak Ave"}
            Dim change As New PropertyTaxCollection.Data.ChangedAddress
            change.ParcelNumber = "001-0001"
            change.NewAddress1 = street
            change.NewCity = "Salem"
            change.Date = #3/4/2015#
            ' Two saves for the same parcel give two rows, and the report lists both as "Rows: 2".
            change.Save()
        Next

        Dim saved = New DevExpress.Xpo.XPCollection(Of PropertyTaxCollection.Data.ChangedAddress)(DevExpress.Xpo.XpoDefault.Session)
        Assert.Equal(#3/4/2015#, saved(0).Date)
        Dim report As String = New PropertyTaxCollection.AddressChangeReport().RenderText()
        Assert.Contains("Municipality: Town of Salem, Kenosha", report)
        Assert.Contains("9 Elm St", report)
        Assert.Contains("4 Oak Ave", report)
        Assert.Contains("Rows: 2", report)
    End Sub

End Class
