Imports System.Windows.Forms
Imports PropertyTaxCollection
Imports PropertyTaxCollection.modMain

''' <summary>
''' The System and About jobs: backup, restore, the year-end file, setup, database options, change
''' year, version info, revision history and exit.
''' </summary>
Public Class SystemTests

    ''' <summary>
    ''' Answers the modal dialogs the code opens, in order: a String clicks the button with that
    ''' text, a Sub(f As Form) gets the dialog. Dispose stops answering.
    ''' </summary>
    Private Shared Function Answer(ByVal ParamArray replies() As Object) As IDisposable
        Dim pending As New Queue(Of Object)(replies)
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                Dim dialog As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal AndAlso f.Visible)
                If dialog Is Nothing OrElse pending.Count = 0 Then Return
                Dim reply As Object = pending.Dequeue()
                If TypeOf reply Is [Delegate] Then
                    CType(reply, [Delegate]).DynamicInvoke(dialog)
                Else
                    dialog.Controls.Cast(Of Control)().OfType(Of Button)().First(Function(b) b.Text = CStr(reply)).PerformClick()
                End If
            End Sub
        timer.Start()
        Return timer
    End Function

    ''' <summary>A control of a form by its name (the designer's Friend fields).</summary>
    Private Shared Function Member(ByVal form As Form, ByVal name As String) As Object
        Return form.GetType().GetProperty(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(form)
    End Function

    Private Shared Function OpenDatabase(ByVal database As String) As ADODB.Connection
        Dim cn As New ADODB.Connection
        cn.Open(ConnectionString(database))
        Return cn
    End Function

    <Fact>
    Public Sub BackupCopiesTheDatabaseIntoTheChosenFolder()
        OpenNewDatabase()
        AddParcel("001-0001", "R", "SMITH", "JOHN", 1000)
        Dim folder As String = Path.Combine(Path.GetTempPath(), "ptc-backup-" & Guid.NewGuid().ToString("N"))

        Using form As New frmDBBackup, replies As IDisposable = Answer("OK")
            form.Show()
            form.optFolder.Checked = True
            form.txtFolder.Text = folder
            form.btnBackup.PerformClick()
            Assert.Equal(DialogResult.OK, form.DialogResult)
        End Using

        Dim cn As ADODB.Connection = OpenDatabase(Path.Combine(folder, "PropertyTaxCollection.mdb"))
        Assert.Equal("SMITH", cn.Execute("Select LastName From Parcels").Fields(0).Value)
        cn.Close()
    End Sub

    <Fact>
    Public Sub RestoreCopiesTheBackupOverTheDatabase()
        Dim database As String = OpenNewDatabase()
        AddParcel("001-0001", "R", "SMITH", "JOHN", 1000)
        Dim backup As String = Path.Combine(Path.GetDirectoryName(database), "Saved.mdb")
        File.Copy(database, backup)
        Execute("Delete From Parcels")

        Using form As New frmDBRestore, replies As IDisposable = Answer("Yes", "OK")
            form.Show()
            form.optFile.Checked = True
            form.txtFile.Text = backup
            form.btnRestore.PerformClick()
        End Using
        ' mnuRestore_Click reopens the database after the dialog.
        SetupAndOpenConnection()

        Assert.Equal("SMITH", Scalar("Select LastName From Parcels"))
    End Sub

    <Fact>
    Public Sub YearEndFileCarriesBothYearsAndRestoresEachIntoItsDatabase()
        Dim database As String = OpenNewDatabase()
        Execute("Update MunicipalityInfo Set Municipality = 'THIS YEAR'")
        AddParcel("001-0001", "R", "CURRENT", "AL", 1000)
        CreatePayment("001-0001", "Al", "101", 400, 2, 7, #1/5/2024#, #1/5/2024#, "N/A", "AB", 0, "", 0, "", True, "NOTE")
        Execute("Insert Into ChangedAddresses (ParcelNumber, NewAddress1, [Date]) Values ('001-0001', '9 ELM ST', #3/4/2024#)")
        File.Copy(database, LocalSettings.PreviousYearDatabasePath)
        Dim cn As ADODB.Connection = OpenDatabase(LocalSettings.PreviousYearDatabasePath)
        cn.Execute("Update Parcels Set LastName = 'LASTYEAR'")
        cn.Execute("Update MunicipalityInfo Set Municipality = 'LAST YEAR'")
        cn.Close()
        Dim yearFile As String = Path.Combine(Path.GetDirectoryName(database), "BackupDisk1")

        Assert.True(modBackup.BackupYears(yearFile))
        Execute("Delete From ChangedAddresses")
        Execute("Delete From Payments")
        Execute("Delete From Parcels")
        IO.File.Delete(LocalSettings.PreviousYearDatabasePath)
        Assert.True(modRestore.RestoreYears(yearFile))

        Assert.Equal("CURRENT", Scalar("Select LastName From Parcels"))
        Assert.Equal("THIS YEAR", Scalar("Select Municipality From MunicipalityInfo"))
        Dim payment As ADODB.Recordset = modMain.cnn.Execute("Select * From Payments")
        Assert.Equal({"101", "400", "True", "NOTE", "2024-01-05"}, {payment.Fields("CheckNumber").Value, CStr(payment.Fields("AmountPaid").Value), CStr(payment.Fields("PostMarkDecember").Value), payment.Fields("ReceiptNote").Value, CDate(payment.Fields("ReceiptDate").Value).ToString("yyyy-MM-dd")})
        Assert.Equal(#3/4/2024#, Scalar("Select [Date] From ChangedAddresses Where NewAddress1 = '9 ELM ST'"))
        cn = OpenDatabase(LocalSettings.PreviousYearDatabasePath)
        Assert.Equal("LASTYEAR", cn.Execute("Select LastName From Parcels").Fields(0).Value)
        Assert.Equal("LAST YEAR", cn.Execute("Select Municipality From MunicipalityInfo").Fields(0).Value)
        Assert.Equal(1, cn.Execute("Select Count(*) From Payments").Fields(0).Value)
        Assert.Equal(1, cn.Execute("Select Count(*) From ChangedAddresses").Fields(0).Value)
        cn.Close()
    End Sub

    <Fact>
    Public Sub SetupSavesEveryFieldAndReadsItBackOnTheNextStart()
        OpenNewDatabase()
        Dim saved As modSettings.LocalSettingsType = LocalSettings
        Dim fields As New Dictionary(Of String, Object) From {
            {"txtMunicipality", "TOWN OF SALEM"}, {"txtTreasurer", "ANN LEE"}, {"txtAddress1", "12 OAK RD"}, {"txtAddress2", "SUITE 2"},
            {"txtCity", "SALEM"}, {"txtState", "WI"}, {"txtZip", "53168"}, {"txtCounty", "KENOSHA"}, {"txtTaxYear", "2024"},
            {"cboNumberOfReceiptsToPrint", "3"}, {"cboReceiptType", "D"}, {"chkPrintReceiptByDefault", False},
            {"txtRealEstateReceiptMessage", "PAY ON TIME"}, {"txtPersonalPropertyReceiptMessage", "PP DUE"}, {"txtBankAcountNumber", "12345"},
            {"chkUseJanPostDate", True}, {"cboJanPostDate", "15"}, {"optThirdInstallment", True}, {"optPhysicalAddress", True},
            {"rdoExportRangeBatches", True}, {"rdoExpTransDate", True}, {"chkPreviewReports", True}, {"chkPreviewReceipts", True},
            {"txtOperatorSettings", "JKL"}, {"txtPetExe", "/opt/Pet/PetLicensing.exe"}, {"txtBankCode", "B"}, {"txtReceiptNumberOffset", "12.5"},
            {"cboBatchEditReportField", "Parcel Number"}, {"chkCreateRefundForLotteryCreditBelowZero", True},
            {"chkDisplayForceOverpaymentButton", True}, {"chkSendRefundsFromBank", True}, {"chkUseSixPayments", True},
            {"chkExportOtherPayment", True}, {"chkAutoUpdate", True}, {"chkEnableAutoEmail", True},
            {"txtMailFrom", "desk@salem.gov"}, {"txtMailTo", "county@kenosha.gov"}, {"txtMailCC", "clerk@salem.gov"},
            {"txtMailSubject", "Batch"}, {"txtMailBody", "Attached"}, {"txtMailSmtpClient", "127.0.0.1"}}
        Try
            ' Setup is opened from the main window, whose auto transfer item follows it at once.
            Using main As New frmMain, replies As IDisposable = Answer(Sub(form As Form)
                                                  fields("cboPrinters") = CType(form, frmSetup).cboPrinters.Items(CType(form, frmSetup).cboPrinters.Items.Count - 1)
                                                  For Each field In fields
                                                      Dim c As Object = Member(form, field.Key)
                                                      If TypeOf field.Value Is Boolean Then c.Checked = field.Value Else c.Text = field.Value
                                                  Next
                                                  CType(form, frmSetup).btnOK.PerformClick()
                                              End Sub)
                main.Show()
                main.mnuSetup.PerformClick()
                Assert.True(main.mnuTransferDataToCountyAuto.Visible)
            End Using

            ' The next start reads the program's settings file and the database again.
            PropertyTaxCollection.My.Settings.Reload()
            modSettings.LoadLocalSettings()
            SetupAndOpenConnection()
            Using form As New frmSetup
                form.Show()
                Dim wrong As New List(Of String)
                For Each field In fields
                    Dim c As Object = Member(form, field.Key)
                    If Not Equals(field.Value, If(TypeOf field.Value Is Boolean, c.Checked, c.Text)) Then wrong.Add(field.Key)
                Next
                Assert.Empty(wrong)
            End Using
        Finally
            ' Auto update and previews would reach the tests that follow.
            LocalSettings = saved
            modSettings.SaveLocalSettings()
        End Try
    End Sub

    <Fact>
    Public Sub DatabaseOptionsCreateNewCopiesTheTemplateAndSaveOpensIt()
        OpenNewDatabase()
        ' The template sits in Data beside the program; "all users" documents come from PUBLIC
        ' (or ALLUSERSPROFILE, by the system's major version).
        Dim template As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data", "PropertyTaxCollection.mdb")
        If Not IO.File.Exists(template) Then
            Directory.CreateDirectory(Path.GetDirectoryName(template))
            IO.File.Copy(NewDatabase(), template)
        End If
        Dim docs As String = Path.Combine(Path.GetTempPath(), "ptc-docs-" & Guid.NewGuid().ToString("N"))
        Environment.SetEnvironmentVariable("PUBLIC", docs)
        Environment.SetEnvironmentVariable("ALLUSERSPROFILE", docs)
        Dim created As String = Path.Combine(docs, "Documents", "PropertyTaxData", "PropertyTaxCollection.mdb")

        Using form As New frmDBSetup
            form.Show()
            form.optLocalAllUsers.Checked = True
            form.btnCreateNew.PerformClick()
            Assert.Equal(created, form.txtDatabasePath.Text.Replace("\"c, "/"c))
            form.btnOK.PerformClick()
            Assert.Equal(DialogResult.OK, form.DialogResult)
        End Using
        ' mnuDatabase_Click opens the chosen database.
        SetupAndOpenConnection()

        Assert.Equal(created, LocalSettings.DatabasePath.Replace("\"c, "/"c))
        Assert.Equal(Path.Combine(Path.GetDirectoryName(created), "PropertyTaxCollectionPrevYear.mdb"), LocalSettings.PreviousYearDatabasePath.Replace("\"c, "/"c))
        Assert.Equal(1, Scalar("Select Count(*) From AutoEmailSettings"))
    End Sub

    <Fact>
    Public Sub DatabaseOptionsRefuseAPathInTheProgramsDataFolder()
        Dim database As String = OpenNewDatabase()

        Using form As New frmDBSetup, replies As IDisposable = Answer("OK")
            form.Show()
            form.txtDatabasePath.Text = Path.Combine(Application.StartupPath, "Data", "PropertyTaxCollection.mdb")
            form.btnOK.PerformClick()
            Assert.Equal(DialogResult.None, form.DialogResult)
        End Using

        Assert.Equal(database, LocalSettings.DatabasePath)
    End Sub

    <Fact>
    Public Sub ChangeYearShowsAnOlderPreviousYearFileAndComesBack()
        OpenNewDatabase()
        AddParcel("001-0001", "R", "CURRENT", "AL", 1000)
        ' Last year's file still has the design of the template (no columns added by CheckDbSchema).
        IO.File.Copy(NewDatabase(), LocalSettings.PreviousYearDatabasePath)
        Dim cn As ADODB.Connection = OpenDatabase(LocalSettings.PreviousYearDatabasePath)
        cn.Execute("Insert Into Parcels (PR, ParcelNumber, LastName, FirstName, BillNumber, Address1, Address2, PhysicalAddress) Values ('R', '001-0001', 'LASTYEAR', 'AL', 'B1', '1 MAIN', '', '1 MAIN')")
        cn.Close()

        Using form As New frmMain
            form.Show()
            form.optLastName.Checked = True
            form.mnuSwitchToPreviousYear.PerformClick()
            Assert.Equal("Property Tax Collection - PREVIOUS YEAR MODE", form.Text)
            Assert.Equal("LASTYEAR", form.lstParcels.Items(0).SubItems(2).Text)
            Assert.False(form.mnuReports.Enabled)

            form.mnuSwitchToCurrentYear.PerformClick()
            Assert.DoesNotContain("PREVIOUS YEAR", form.Text)
            Assert.Equal("CURRENT", form.lstParcels.Items(0).SubItems(2).Text)
            Assert.True(form.mnuReports.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub VersionInfoShowsTheProgramsVersion()
        OpenNewDatabase()
        Dim shown As String = Nothing

        Using form As New frmMain, replies As IDisposable = Answer(Sub(f As Form)
                                              shown = CType(f, frmAbout).lblVersion.Text
                                              f.Close()
                                          End Sub)
            form.Show()
            form.mnuVersion.PerformClick()
        End Using

        Assert.Equal("Version " & GetType(frmAbout).Assembly.GetName().Version.ToString(), shown)
    End Sub

    <Fact>
    Public Sub RevisionHistoryListsTheChangesNewestFirst()
        OpenNewDatabase()
        Dim newest As String = Nothing

        Using form As New frmMain, replies As IDisposable = Answer(Sub(f As Form)
                                              newest = CType(f, frmHistory).lstHistory.Items(0).Text
                                              f.Close()
                                          End Sub)
            form.Show()
            form.mnuRevisionHistory.PerformClick()
        End Using

        Assert.Equal(GetType(frmAbout).Assembly.GetName().Version.ToString(3), newest)
    End Sub

    <Fact>
    Public Sub ExitClosesTheMainWindow()
        OpenNewDatabase()
        Dim form As New frmMain

        form.Show()
        form.mnuExit.PerformClick()

        Assert.True(form.IsDisposed)
    End Sub

End Class
