' Imports fixed-width text files into the tax database through the shared ADO connection cnn.
' CountyImport optionally copies the database to the previous-year file, clears this year's
' tables, adds one parcel row per new parcel number with its computed balance and any prepayment,
' then saves the tax year and prints the import totals report. ImportThirdParty and ImportWeb add
' payment rows from line records, recalculate each parcel's balance, and when a payment drives a
' balance below zero they add the excess to that payment's refund. The helpers run single-parcel
' queries with a bound parameter. Two module flags carry results between calls: fgRefundsDue from
' CreatedNegativeBalance to ImportThirdParty's closing message, and fgPreviousYearFailed from
' CreatePreviousYear to CountyImport.
Option Explicit On

Imports ADODB
Imports PropertyTaxCollection.modSettings
Imports PropertyTaxCollection.modReports
Imports PropertyTaxCollection.modMain
Imports CrystalDecisions.CrystalReports.Engine
Imports System.IO
Module modImport

    ''' <summary>
    ''' Set True by CreatedNegativeBalance whenever a parcel balance is below zero. ImportThirdParty
    ''' clears it at the start and checks it in its Finally block; ImportWeb neither clears nor
    ''' reads it.
    ''' </summary>
    Private fgRefundsDue As Boolean = False

    ''' <summary>
    ''' Set by CreatePreviousYear when moving the data fails; CountyImport then stops before
    ''' clearing this year's tables.
    ''' </summary>
    Private fgPreviousYearFailed As Boolean = False

    ''' <summary>
    ''' With Appnd True the previous-year prompt is skipped and existing parcels are kept, so
    ''' incoming lines whose parcel number is already stored are dropped rather than replaced.
    ''' Payments are cleared in both modes.
    ''' </summary>
    Sub CountyImport(ByVal ImportFilePath As String, Optional ByVal Appnd As Boolean = False)

        Dim ImportFile As FileInfo, TextRead As Integer
        Dim TextLength As Integer, ProcessMessage As frmProgress

        Dim TaxYear As String = String.Empty

        If (Not Appnd) Then

            ' Yes copies the database to the previous-year file before clearing. No keeps the
            ' existing previous-year file and still clears this year's tables. Cancel leaves
            ' everything untouched.
            gnRetVal = MsgBox("Would you like to move this years data to last years?  If you are importing the data for the second time this year--because of an error the first time--you must select NO, otherwise you will delete last years data." _
                        , MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel, "HAVE YOU DONE A BACKUP?")

            If gnRetVal = MsgBoxResult.Cancel Then
                Exit Sub
            Else
                If gnRetVal = MsgBoxResult.Yes Then
                    CreatePreviousYear()
                    If fgPreviousYearFailed Then Exit Sub
                Else

                End If
            End If
        End If


        Application.DoEvents()

        ' Tables are cleared before any line is read, so a failure partway through the file leaves
        ' only the rows already saved.
        ResetThisYearsDB(Appnd)

        Dim LineValue, ParcelNumber As String, Address As String

        Dim rs As Recordset = New Recordset, SQL As String

        ImportFile = New FileInfo(ImportFilePath)

        TextLength = ImportFile.Length

        ProcessMessage = New frmProgress
        ProcessMessage.Show()
        ' Each line adds its character count to the bar. LineInput drops the line breaks, so the
        ' bar finishes somewhat short of the byte length used as Maximum.
        ProcessMessage.ProgressBar1.Maximum = TextLength

        ' Counters are cleared before counting, so the totals describe only this file.
        ImportResults.NumberOfParcels = 0
        ImportResults.NumberOfParcelsImported = 0
        ImportResults.NumberOfParcelsDropped = 0
        ImportResults.DroppedParcelList = ""

        ' The condition 1=2 returns no rows, so the recordset is opened empty, only to add rows.
        ' In ADO, 2 and 3 are adOpenDynamic and adLockOptimistic.
        SQL = "Select * From Parcels Where 1=2;"

        rs.Open(SQL, cnn, 2, 3)

        ' File number 1 is shared by EOF, LineInput and FileClose below, and the Finally block
        ' closes it on every path.
        Microsoft.VisualBasic.FileOpen(1, ImportFilePath, OpenMode.Input, OpenAccess.Read)

        Try

            Do While Not EOF(1)

                LineValue = LineInput(1)

                ProcessMessage.ProgressBar1.Value = ProcessMessage.ProgressBar1.Value + LineValue.Length

                ' Takes the 30 characters after the first one (zero-based index 1), trimmed; the
                ' value is used only for the duplicate check and the drop list. A line shorter
                ' than 31 characters throws here, and the Catch block ends the import.
                ParcelNumber = Trim(LineValue.Substring(1, 30))

                ' Each row is saved with Update before the next line is read. A parcel repeated
                ' later in the same file is therefore found here and dropped, as is any parcel
                ' kept by append mode.
                If Not ParcelExists(ParcelNumber) Then

                    rs.AddNew()

                    rs.Fields("Locked").Value = "N"
                    rs.Fields("MunicipalityID").Value = 1
                    rs.Fields("SystemID").Value = 1
                    ' ParseString is called with the field widths in record order. The first two
                    ' widths, 1 and 30, line up with the Substring(1, 30) above: one leading
                    ' character for PR, then the parcel number.
                    rs.Fields("PR").Value = ParseString(LineValue, 1)
                    rs.Fields("ParcelNumber").Value = ParseString(LineValue, 30)
                    rs.Fields("LastName").Value = ParseString(LineValue, 30)
                    rs.Fields("FirstName").Value = ParseString(LineValue, 30)
                    rs.Fields("Address1").Value = ParseString(LineValue, 30)
                    rs.Fields("Address2").Value = ParseString(LineValue, 30)
                    rs.Fields("City").Value = ParseString(LineValue, 30)
                    rs.Fields("State").Value = ParseString(LineValue, 2)
                    rs.Fields("Zip").Value = ParseString(LineValue, 10)
                    rs.Fields("TotalAcres").Value = CDbl(BlankToZero(ParseString(LineValue, 8)))
                    rs.Fields("Description1").Value = ParseString(LineValue, 30)
                    rs.Fields("Description2").Value = ParseString(LineValue, 30)
                    rs.Fields("Description3").Value = ParseString(LineValue, 30)
                    rs.Fields("Description4").Value = ParseString(LineValue, 30)
                    rs.Fields("Description5").Value = ParseString(LineValue, 30)
                    rs.Fields("LandAssessment").Value = CDbl(BlankToZero(ParseString(LineValue, 10)))
                    rs.Fields("ImprovementAssessment").Value = CDbl(BlankToZero(ParseString(LineValue, 10)))
                    ' Money fields carry two implied decimals and are divided by 100, so a field
                    ' holding 123456 becomes 1234.56. Acres and assessments go through CDbl
                    ' unscaled.
                    rs.Fields("TaxAmount").Value = BlankToZero(ParseString(LineValue, 10)) / 100
                    rs.Fields("LotteryCreditCalculated").Value = BlankToZero(ParseString(LineValue, 6)) / 100
                    rs.Fields("LotteryCreditClaimed").Value = BlankToZero(ParseString(LineValue, 6)) / 100
                    ' The claimed credit is kept twice, as an editable value and as an original,
                    ' and LotteryCreditChanged starts False for every imported row.
                    rs.Fields("LotteryCreditClaimedOriginal").Value = rs.Fields("LotteryCreditClaimed").Value
                    rs.Fields("LotteryCreditChanged").Value = False
                    rs.Fields("PWMCode1").Value = ParseString(LineValue, 3)
                    rs.Fields("PWMTax1").Value = BlankToZero(ParseString(LineValue, 9)) / 100
                    ' PWM acreage is stored as the raw text read, unlike TotalAcres, which is
                    ' converted with CDbl.
                    rs.Fields("PWMAcres1").Value = ParseString(LineValue, 8)
                    rs.Fields("PWMValue1").Value = CDbl(BlankToZero(ParseString(LineValue, 7)))
                    rs.Fields("PWMDesc1").Value = ParseString(LineValue, 25)
                    rs.Fields("PWMCode2").Value = ParseString(LineValue, 3)
                    rs.Fields("PWMTax2").Value = BlankToZero(ParseString(LineValue, 9)) / 100
                    rs.Fields("PWMAcres2").Value = ParseString(LineValue, 8)
                    rs.Fields("PWMValue2").Value = CDbl(BlankToZero(ParseString(LineValue, 7)))
                    rs.Fields("PWMDesc2").Value = ParseString(LineValue, 25)
                    rs.Fields("SpecialAssessmentCode1").Value = ParseString(LineValue, 5)
                    rs.Fields("SpecialAssessmentTax1").Value = BlankToZero(ParseString(LineValue, 9)) / 100
                    rs.Fields("SpecialAssessmentDesc1").Value = ParseString(LineValue, 25)
                    rs.Fields("SpecialAssessmentCode2").Value = ParseString(LineValue, 5)
                    rs.Fields("SpecialAssessmentTax2").Value = BlankToZero(ParseString(LineValue, 9)) / 100
                    rs.Fields("SpecialAssessmentDesc2").Value = ParseString(LineValue, 25)
                    rs.Fields("SpecialAssessmentCode3").Value = ParseString(LineValue, 5)
                    rs.Fields("SpecialAssessmentTax3").Value = BlankToZero(ParseString(LineValue, 9)) / 100
                    rs.Fields("SpecialAssessmentDesc3").Value = ParseString(LineValue, 25)
                    rs.Fields("SpecialAssessmentCode4").Value = ParseString(LineValue, 5)
                    rs.Fields("SpecialAssessmentTax4").Value = BlankToZero(ParseString(LineValue, 9)) / 100
                    rs.Fields("SpecialAssessmentDesc4").Value = ParseString(LineValue, 25)
                    rs.Fields("SpecialAssessmentCode5").Value = ParseString(LineValue, 5)
                    rs.Fields("SpecialAssessmentTax5").Value = BlankToZero(ParseString(LineValue, 9)) / 100
                    rs.Fields("SpecialAssessmentDesc5").Value = ParseString(LineValue, 25)
                    rs.Fields("SpecialAssessmentCode6").Value = ParseString(LineValue, 5)
                    rs.Fields("SpecialAssessmentTax6").Value = BlankToZero(ParseString(LineValue, 9)) / 100
                    rs.Fields("SpecialAssessmentDesc6").Value = ParseString(LineValue, 25)
                    rs.Fields("SpecialAssessmentCode7").Value = ParseString(LineValue, 5)
                    rs.Fields("SpecialAssessmentTax7").Value = BlankToZero(ParseString(LineValue, 9)) / 100
                    rs.Fields("SpecialAssessmentDesc7").Value = ParseString(LineValue, 25)
                    rs.Fields("SpecialAssessmentCode8").Value = ParseString(LineValue, 5)
                    rs.Fields("SpecialAssessmentTax8").Value = BlankToZero(ParseString(LineValue, 9)) / 100
                    rs.Fields("SpecialAssessmentDesc8").Value = ParseString(LineValue, 25)
                    rs.Fields("SpecialAssessmentCode9").Value = ParseString(LineValue, 5)
                    rs.Fields("SpecialAssessmentTax9").Value = BlankToZero(ParseString(LineValue, 9)) / 100
                    rs.Fields("SpecialAssessmentDesc9").Value = ParseString(LineValue, 25)
                    rs.Fields("SpecialAssessmentCode10").Value = ParseString(LineValue, 5)
                    rs.Fields("SpecialAssessmentTax10").Value = BlankToZero(ParseString(LineValue, 9)) / 100
                    rs.Fields("SpecialAssessmentDesc10").Value = ParseString(LineValue, 25)
                    rs.Fields("BillNumber").Value = ParseString(LineValue, 20)
                    rs.Fields("TaxYear").Value = ParseString(LineValue, 4)

                    ' TaxYear keeps the year of the last imported row; if no row is imported it
                    ' stays empty and the saved tax year is kept.
                    TaxYear = rs.Fields("TaxYear").Value
                    rs.Fields("DelinquentCode").Value = ParseString(LineValue, 1)
                    rs.Fields("FirstPayment").Value = BlankToZero(ParseString(LineValue, 10)) / 100
                    rs.Fields("SecondPayment").Value = BlankToZero(ParseString(LineValue, 10)) / 100
                    rs.Fields("ThirdPayment").Value = BlankToZero(ParseString(LineValue, 10)) / 100
                    ' When the setting is Y, three more 10-character fields are read before EFMV,
                    ' PhysicalAddress and the prepayment. The record layout expected therefore
                    ' depends on this setting.
                    If ServerSettings.UseSixPayments = "Y" Then
                        rs.Fields("FourthPayment").Value = BlankToZero(ParseString(LineValue, 10)) / 100
                        rs.Fields("FifthPayment").Value = BlankToZero(ParseString(LineValue, 10)) / 100
                        rs.Fields("SixthPayment").Value = BlankToZero(ParseString(LineValue, 10)) / 100
                    End If
                    rs.Fields("EFMV").Value = BlankToZero(ParseString(LineValue, 10)) / 100

                    Address = ParseString(LineValue, 40)

                    ' Only a single trailing period is removed: "12 MAIN ST." becomes "12 MAIN
                    ' ST". An empty address passes through unchanged.
                    If Right(Address, 1) = "." Then
                        Address = Left(Address, Address.Length - 1)
                    End If

                    rs.Fields("PhysicalAddress").Value = Address

                    ' The balance is tax minus claimed lottery credit, plus all ten special
                    ' assessment taxes and both PWM taxes. For example, tax 1500.00, credit 100.00
                    ' and one special assessment of 50.00 give 1450.00.
                    rs.Fields("BalanceDue").Value = rs.Fields("TaxAmount").Value - rs.Fields("LotteryCreditClaimed").Value + rs.Fields("SpecialAssessmentTax1").Value + rs.Fields("SpecialAssessmentTax2").Value + rs.Fields("SpecialAssessmentTax3").Value + rs.Fields("SpecialAssessmentTax4").Value + rs.Fields("SpecialAssessmentTax5").Value + rs.Fields("SpecialAssessmentTax6").Value + rs.Fields("SpecialAssessmentTax7").Value + rs.Fields("SpecialAssessmentTax8").Value + rs.Fields("SpecialAssessmentTax9").Value + rs.Fields("SpecialAssessmentTax10").Value + rs.Fields("PWMTax1").Value + rs.Fields("PWMTax2").Value

                    Dim PrePaymentAmount, BalanceDue As Double

                    ' The prepayment is the last field read. Continuing the example, a prepayment
                    ' of 200.00 brings the stored balance from 1450.00 to 1250.00.
                    PrePaymentAmount = BlankToZero(ParseString(LineValue, 10)) / 100

                    BalanceDue = rs.Fields("BalanceDue").Value

                    rs.Fields("BalanceDue").Value = BalanceDue - PrePaymentAmount

                    ' The parcel row is saved before CreatePayment runs, so the parcel is stored
                    ' when its payment is created.
                    rs.Update()

                    If PrePaymentAmount > 0 Then
                        ' Only a positive prepayment creates a payment record. A negative value
                        ' still changes the balance above, raising it, but records no payment.
                        CreatePayment(rs.Fields("ParcelNumber").Value, "Import", String.Empty, PrePaymentAmount, -1, -1, Date.Now, Date.Now, "N/A", String.Empty, 0, String.Empty, 0, String.Empty, False, "Import")
                    End If

                    ImportResults.NumberOfParcelsImported = ImportResults.NumberOfParcelsImported + 1

                Else

                    ' A dropped line stores nothing. Its parcel number is appended to the list,
                    ' one per line.
                    ImportResults.NumberOfParcelsDropped = ImportResults.NumberOfParcelsDropped + 1

                    ImportResults.DroppedParcelList = ImportResults.DroppedParcelList & ParcelNumber & vbNewLine

                End If

                ' Counts every line read, imported or dropped, so on a normal finish it equals
                ' imported plus dropped.
                ImportResults.NumberOfParcels = ImportResults.NumberOfParcels + 1

            Loop

        Catch ex As Exception

            ' Finally still runs after this Exit Sub. The tax year, the settings save and the
            ' totals report are skipped, but rows already updated stay in the table.
            ProcessMessage.Close()

            MsgBox(Err.Description, MsgBoxStyle.Information, "Property Tax Collection")

            Exit Sub

        Finally

            FileClose(1)

            ProcessMessage.Close()

            ' A row begun with AddNew but not yet updated when the error hit is cancelled, so the
            ' half-filled row is discarded before Close.
            If rs.EditMode <> EditModeEnum.adEditNone Then
                rs.CancelUpdate()
            End If
            rs.Close()

        End Try

        If Not String.IsNullOrEmpty(TaxYear) Then
            ServerSettings.TaxYear = TaxYear
        End If

        SaveServerSettings()

        ' The dropped-parcel dialog is modal and appears only when at least one line was dropped.
        If ImportResults.NumberOfParcelsDropped > 0 Then
            Dim ImportResult As frmImportResult

            ImportResult = New frmImportResult
            ImportResult.ShowDialog()
        End If

        MsgBox("The data has been successfully imported, your Import Totals Report will automatically print.", MsgBoxStyle.Information, "Property Tax Collection")

        Dim TotalsReport As CrystalDecisions.CrystalReports.Engine.ReportDocument

        ' The totals report is built and printed after the settings are saved.
        TotalsReport = CreateReport("ImportTotals.rpt")

        PrintReport(TotalsReport)

    End Sub
    ''' <summary>
    ''' Adds payments for parcels that already exist. An unknown parcel number gets a prompt and is
    ''' skipped, and any exception ends the whole import while payments saved earlier stay.
    ''' </summary>
    Sub ImportThirdParty(ByVal ImportFilePath As String)

        ' Cleared first so the refund message at the end reflects only this run.
        fgRefundsDue = False

        Dim ImportFile As FileInfo, TextRead As Integer
        Dim TextLength As Integer, ProcessMessage As frmProgress

        Dim LineValue, lcParcelNumber As String, lnPaymentRecordID As Integer

        Dim rs As Recordset = New Recordset, SQL As String, lcPetType As Char

        ImportFile = New FileInfo(ImportFilePath)

        TextLength = ImportFile.Length

        ProcessMessage = New frmProgress
        ProcessMessage.Show()

        ProcessMessage.ProgressBar1.Minimum = 0
        ProcessMessage.ProgressBar1.Maximum = TextLength

        SQL = "Select * From Payments Where 1=2;"

        rs.Open(SQL, cnn, 2, 3)

        Microsoft.VisualBasic.FileOpen(1, gcImportFile, OpenMode.Input, OpenAccess.Read)

        Try

            Do While Not EOF(1)

                LineValue = LineInput(1)

                ProcessMessage.ProgressBar1.Value = ProcessMessage.ProgressBar1.Value + LineValue.Length

                ' The first 30-character field is the parcel number; unlike the county layout,
                ' there is no leading one-character field.
                lcParcelNumber = ParseString(LineValue, 30)

                If ParcelExists(lcParcelNumber) Then

                    rs.AddNew()

                    ' The ID is read right after AddNew, before Update, so AdjustRefundAmount can
                    ' later target this same payment.
                    lnPaymentRecordID = rs.Fields("PaymentID").Value

                    rs.Fields("ParcelNumber").Value = lcParcelNumber

                    ' Settings are reloaded for each payment, so BatchNumber is taken from the
                    ' stored settings at the time each row is written.
                    LoadServerSettings()

                    rs.Fields("ReceiptDate").Value = ParseString(LineValue, 10)
                    rs.Fields("ReceiptNumber").Value = ParseString(LineValue, 10)
                    ' Amounts are stored as the text read, with no division by 100, unlike the
                    ' county import.
                    rs.Fields("AmountPaid").Value = ParseString(LineValue, 10)
                    rs.Fields("RefundAmount").Value = ParseString(LineValue, 10)
                    rs.Fields("OtherAmount").Value = ParseString(LineValue, 10)
                    rs.Fields("RefundType").Value = ParseString(LineValue, 10)
                    rs.Fields("OtherDescription").Value = ParseString(LineValue, 50)
                    rs.Fields("CheckNumber").Value = ParseString(LineValue, 10)
                    rs.Fields("PaidBy").Value = ParseString(LineValue, 60)
                    rs.Fields("OperatorInitials").Value = ParseString(LineValue, 3)
                    rs.Fields("PetType").Value = ParseString(LineValue, 10)
                    ' The single character after PetType sets PostMarkDecember: "Y" gives True,
                    ' and any other value, blank included, gives False.
                    lcPetType = ParseString(LineValue, 1)

                    If lcPetType = "Y" Then
                        rs.Fields("PostMarkDecember").Value = True
                    Else
                        rs.Fields("PostMarkDecember").Value = False
                    End If

                    rs.Fields("BankCode").Value = ParseString(LineValue, 1)
                    rs.Fields("ReceiptNote").Value = ParseString(LineValue, 50)
                    rs.Fields("BatchNumber").Value = ServerSettings.BatchNumber

                    rs.Update()

                    ' Recalculating right after the save lets the negative-balance check see this
                    ' payment.
                    RecalculateBalanceDue(lcParcelNumber)

                    If CreatedNegativeBalance(lcParcelNumber) Then
                        ' An overpayment is moved into the refund on the payment that caused it.
                        AdjustRefundAmount(lcParcelNumber, lnPaymentRecordID)
                    End If

                Else

                    ' One prompt appears per unknown parcel. The line is not stored, and reading
                    ' continues after OK.
                    MsgBox("Parcel: " & lcParcelNumber & " does not exist.  Click OK to continue with import.", MsgBoxStyle.Exclamation, "Property Tax Collection")

                End If

            Loop

        Catch ex As Exception

            ' An exception ends the loop, so no line after the failing one is read.
            MsgBox(Err.Description, MsgBoxStyle.Information, "Property Tax Collection")

        Finally

            FileClose(1)

            ProcessMessage.Close()

            ' The refund notice is shown even after an error, if any payment before it created a
            ' negative balance.
            If fgRefundsDue Then

                gnRetVal = MsgBox("Some payments caused refunds, please run your refund report.", MsgBoxStyle.Information, "Property Tax Collection")

            End If

        End Try

    End Sub
    ''' <summary>
    ''' Adds payments from fixed-column lines. Each line is handled on its own: a bad line is logged
    ''' and skipped, and the rest of the file is still processed.
    ''' </summary>
    Sub ImportWeb(ByVal ImportFile As FileInfo)

        Dim tr As IO.TextReader
        Dim LineValue As String
        Dim TextLength As Integer, ProcessMessage As frmProgress

        tr = New IO.StreamReader(ImportFile.FullName)
        TextLength = ImportFile.Length

        ProcessMessage = New frmProgress
        ProcessMessage.Show()

        ProcessMessage.ProgressBar1.Minimum = 0
        ProcessMessage.ProgressBar1.Maximum = TextLength

        Dim errList As New List(Of String)

        Do
            Try
                LineValue = tr.ReadLine()

                ' Reading stops at end of file or at the first empty line, even if more lines
                ' follow.
                If String.IsNullOrEmpty(LineValue) Then Exit Do

                ' Columns are zero-based, and the layout needs at least 179 characters. A shorter
                ' line throws and is logged in the Catch block below.
                Dim delRight As String = LineValue.Substring(0, 1).Trim()
                Dim pn As String = LineValue.Substring(1, 30).Trim()
                Dim billNum As String = LineValue.Substring(31, 20).Trim()
                Dim net As String = LineValue.Substring(51, 10).Trim()
                Dim rcd As String = LineValue.Substring(61, 8).Trim()
                Dim cash As String = LineValue.Substring(69, 10).Trim()
                Dim cc As String = LineValue.Substring(79, 10).Trim()
                Dim check As String = LineValue.Substring(89, 10).Trim()
                Dim memo As String = LineValue.Substring(99, 60).Trim()
                Dim op As String = LineValue.Substring(159, 3).Trim()
                Dim year As String = LineValue.Substring(162, 4).Trim()
                Dim pay As String = LineValue.Substring(166, 4).Trim()
                Dim bank As String = LineValue.Substring(170, 1).Trim()
                Dim pmd As String = LineValue.Substring(171, 8).Trim()

                ' Each date must be exactly eight digits in month, day, year order; a blank or
                ' malformed date throws and the line is logged. The parsed DateTime is stored back
                ' into the string variable.
                rcd = DateTime.ParseExact(rcd, "MMddyyyy", Nothing)
                pmd = DateTime.ParseExact(pmd, "MMddyyyy", Nothing)

                If Not String.IsNullOrEmpty(cash) Then
                    ' Cents to dollars; a blank cash or cc value counts as zero.
                    cash = Convert.ToDouble(cash) / 100
                Else
                    cash = "0"
                End If
                If Not String.IsNullOrEmpty(cc) Then
                    cc = Convert.ToDouble(cc) / 100
                Else
                    cc = "0"
                End If

                ' The amount is cash minus cc: cash "12550" and cc "2000" give 125.5 - 20 = 105.5.
                ' The value CreatePayment returns is used as the payment ID for any refund
                ' adjustment.
                Dim pri = CreatePayment(pn, memo, check, cash - cc, ServerSettings.BatchNumber,
                              net, rcd, pmd, "N/A", op, 0, String.Empty, 0, String.Empty, False, String.Empty)

                RecalculateBalanceDue(pn)

                If CreatedNegativeBalance(pn) Then
                    AdjustRefundAmount(pn, pri)
                End If

            Catch ex As Exception
                ' Each failed line adds three entries: a separator, the exception message and the
                ' raw line. The loop then goes on with the next line.
                errList.Add("**************************************************************************************************")
                errList.Add(ex.Message)
                errList.Add(LineValue)
            Finally
                ' Finally also runs on Exit Do, when LineValue may be Nothing, so a failed
                ' progress update is swallowed here rather than stopping the import.
                Try
                    ProcessMessage.ProgressBar1.Value = ProcessMessage.ProgressBar1.Value + LineValue.Length
                Catch : End Try
            End Try
        Loop

        tr.Close()

        ProcessMessage.Close()

        If errList.Count > 0 Then
            ' Some records had errors...
            ' Dump to file and show user
            Dim f As FileInfo = New FileInfo(Path.GetTempFileName())
            ' The log goes to a new file in the temp folder, which stays there after it is shown.
            Dim w As StreamWriter = f.CreateText()

            For Each s As String In errList
                w.WriteLine(s)
            Next

            w.Close()
            w = Nothing

            MessageBox.Show("An error occured processing the following lines from the import file.")
            ' Where there is no Notepad (Linux), the lines are shown in a message instead.
            Try
                Process.Start("notepad.exe", f.FullName)
            Catch ex As System.ComponentModel.Win32Exception
                MsgBox(File.ReadAllText(f.FullName), MsgBoxStyle.Information, f.FullName)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Binds the parcel number to the single ? placeholder as a 255-character wide-string input, so
    ''' the number is never quoted into the SQL text. Nothing is sent as an empty string. Callers
    ''' either check EOF or read the first row of the returned recordset.
    ''' </summary>
    Private Function ExecuteParcelQuery(ByVal SQL As String, ByVal ParcelNumber As String) As Recordset

        Dim cmd As New ADODB.Command

        cmd.ActiveConnection = cnn
        cmd.CommandText = SQL
        cmd.Parameters.Append(cmd.CreateParameter("ParcelNumber", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 255, If(ParcelNumber, String.Empty)))

        Return cmd.Execute()

    End Function

    ''' <summary>
    ''' Is called in both imports only after CreatedNegativeBalance returned True for the same
    ''' parcel, so the row exists and its balance is negative.
    ''' </summary>
    Private Sub AdjustRefundAmount(ByVal ParcelNumber As String, ByVal PaymentRecordID As Integer)

        Dim BalanceDue As Double
        Dim SQL As String
        Dim rs As New Recordset

        SQL = "Select BalanceDue as BalanceDue From Parcels Where ParcelNumber = ?;"

        rs = ExecuteParcelQuery(SQL, ParcelNumber)

        BalanceDue = rs.Fields("BalanceDue").Value

        BalanceDue = Math.Abs(BalanceDue)

        ' A balance of -25.5 becomes 25.5, and that amount is added to the payment's existing
        ' RefundAmount. RefundType is set to CHECK, replacing any earlier type.
        SQL = "Update Payments Set RefundAmount = RefundAmount + " & BalanceDue & ", RefundType = 'CHECK' Where PaymentID = " & PaymentRecordID & ";"

        rs = cnn.Execute(SQL)

        ' Recalculates again so the parcel balance reflects the refund just added.
        RecalculateBalanceDue(ParcelNumber)

    End Sub

    ''' <summary>
    ''' Besides returning the result, sets fgRefundsDue on a negative balance. A zero balance does
    ''' not count as a refund case.
    ''' </summary>
    Private Function CreatedNegativeBalance(ByVal ParcelNumber As String) As Boolean

        Dim SQL As String
        Dim rs As New Recordset

        SQL = "Select BalanceDue as BalanceDue From Parcels Where ParcelNumber = ?;"

        rs = ExecuteParcelQuery(SQL, ParcelNumber)

        If rs.Fields("BalanceDue").Value < 0 Then
            fgRefundsDue = True
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Returns True when the query returns at least one row and False when it is at EOF straight
    ''' after execution.
    ''' </summary>
    Private Function ParcelExists(ByVal pn As String) As Boolean

        Dim SQL As String
        Dim rs As New Recordset
        SQL = "Select * From Parcels Where ParcelNumber = ?;"

        rs = ExecuteParcelQuery(SQL, pn)


        If rs.EOF Then
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Clears its failure flag first, so CountyImport sees only the result of this call.
    ''' </summary>
    Private Sub CreatePreviousYear()
        fgPreviousYearFailed = False
        Try

            Dim LastDB As FileInfo, CurrentDB As FileInfo

            ' The shared connection is closed before the database files are deleted and copied.
            ' Finally calls SetupAndOpenConnection on both the success and failure paths.
            cnn.Close()

            LastDB = New FileInfo(LocalSettings.PreviousYearDatabasePath)

            ' FileInfo.CopyTo without an overwrite argument throws if the target exists, hence the
            ' delete first. If the copy then fails, the old previous-year file is already gone.
            If LastDB.Exists Then
                LastDB.Delete()
            End If

            CurrentDB = New FileInfo(LocalSettings.DatabasePath)

            ' The current database is copied, not moved. CountyImport then clears its tables in
            ' place.
            CurrentDB.CopyTo(LocalSettings.PreviousYearDatabasePath)

            MsgBox("Current database was successfully moved to previous year.  If you receive " & _
            "and error after this point, do not move this years database to last year when attempting to " & _
            "import the county data. Click OK to continue.", MsgBoxStyle.Information, "Property Tax Collection")

        Catch ex As Exception
            fgPreviousYearFailed = True
            MsgBox(Err.Description, MsgBoxStyle.Information, "Property Tax Collection")
        Finally
            SetupAndOpenConnection()
        End Try
    End Sub
    ''' <summary>
    ''' Appnd True keeps the Parcels table. Every other step runs in both modes.
    ''' </summary>
    Private Sub ResetThisYearsDB(ByVal Appnd As Boolean)

        Dim SQL As String
        Dim rs As New Recordset

        If Appnd Then
        Else
            SQL = "Delete From Parcels;"
            rs = cnn.Execute(SQL)
        End If

        ' Payments and ChangedAddresses are emptied even when appending parcels.
        SQL = "Delete From Payments;"
        rs = cnn.Execute(SQL)

        SQL = "Delete From ChangedAddresses;"
        rs = cnn.Execute(SQL)

        ' The batch and receipt counters restart at 1 and are saved immediately, so later payments
        ' are numbered from 1.
        ServerSettings.BatchNumber = 1
        ServerSettings.ReceiptNumber = 1

        SaveServerSettings()

    End Sub
End Module
