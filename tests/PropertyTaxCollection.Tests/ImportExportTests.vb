Imports System.Reflection
Imports System.Windows.Forms
Imports PropertyTaxCollection
Imports PropertyTaxCollection.modMain

''' <summary>
''' The Data Transfer jobs: county, append, third-party and web imports; county, municipality and
''' lottery exports, the one mailed to the county, and the totals reports that follow them.
''' </summary>
Public Class ImportExportTests

    ''' <summary>
    ''' Answers the dialogs the routine opens, in order, while it waits on them: a String clicks the
    ''' button with that text or name, an Action fills in the form. Dispose stops answering.
    ''' </summary>
    Private Shared Function Answer(ByVal ParamArray answers() As Object) As IDisposable
        ' Replies wait in a queue while a WinForms timer polls every 100 ms. Its Tick runs on the
        ' UI thread, so it keeps firing while the routine under test sits in a modal dialog's
        ' message loop. Each tick answers at most one dialog, the last open form that is Modal and
        ' Visible, and does nothing while no such form exists. Replies left when the timer is
        ' disposed are never used.
        Dim pending As New Queue(Of Object)(answers)
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                If pending.Count = 0 Then Return
                Dim dialog As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal AndAlso f.Visible)
                If dialog Is Nothing Then Return
                Dim reply As Object = pending.Dequeue()
                If TypeOf reply Is Action(Of Form) Then
                    CType(reply, Action(Of Form))(dialog)
                Else
                    ' The & that marks a keyboard shortcut is removed before comparing, so "OK"
                    ' matches "&OK". First raises an error if no button matches.
                    AllControls(dialog).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = CStr(reply) OrElse b.Name = CStr(reply)).PerformClick()
                End If
            End Sub
        timer.Start()
        Return timer
    End Function

    Private Shared Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        ' Flattens the control tree depth-first, each control followed by its children, so buttons
        ' inside panels or group boxes are found.
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    ''' <summary>Fills frmFileExport with the path of an "Other" destination and exports.</summary>
    Private Shared Function ExportTo(ByVal file As String) As Action(Of Form)
        Return Sub(f)
                   Dim dialog As frmFileExport = CType(f, frmFileExport)
                   dialog.obOther.Checked = True
                   dialog.txtPath.Text = file
                   dialog.cmdExportFile.PerformClick()
               End Sub
    End Function

    Private Shared Function WriteLines(ByVal ParamArray lines() As String) As String
        ' GetTempFileName creates an empty file, which WriteAllLines then overwrites with one line
        ' per argument.
        Dim file As String = Path.GetTempFileName()
        IO.File.WriteAllLines(file, lines)
        Return file
    End Function

    ''' <summary>A county tax roll record; amounts in cents, unused fields blank.</summary>
    Private Shared Function CountyLine(ByVal pr As String, ByVal parcel As String, ByVal name As String, ByVal taxCents As Integer, ByVal creditCents As Integer, ByVal prepaidCents As Integer) As String
        ' Fixed columns: record type, parcel 30, name 340, tax 10, 6 blank, credit 6, 494 blank,
        ' "B" plus parcel 20, year "2015", 41 blank, physical address 40, prepaid 10. Tax 100000
        ' and credit 10000 mean 1000.00 and 100.00.
        Return pr & parcel.PadRight(30) & name.PadRight(340) & CStr(taxCents).PadLeft(10) & "".PadLeft(6) & CStr(creditCents).PadLeft(6) &
            "".PadLeft(494) & ("B" & parcel).PadRight(20) & "2015" & "".PadLeft(41) & "12 OAK RD.".PadRight(40) & CStr(prepaidCents).PadLeft(10)
    End Function

    ''' <summary>A payment record of the third-party file (3RDPARTY.DAT).</summary>
    Private Shared Function ThirdPartyLine(ByVal parcel As String, ByVal receipt As Integer, ByVal amount As String) As String
        ' Columns: parcel 30, date 10, receipt 10, amount 10 with decimals, two zero amounts, 60
        ' blank, check 1234, payer 60, TPI, N/A 10, then N1. The import stores the payer field as
        ' PaidBy.
        Return parcel.PadRight(30) & "02/01/2015" & CStr(receipt).PadLeft(10) & amount.PadLeft(10) & "0.00".PadLeft(10) & "0.00".PadLeft(10) &
            "".PadRight(60) & "1234".PadRight(10) & "BANK LOCKBOX".PadRight(60) & "TPI" & "N/A".PadLeft(10) & "N1"
    End Function

    ''' <summary>Two parcels with two payments in batch 1, which is closed: batch 2 is open.</summary>
    Private Shared Sub ClosedBatchOfPayments()
        ' Receipts 7 and 8, for 400 and 500, go into batch 1. Setting BatchNumber to 2 and
        ' reloading ServerSettings leaves batch 1 closed, so exports can take it.
        OpenNewDatabase()
        AddParcel("001-0001", "R", "SMITH", "JOHN", 1000)
        AddParcel("001-0002", "P", "JONES", "ANN", 500)
        CreatePayment("001-0001", "John Smith", "1234", 400, 1, 7, #2/1/2015#, #2/1/2015#, "N/A", "AB", 0, "", 0, "", False, "")
        CreatePayment("001-0002", "Ann Jones", "CASH", 500, 1, 8, #2/2/2015#, #2/2/2015#, "N/A", "AB", 0, "", 0, "", False, "")
        Execute("Update SystemSettings Set BatchNumber = 2")
        modSettings.LoadServerSettings()
    End Sub

    Private Shared Function ExportFile() As String
        ' Placed beside the test's database, so each test writes into its own folder.
        Return Path.Combine(Path.GetDirectoryName(LocalSettings.DatabasePath), "export.dat")
    End Function

    ''' <summary>Waits for the printer stand-in's PDF of the named report printed from this test's database.</summary>
    Private Shared Function PrintedReport(ByVal report As String) As String
        ' Only PDFs written from five seconds before the call onward are converted with pdftotext.
        ' A match needs the report name plus the eight characters of the reports folder name
        ' starting at index 9, which tie the PDF to this test. It retries 60 times, 500 ms apart
        ' (about 30 seconds), and returns an empty string on timeout so the caller's assertion
        ' fails.
        Dim pdfFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "PDF")
        Dim folder As String = Path.GetFileName(LocalSettings.ReportsPath).Substring(9, 8)
        Dim since As Date = Date.Now.AddSeconds(-5)
        For attempt As Integer = 1 To 60
            For Each pdf As String In If(Directory.Exists(pdfFolder), Directory.GetFiles(pdfFolder, "*.pdf"), New String() {}).Where(Function(f) File.GetLastWriteTime(f) >= since)
                Dim start As New ProcessStartInfo("pdftotext", """" & pdf & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True}
                Using p As Process = Process.Start(start)
                    Dim text As String = p.StandardOutput.ReadToEnd()
                    If text.Contains("Report: " & report) AndAlso text.Contains(folder) Then Return text
                End Using
            Next
            Threading.Thread.Sleep(500)
        Next
        Return ""
    End Function

    <Fact>
    Public Sub ImportFromCountyReplacesTheRollAndBooksPrepayments()
        OpenNewDatabase()
        AddParcel("OLD-1", "R", "GONE", "AL", 100)
        CreatePayment("OLD-1", "Al", "CASH", 100, 1, 1, #1/5/2015#, #1/5/2015#, "N/A", "AB", 0, "", 0, "", False, "")
        Dim file As String = WriteLines(CountyLine("R", "001-0001", "SMITH", 100000, 10000, 0), CountyLine("P", "001-0002", "JONES", 50000, 0, 20000))

        ' "No" and "OK" answer the two dialogs of a replacing import, in that order.
        Using Answer("No", "OK")
            modImport.CountyImport(file, False)
        End Using

        Assert.Equal(2L, Scalar("Select Count(*) From Parcels"))
        ' 1000.00 tax less the 100.00 credit leaves 900. For 001-0002, 500.00 less 200.00 prepaid
        ' leaves 300, and the prepayment becomes the only payment, so the old one was removed.
        Assert.Equal(900D, Scalar("Select BalanceDue From Parcels Where ParcelNumber = '001-0001'"))
        ' The address "12 OAK RD." is stored without its final period.
        Assert.Equal("12 OAK RD", Scalar("Select PhysicalAddress From Parcels Where ParcelNumber = '001-0001'"))
        Assert.Equal(300D, Scalar("Select BalanceDue From Parcels Where ParcelNumber = '001-0002'"))
        Assert.Equal(200D, Scalar("Select Sum(AmountPaid) From Payments Where ParcelNumber = '001-0002'"))
        Assert.Equal(1L, Scalar("Select Count(*) From Payments"))
        ' The tax year comes from the year field of the records.
        Assert.Equal("2015", Scalar("Select TaxYear From SystemSettings"))
    End Sub

    <Fact>
    Public Sub ImportAndAppendAddsNewParcelsAndListsTheOnesAlreadyThere()
        OpenNewDatabase()
        AddParcel("001-0001", "R", "SMITH", "JOHN", 1000)
        Dim file As String = WriteLines(CountyLine("R", "001-0001", "CHANGED", 1, 0, 0), CountyLine("R", "001-0002", "JONES", 50000, 0, 0))

        ' "btnOK" matches a button by its Name rather than its text.
        Using Answer("btnOK", "OK")
            modImport.CountyImport(file, True)
        End Using

        ' The existing parcel keeps its name although the file carries CHANGED for it. Only the
        ' new parcel is inserted, and the existing one is listed as dropped.
        Assert.Equal("JONES", Scalar("Select LastName From Parcels Where ParcelNumber = '001-0002'"))
        Assert.Equal("SMITH", Scalar("Select LastName From Parcels Where ParcelNumber = '001-0001'"))
        Assert.Equal(1, ImportResults.NumberOfParcelsDropped)
        Assert.Equal("001-0001" & vbNewLine, ImportResults.DroppedParcelList)

        ' Appending the same file again imports no row, and the saved tax year stays.
        Using Answer("btnOK", "OK")
            modImport.CountyImport(file, True)
        End Using

        Assert.Equal("2015", Scalar("Select TaxYear From SystemSettings"))
    End Sub

    <Fact>
    Public Sub CancellingTheCountyImportLeavesTheDataAsItWas()
        OpenNewDatabase()
        AddParcel("001-0001", "R", "SMITH", "JOHN", 1000)
        CreatePayment("001-0001", "John", "CASH", 100, 1, 1, #1/5/2015#, #1/5/2015#, "N/A", "AB", 0, "", 0, "", False, "")

        ' A single Cancel reply stops the replacing import before anything is deleted.
        Using Answer("Cancel")
            modImport.CountyImport(WriteLines(CountyLine("R", "001-0002", "JONES", 50000, 0, 0)), False)
        End Using

        Assert.Equal("001-0001", Scalar("Select ParcelNumber From Parcels"))
        Assert.Equal(1L, Scalar("Select Count(*) From Payments"))
    End Sub

    <Fact>
    Public Sub ACountyImportThatCannotMoveThisYearToLastYearLeavesTheDataAsItWas()
        OpenNewDatabase()
        AddParcel("001-0001", "R", "SMITH", "JOHN", 1000)
        ' The previous-year path lies in a random folder that does not exist, so moving this
        ' year's data there fails. After Yes and two messages, the parcels are unchanged.
        LocalSettings.PreviousYearDatabasePath = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName(), "PropertyTaxCollectionPrevYear.mdb")

        Using Answer("Yes", "OK", "OK")
            modImport.CountyImport(WriteLines(CountyLine("R", "001-0002", "JONES", 50000, 0, 0)), False)
        End Using

        Assert.Equal("001-0001", Scalar("Select ParcelNumber From Parcels"))
    End Sub

    <Fact>
    Public Sub OnlyACountyFileStartingWithPOrRPassesValidation()
        OpenNewDatabase()
        ' ValidateCountyData is private, so it is invoked through reflection on a new frmMain. A
        ' record starting with P passes, while a line starting with the parcel number fails.
        Dim validate As MethodInfo = GetType(frmMain).GetMethod("ValidateCountyData", BindingFlags.NonPublic Or BindingFlags.Instance)
        Using form As New frmMain, answers = Answer("OK")
            Assert.True(validate.Invoke(form, {WriteLines(CountyLine("P", "001-0001", "SMITH", 1, 0, 0))}))
            Assert.False(validate.Invoke(form, {WriteLines("001-0001      SMITH")}))
        End Using
    End Sub

    <Fact>
    Public Sub ImportFromThirdPartyPostsPaymentsAndBooksTheOverpaymentAsRefund()
        OpenNewDatabase()
        AddParcel("001-0001", "R", "SMITH", "JOHN", 1000)
        AddParcel("001-0002", "R", "JONES", "ANN", 500)
        ' 300.00 against 1000 leaves 700. 999-9999 matches no parcel and posts nothing. 520.00
        ' against 500 clears the balance and books the 20.00 excess as a CHECK refund, giving two
        ' payments in all.
        gcImportFile = WriteLines(ThirdPartyLine("001-0001", 501, "300.00"), ThirdPartyLine("999-9999", 502, "5.00"), ThirdPartyLine("001-0002", 503, "520.00"))

        Using Answer("OK", "OK")
            modImport.ImportThirdParty(gcImportFile)
        End Using

        Assert.Equal(700D, Scalar("Select BalanceDue From Parcels Where ParcelNumber = '001-0001'"))
        Assert.Equal("BANK LOCKBOX", Scalar("Select PaidBy From Payments Where ParcelNumber = '001-0001' And BatchNumber = 1 And ReceiptNumber = 501"))
        Assert.Equal(20D, Scalar("Select RefundAmount From Payments Where ParcelNumber = '001-0002' And RefundType = 'CHECK'"))
        Assert.Equal(0D, Scalar("Select BalanceDue From Parcels Where ParcelNumber = '001-0002'"))
        Assert.Equal(2L, Scalar("Select Count(*) From Payments"))
    End Sub

    <Fact>
    Public Sub ImportFromWebPostsPaymentsAndReportsTheLinesItCannotRead()
        OpenNewDatabase()
        AddParcel("001-0001", "R", "SMITH", "JOHN", 1000)
        AddParcel("001-0002", "R", "JONES", "ANN", 500)
        ' Web record: leading space, parcel 30, bill 20, receipt 601, paid date 01202015, amount
        ' 10000 in cents (100.00), a zero field, 10 blank, payer 60, WEB, year, two short fields,
        ' then 01152015.
        Dim web As String = " " & "001-0001".PadRight(30) & "B-001-0001".PadRight(20) & "601".PadLeft(10) & "01202015" & "10000".PadLeft(10) & "0".PadLeft(10) &
            "".PadRight(10) & "WEB PAY SMITH".PadRight(60) & "WEB" & "2015" & "1".PadLeft(4) & "1" & "01152015"

        Using Answer("OK", "OK")
            ' The second line, paid by one method only, leaves the credit card field blank.
            modImport.ImportWeb(New FileInfo(WriteLines(web, web.Replace("001-0001".PadRight(30), "001-0002".PadRight(30)).Replace("0".PadLeft(10), "".PadLeft(10)), "TOO SHORT")))
        End Using

        Assert.Equal(#1/20/2015#, Scalar("Select ReceiptDate From Payments Where ReceiptNumber = 601 And PaidBy = 'WEB PAY SMITH'"))
        ' The first line posts 100.00 against 1000. The second line, with its zero field blanked,
        ' still posts 100.00, leaving 400. TOO SHORT posts nothing. Without a Where clause, the
        ' query reads the first parcel row.
        Assert.Equal(900D, Scalar("Select BalanceDue From Parcels"))
        Assert.Equal(400D, Scalar("Select BalanceDue From Parcels Where ParcelNumber = '001-0002'"))
    End Sub

    <Fact>
    Public Sub TransferToCountyWritesTheCountyFileAndTheExportTotals()
        ClosedBatchOfPayments()
        gcExportType = "COUNTY"
        BatchExport.ExportType = "ALL"

        Using Answer(ExportTo(ExportFile()), "OK")
            modExport.CountyExport()
        End Using

        Dim lines() As String = File.ReadAllLines(ExportFile())
        Assert.Equal(2, lines.Length)
        ' The 400 amount is written in cents as 40000, and the date as MMddyyyy. The bill number
        ' is right-aligned in its 20 columns.
        Assert.StartsWith("R" & "001-0001".PadRight(30) & "B-001-0001".PadLeft(20) & "7".PadLeft(10) & "02012015" & "40000".PadLeft(10) & "0".PadLeft(10) & "1234".PadRight(10) & "John Smith".PadRight(60) & "AB " & "   1" & "2024", lines(0))
        Assert.StartsWith("P" & "001-0002", lines(1))
        ' 400 plus 500 posted gives the 900 total in ExportReport.
        Assert.Equal(900D, Scalar("Select TotalPaymentsPosted From ExportReport"))
    End Sub

    <Fact>
    Public Sub TransferToCountyIsRefusedWhileTheBatchIsOpen()
        ClosedBatchOfPayments()
        gcExportType = "COUNTY"
        ' The range reaches batch 2, which is still open, so the export is refused with a message
        ' (answered by OK) and no file is written.
        BatchExport.ExportType = "RANGE"
        BatchExport.FromBatch = "1"
        BatchExport.ToBatch = "2"

        Using Answer("OK")
            modExport.CountyExport()
        End Using

        Assert.False(File.Exists(ExportFile()))
    End Sub

    <Fact>
    Public Sub TransferToMunicipalityWritesTheThirdPartyFileOfTheBatch()
        ClosedBatchOfPayments()
        ' Batch 1 also holds a lottery credit change, saved by the parcel screen's own routine.
        Dim parcelScreen As New frmProcess
        gcParcelToProcess = "001-0002"
        parcelScreen.lblLotteryCreditClaimed.Text = "75"
        GetType(frmProcess).GetField("BatchToPostTo", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(parcelScreen, 1)
        GetType(frmProcess).GetMethod("SaveLotteryCredit", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(parcelScreen, Nothing)
        ' This batch 2 payment must be left out by LAST with BatchNumber 1; setting BatchNumber to
        ' 3 closes batch 2.
        CreatePayment("001-0001", "Later", "CASH", 50, 2, 9, #2/3/2015#, #2/3/2015#, "N/A", "AB", 0, "", 0, "", False, "")
        Execute("Update SystemSettings Set BatchNumber = 3")
        modSettings.LoadServerSettings()
        gcExportType = "3RDPARTY"
        BatchExport.ExportType = "LAST"
        BatchExport.BatchNumber = 1

        Using Answer(ExportTo(ExportFile()), "OK")
            modExport.ThirdPartyExport()
        End Using

        Dim lines() As String = File.ReadAllLines(ExportFile())
        ' The file holds the two payments plus batch 1's lottery credit line. Amounts carry two
        ' decimals, unlike the cents in the county file.
        Assert.Equal(3, lines.Length)
        Assert.StartsWith("001-0001".PadRight(30) & "02/01/2015" & "7".PadLeft(10) & "400.00".PadLeft(10) & "0".PadLeft(10) & "0.00".PadLeft(10), lines(0))
        Assert.Equal("001-0002".PadRight(30) & "02/02/2015" & "8".PadLeft(10) & "500.00".PadLeft(10), lines(1).Substring(0, 60))
        ' The lottery credit line is dated the day SaveLotteryCredit ran, which is today.
        Assert.Equal("001-0002".PadRight(30) & Date.Today.ToString("MM/dd/yyyy"), lines(2).Substring(0, 40))
        Assert.Equal("N/A".PadLeft(10) & "N", lines(2).Substring(213, 11))
    End Sub

    <Fact>
    Public Sub TransferLotteryCreditsWritesTheChangedCredits()
        ClosedBatchOfPayments()
        ' Only parcels flagged LotteryCreditChanged are exported, and 75 is written as 7500 cents.
        Execute("Update Parcels Set LotteryCreditChanged = True, LotteryCreditClaimed = 75 Where ParcelNumber = '001-0002'")
        gcExportType = "LOTTERY"
        BatchExport.ExportType = "ALL"

        Using Answer(ExportTo(ExportFile()), "OK")
            modExport.CountyExport()
        End Using

        Dim lines() As String = File.ReadAllLines(ExportFile())
        Assert.Equal({"L" & "001-0002".PadRight(30) & "B-001-0002".PadLeft(20) & "".PadLeft(18) & "7500".PadLeft(10) & "".PadLeft(10) & "P".PadRight(10) & "".PadLeft(67) & "2024 "}, lines)
    End Sub

    <Fact>
    Public Sub AutomaticTransferToCountyMailsTheCountyFile()
        ClosedBatchOfPayments()
        Dim mailFolder As String = Path.Combine(Path.GetDirectoryName(LocalSettings.DatabasePath), "mail")
        Dim tools As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        ' Walks up from the test binaries until it finds a folder holding tools/smtp-sink.py.
        Do Until File.Exists(Path.Combine(tools.FullName, "tools", "smtp-sink.py"))
            tools = tools.Parent
        Loop
        Dim start As New ProcessStartInfo("python3", """" & Path.Combine(tools.FullName, "tools", "smtp-sink.py") & """ """ & mailFolder & """") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        With AutoEmailSettings
            .MailEnabled = True : .MailFrom = "treasurer@salem.example" : .MailTo = "county@kenosha.example" : .MailCC = "Enter Email CC Here"
            .MailSubject = "MUNIPMT" : .MailBody = "Payments" : .MailSmtpClient = "127.0.0.1"
        End With
        gcExportType = "COUNTY"
        BatchExport.ExportType = "LAST"
        BatchExport.BatchNumber = 1

        Using sink As Process = Process.Start(start)
            Try
                ' Reading the sink's first output line makes the export wait until the sink has
                ' started.
                sink.StandardOutput.ReadLine()
                Using Answer(ExportTo(ExportFile()), "OK")
                    modExport.CountyExport()
                End Using
            Finally
                ' Kill in Finally stops the sink even when the export throws.
                sink.Kill()
            End Try
        End Using

        Dim mail As String = File.ReadAllText(Directory.GetFiles(mailFolder, "*.eml").Single())
        Assert.Contains("To: county@kenosha.example", mail)
        Assert.Contains("Subject: MUNIPMT", mail)
        Assert.Contains("filename=export.dat", mail)
        ' Base64 in a mail may be wrapped across lines, so line breaks are removed before
        ' searching for the first 60 characters of the encoded export file.
        Assert.Contains(Convert.ToBase64String(File.ReadAllBytes(ExportFile())).Substring(0, 60), mail.Replace(vbCr, "").Replace(vbLf, ""))
    End Sub

    <Fact>
    Public Sub ImportTotalsReportPrints()
        OpenNewDatabase()
        Using form As New frmMain
            ' Clicking the menu item prints the import totals report, and PrintedReport waits for
            ' its PDF.
            form.mnuImportReport.PerformClick()
        End Using
        Assert.Contains("Report: ImportTotals", PrintedReport("ImportTotals"))
    End Sub

    <Fact>
    Public Sub ExportTotalsReportPrints()
        OpenNewDatabase()
        Using form As New frmMain
            ' Clicking the menu item prints the export totals report, and PrintedReport waits for
            ' its PDF.
            form.mnuExportTotals.PerformClick()
        End Using
        Assert.Contains("Report: ExportTotals", PrintedReport("ExportTotals"))
    End Sub

End Class
