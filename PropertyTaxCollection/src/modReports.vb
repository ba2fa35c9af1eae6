' Builds and prints Crystal reports from the tax collection database: range reports filtered by a
' record selection formula, payment receipts, and deposit and total-collected summaries. The range
' reports show a modal range dialog, read the chosen bounds from DateRange or BatchRange, open a
' report through CreateReport and pass it to PrintReport. DepositReport and
' TotalTaxCollectedReport first work out their figures over the shared ADO connection cnn and
' rewrite a scratch table from scratch. They then print a report that has no selection formula.
' Receipts are either rendered by Crystal after RefreshCache flushes cnn, or handed to Receipt,
' depending on the server receipt type and the requested action.
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine

Partial Module modReports

    ''' <summary>
    ''' Shows the date-range dialog and prints AddressChanges.rpt limited to changes inside the
    ''' chosen range.
    ''' </summary>
    Public Sub AddressChangesReport()
        'Dec 29, 2018 switch to crystal reports
        Dim dialog As New frmDateRange
        Dim rptd As ReportDocument

        dialog.ShowDialog()

        ' Only Cancel stops here; any other dialog result goes on and uses whatever DateRange
        ' holds.
        If dialog.DialogResult = System.Windows.Forms.DialogResult.Cancel Then Exit Sub

        rptd = CreateReport("AddressChanges.rpt")
        ' The doubled braces in the String.Format pattern come out as single braces, which is
        ' Crystal's field syntax, and # marks a Crystal date literal. Both ends of the range are
        ' inclusive. The last clause also keeps rows whose date converts to empty text, so those
        ' rows appear whatever range is picked.
        rptd.RecordSelectionFormula = String.Format("({{ChangedAddresses.Date}} >= #{0}# and {{ChangedAddresses.Date}} <= #{1}#) or length(totext({{ChangedAddresses.Date}}))<1", DateRange.FromDate, DateRange.ToDate)
        PrintReport(rptd)

    End Sub


    ''' <summary>
    ''' Prints check refunds for an inclusive batch range. Only payments with RefundType CHECK and a
    ''' positive RefundAmount are kept, so batches 10 to 12 skip cash refunds and zero refunds in
    ''' those batches.
    ''' </summary>
    Public Sub CheckRefundsByBatchReport()
        ' Dec 29, 2018 switch to Crystal version
        Dim dialog As New frmBatchRange
        Dim rptd As ReportDocument
        dialog.ShowDialog()
        If dialog.DialogResult = System.Windows.Forms.DialogResult.Cancel Then Exit Sub

        rptd = CreateReport("CheckRefundsByBatchReport.rpt")
        ' Batch numbers go in unquoted, so the comparison is numeric.
        rptd.RecordSelectionFormula = String.Format("{{Payments.BatchNumber}} >= {0} and {{Payments.BatchNumber}} <= {1} and {{Payments.RefundType}} = 'CHECK' and {{Payments.RefundAmount}} > 0", BatchRange.FromBatch, BatchRange.ToBatch)
        PrintReport(rptd)
    End Sub


    ''' <summary>
    ''' Uses the same check-refund filter as the batch version, but selects on ReceiptDate inside
    ''' DateRange, with both ends inclusive.
    ''' </summary>
    Public Sub CheckRefundsByDateReport()
        ' Dec 29, 2018 switch to Crystal version
        Dim dialog As New frmDateRange
        Dim rptd As ReportDocument
        dialog.ShowDialog()
        If dialog.DialogResult = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
        rptd = CreateReport("CheckRefundsByDate.rpt")
        rptd.RecordSelectionFormula = String.Format("{{Payments.ReceiptDate}} >= #{0}# and {{Payments.ReceiptDate}} <= #{1}# and {{Payments.RefundType}} = 'CHECK' and {{Payments.RefundAmount}} > 0", DateRange.FromDate, DateRange.ToDate)
        PrintReport(rptd)
    End Sub


#Region "Receipts"

    ''' <summary>
    ''' Takes the Crystal path when the server receipt type is H or a PDF is wanted; otherwise it
    ''' hands the parcel to Receipt. Word and Excel exports are therefore reached only when
    ''' ReceiptType is H; with any other type those actions go to Receipt.
    ''' </summary>
    Public Sub PrintReceipt(ParcelNumber As String, Optional PrintAction As PrintAction = modReports.PrintAction.Print)
    Dim rptReceipt As ReportDocument

        If ServerSettings.ReceiptType = "H" Or PrintAction = modReports.PrintAction.PDF Then
            ' ExportToPdf asks for the PDF file name
            RefreshCache()

            rptReceipt = New ReportDocument
            ' The global voided-payment flag picks the voided layout; this routine only reads the
            ' flag.
            If glVoidedPayment Then
                ' TrimEnd drops a trailing backslash so exactly one separator is added: both
                ' C:\Reports and C:\Reports\ give C:\Reports\ReceiptAVoided.rpt.
                rptReceipt.Load(LocalSettings.ReportsPath.TrimEnd("\") & "\ReceiptAVoided.rpt")
            Else
                rptReceipt.Load(LocalSettings.ReportsPath.TrimEnd("\") & "\ReceiptA.rpt")
            End If

            ' Points the report's first data source at the local database file, with an empty
            ' server name and integrated security. The report therefore reads the same file whose
            ' cache RefreshCache has just written out.
            rptReceipt.DataSourceConnections(0).SetConnection("", LocalSettings.DatabasePath, True)

            ' A printer name other than Default overrides the printer stored with the report;
            ' Default leaves the stored printer in place.
            If LocalSettings.ThePrinter <> "Default" Then rptReceipt.PrintOptions.PrinterName = LocalSettings.ThePrinter
            ' Apostrophes in the parcel number are doubled so they stay inside the single-quoted
            ' Crystal string: 12-O'B becomes '12-O''B'.
            rptReceipt.RecordSelectionFormula = "{Parcels.ParcelNumber} = '" & Replace(ParcelNumber, "'", "''") & "' "
            Try
                Select Case PrintAction
                    Case modReports.PrintAction.Print
                        ' Prints one copy, collated; a start and end page of 0 means all pages.
                        rptReceipt.PrintToPrinter(1, True, 0, 0)
                    Case modReports.PrintAction.PDF
                        ExportToPdf(rptReceipt, False)
                    Case modReports.PrintAction.Word
                        ExportToWord(rptReceipt, False)
                    Case modReports.PrintAction.Excel
                        ExportToExcel(rptReceipt, False)
                End Select
            Catch
                ' Any failure while printing or exporting is shown as a message, and the receipt
                ' is abandoned without a retry.
                MsgBox(Err.Description, MsgBoxStyle.Information, "Property Tax Collection")
                Exit Sub
            End Try
        Else
            ' Receipt is given the type code and the parcel; no cache refresh happens on this
            ' path.
            Receipt(ServerSettings.ReceiptType, ParcelNumber)
        End If
    End Sub
#End Region


    ''' <summary>
    ''' The receipt report reads the database file through its own connection, so Jet's cache of
    ''' cnn is written to the file first and the payment just posted is on the receipt.
    ''' </summary>
    Public Sub RefreshCache()
        Dim Engine As JRO.JetEngine = New JRO.JetEngineClass

        ' Call this after posting on cnn and before a report opens the database file; PrintReceipt
        ' does so just before loading the receipt layout.
        Engine.RefreshCache(cnn)
    End Sub

    ''' <summary>
    ''' Prints or previews the report for one batch, leaving out payment rows whose AmountPaid is
    ''' zero.
    ''' </summary>
    Public Sub BatchReport(BatchNumber As Integer, PrintOrPreview As String)
        Dim rsReport As New ADODB.Recordset
        Dim rptBatch As ReportDocument

    rsReport = cnn.Execute("Select * From Payments Where ParcelNumber = '-999999';")

        rptBatch = CreateReport("Batch.rpt")
        rptBatch.RecordSelectionFormula = "{Payments.BatchNumber} = " & BatchNumber & " AND {Payments.AmountPaid} <> 0"
        ' ShowParcelNumber is True only when BatchEditReportField is exactly "Parcel Number"; any
        ' other setting passes False.
        rptBatch.SetParameterValue("ShowParcelNumber", ServerSettings.BatchEditReportField = "Parcel Number")
        ' Flags parameter field 0 as holding a current value, in addition to the value set by name
        ' above.
        rptBatch.ParameterFields(0).HasCurrentValue = True

        ' The second argument is True only for the exact upper-case text PREVIEW; "Preview" or any
        ' other string passes False.
        PrintReport(rptBatch, PrintOrPreview = "PREVIEW")


        rsReport.Close()
        rsReport = Nothing

    End Sub

    ''' <summary>
    ''' Rebuilds DepositList for one batch and prints Deposit.rpt from it. Cash, credit and
    ''' blank-check payments each get their own row. Payments by real check are merged per check
    ''' number, so one check paying several receipts gives one deposit line. BatchNumber must be
    ''' numeric text, or CInt throws.
    ''' </summary>
    Public Sub DepositReport(BatchNumber As String)
        'Dec 13, 2018 add a variable for when to print deposit report

        Dim rsPayments As New ADODB.Recordset
        Dim rsDepositList As New ADODB.Recordset
        Dim rptDeposit As ReportDocument
        Dim StrSQL As String
        Dim First As Boolean = True
        Dim PreviousCheckNumber As String = ""
        Dim PreviousAmountPaid As Double = 0
        Dim ReceiptNumber As Integer
        Dim previousPaidBy As String = ""
        Dim PrintCheckDepositRpt As Boolean
        Dim PreviousRefundAmount As Double = 0
        Dim PreviousRefundType As String = ""

        ' The table must be emptied first because Deposit.rpt is printed with no selection
        ' formula, so rows left from an earlier batch would show.
        StrSQL = "Delete From DepositList;"
        cnn.Execute(StrSQL, , ADODB.CommandTypeEnum.adCmdText Or ADODB.ExecuteOptionEnum.adExecuteNoRecords)

        ' Opened dynamic with optimistic locking so that CreateDepositListRecord can add rows
        ' through it.
        rsDepositList.Open("Select * From DepositList", cnn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

        ' CASH or CREDIT or (blank) or (null)

        StrSQL = "Select * From Payments Where BatchNumber = " & CInt(BatchNumber) & " and (CheckNumber = 'CASH' or CheckNumber = 'CREDIT' or CheckNumber = '' or CheckNumber Is Null) ;"
        rsPayments = cnn.Execute(StrSQL)

        Do While rsPayments.EOF = False
            ' Each payment becomes its own row, with no merging. CheckNumber passes through NoNull
            ' because this query includes Null check numbers, and CStr on a database Null throws.
            ' The other fields are converted directly and must not be Null.
            CreateDepositListRecord(rsDepositList, CStr(rsPayments.Fields("PaidBy").Value), NoNull(rsPayments.Fields("CheckNumber").Value), CDbl(rsPayments.Fields("AmountPaid").Value), CInt(rsPayments.Fields("ReceiptNumber").Value), CDbl(rsPayments.Fields("RefundAmount").Value), CStr(rsPayments.Fields("RefundType").Value), CInt(BatchNumber))
            rsPayments.MoveNext()
        Loop


        ' Keeps real checks only, sorted by ReceiptNumber; the merging below compares each row
        ' only with the one before it.
        StrSQL = "Select * From Payments Where BatchNumber = " & CInt(BatchNumber) & " and (CheckNumber <> 'CASH' and CheckNumber <> 'CREDIT' and CheckNumber <> '' and CheckNumber Is Not Null) Order By ReceiptNumber;"

      rsPayments = cnn.Execute(StrSQL)

        ' Records whether any check rows exist; after the loop this decides whether the last
        ' pending group is written.
        If rsPayments.EOF = True Then
            PrintCheckDepositRpt = False
        Else
            PrintCheckDepositRpt = True
        End If

        ' Merges runs of equal check numbers. In receipt order, 101 check 500 $100, 102 check 500
        ' $50 and 103 check 777 $20 give rows (500, $150, receipt 101) and (777, $20, receipt
        ' 103). Check 500 appearing again at receipt 104 would start a new row.
        Do While rsPayments.EOF = False
            ' The first row only opens a group; nothing is written until the check number changes.
            If First = True Then
                previousPaidBy = CStr(rsPayments.Fields("PaidBy").Value)
                PreviousCheckNumber = CStr(rsPayments.Fields("CheckNumber").Value)
                PreviousAmountPaid = CDbl(rsPayments.Fields("AmountPaid").Value)
                PreviousRefundAmount = CDbl(rsPayments.Fields("RefundAmount").Value)
                PreviousRefundType = CStr(rsPayments.Fields("RefundType").Value)
                ReceiptNumber = CInt(rsPayments.Fields("ReceiptNumber").Value)

                First = False
            ElseIf Trim(rsPayments.Fields("CheckNumber").Value) <> PreviousCheckNumber Then
                ' A new check number closes the held group: write it, then start holding the
                ' current row.
                CreateDepositListRecord(rsDepositList, previousPaidBy, PreviousCheckNumber, PreviousAmountPaid, ReceiptNumber, PreviousRefundAmount, PreviousRefundType, CInt(BatchNumber))
                previousPaidBy = CStr(rsPayments.Fields("PaidBy").Value)
                PreviousCheckNumber = CStr(rsPayments.Fields("CheckNumber").Value)
                PreviousAmountPaid = CDbl(rsPayments.Fields("AmountPaid").Value)
                PreviousRefundAmount = CDbl(rsPayments.Fields("RefundAmount").Value)
                PreviousRefundType = CStr(rsPayments.Fields("RefundType").Value)
                ReceiptNumber = CInt(rsPayments.Fields("ReceiptNumber").Value)
            Else
                ' This row has the same check as the held group, so only AmountPaid accumulates.
                ' PaidBy, the receipt number and the refund fields stay those of the group's first
                ' row.
                PreviousAmountPaid += rsPayments.Fields("AmountPaid").Value
            End If
            rsPayments.MoveNext()
        Loop

        ' A group is written only when the next one starts, so the final group is written here.
        ' This is skipped when there were no check rows, so no empty row is added.
        If PrintCheckDepositRpt = True Then
            CreateDepositListRecord(rsDepositList, previousPaidBy, PreviousCheckNumber, PreviousAmountPaid, ReceiptNumber, PreviousRefundAmount, PreviousRefundType, CInt(BatchNumber))
        End If

        rsDepositList.Requery()
        rsDepositList.Close()
        rsDepositList = Nothing

        rsPayments.Close()
        rsPayments = Nothing

        ' No selection formula is set, so the report covers the whole DepositList table as just
        ' rebuilt.
        rptDeposit = CreateReport("Deposit.rpt")
        PrintReport(rptDeposit)

    End Sub

    ''' <summary>
    ''' Adds one DepositList row from the given values and saves it at once with Update;
    ''' MunicipalityID and SystemID are always written as 1.
    ''' </summary>
    Private Sub CreateDepositListRecord(ByRef rsDepositList As ADODB.Recordset, PaidBy As String, CheckNumber As String, AmountPaid As Double, ReceiptNumber As Integer, RefundAmount As Double, RefundType As String, BatchNumber As Integer)

    rsDepositList.AddNew()
    rsDepositList.Fields("MunicipalityID").Value = 1
    rsDepositList.Fields("SystemID").Value = 1
    rsDepositList.Fields("PaidBy").Value = PaidBy
    rsDepositList.Fields("CheckNumber").Value = CheckNumber
    rsDepositList.Fields("AmountPaid").Value = AmountPaid
    rsDepositList.Fields("ReceiptNumber").Value = ReceiptNumber
    rsDepositList.Fields("BatchNumber").Value = BatchNumber
    rsDepositList.Fields("RefundAmount").Value = RefundAmount
    rsDepositList.Fields("RefundType").Value = RefundType

    rsDepositList.Update()

    End Sub

    ''' <summary>
    ''' Works out collection totals for a date range, stores them as the single row of
    ''' TotalTaxCollectedReport and prints TotalTaxCollected.rpt. Each Sum goes through NoNull with
    ''' the N flag before CDbl, because Sum over no matching rows returns Null.
    ''' </summary>
    Public Sub TotalTaxCollectedReport()
        'Dec 14, 2018 remove report setup dialog
        Dim rsData As New ADODB.Recordset
        Dim rsCalcParcels As New ADODB.Recordset
        Dim rsTotalTaxCollectedBox As New ADODB.Recordset
        Dim frmTotalRange As frmDateRange
        Dim rptTotalTaxCollected As ReportDocument
        Dim RealEstateTotal As Double = 0
        Dim PersonalPropertyTotal As Double = 0
        Dim DogLicensesTotal As Double = 0
        Dim CatLicensesTotal As Double = 0
        Dim KennelLicensesTotal As Double = 0
        Dim OtherTotal As Double = 0
        Dim REInterest As Double, RESpecialAssessments As Double
        Dim PPInterest As Double, PPSpecialAssessments As Double
        Dim strSQL As String
        Dim CashTotal As Double, CheckTotal As Double, CreditTotal As Double
        Dim TotalTaxesPaid As Double, TotalDeposit As Double
        Dim CheckRefundAmount As Double = 0, CashRefundAmount As Double = 0

        frmTotalRange = New frmDateRange
        frmTotalRange.ShowDialog()
        ' Unlike the other range reports, any result but OK exits here.
        If frmTotalRange.DialogResult <> System.Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

            ' Net real-estate tax is the amount paid less refunds and other amounts. PetType N/A
            ' keeps out the DOG and CAT licence payments, which are summed below.
            strSQL = "Select Sum(P.AmountPaid - P.RefundAmount - P.OtherAmount) as RealEstate From Payments P, Parcels Par " & _
                        "Where P.ParcelNumber = Par.ParcelNumber and Par.PR = 'R' and P.PetType = 'N/A' " & _
                        "and P.ReceiptDate >= #" & DateRange.FromDate & "# and P.ReceiptDate <= #" & DateRange.ToDate & "#;"

        rsData = cnn.Execute(strSQL)
        RealEstateTotal = CDbl(NoNull(rsData.Fields("RealEstate").Value, "N"c))

        strSQL = "Select Sum(P.AmountPaid - P.RefundAmount - P.OtherAmount) as PersonalProperty From Payments P, Parcels Par " & _
                 "Where P.ParcelNumber = Par.ParcelNumber and Par.PR = 'P' and P.PetType = 'N/A' " & _
                 "and P.ReceiptDate >= #" & DateRange.FromDate & "# and P.ReceiptDate <= #" & DateRange.ToDate & "#;"

        rsData = cnn.Execute(strSQL)
        PersonalPropertyTotal = CDbl(NoNull(rsData.Fields("PersonalProperty").Value, "N"c))

        ' Licence totals use gross AmountPaid with no refund deduction; ucase makes the match
        ' case-insensitive.
        strSQL = "Select Sum(P.AmountPaid) as DogLicenses From Payments P " & _
                             "Where ucase(P.PetType) = 'DOG' and P.ReceiptDate >= #" & DateRange.FromDate & "# and P.ReceiptDate <= #" & DateRange.ToDate & "#;"

        rsData = cnn.Execute(strSQL)
        DogLicensesTotal = CDbl(NoNull(rsData.Fields("DogLicenses").Value, "N"c))

        strSQL = "Select Sum(P.AmountPaid) as CatLicenses From Payments P " & _
                             "Where ucase(P.PetType) = 'CAT' and P.ReceiptDate >= #" & DateRange.FromDate & "# and P.ReceiptDate <= #" & DateRange.ToDate & "#;"

        rsData = cnn.Execute(strSQL)
        CatLicensesTotal = CDbl(NoNull(rsData.Fields("CatLicenses").Value, "N"c))

        ' OtherAmount is taken off the property totals above and summed here, so it is counted
        ' once, under Other.
        strSQL = "Select Sum(P.OtherAmount) as Other From Payments P " & _
                             "Where ucase(P.PetType) = 'N/A' and P.ReceiptDate >= #" & DateRange.FromDate & "# and P.ReceiptDate <= #" & DateRange.ToDate & "#;"

        rsData = cnn.Execute(strSQL)
        OtherTotal = CDbl(NoNull(rsData.Fields("Other").Value, "N"c))

        ' Refunds are split by RefundType, and each sum is rounded to two decimals.
        strSQL = "Select Sum(P.RefundAmount) as CheckRefundAmount From Payments P " & _
            "Where ucase(P.PetType) = 'N/A' and P.ReceiptDate >= #" & DateRange.FromDate & "# and P.ReceiptDate <= #" & DateRange.ToDate & "# and P.RefundType = 'CHECK';"
        rsData = cnn.Execute(strSQL)
        CheckRefundAmount = CDbl(NoNull(rsData.Fields("CheckRefundAmount").Value, "N"c))
        CheckRefundAmount = Math.Round(CheckRefundAmount, 2)

        strSQL = "Select Sum(P.RefundAmount) as CashRefundAmount From Payments P " &
            "Where ucase(P.PetType) = 'N/A' and P.ReceiptDate >= #" & DateRange.FromDate & "# and P.ReceiptDate <= #" & DateRange.ToDate & "# and P.RefundType = 'CASH';"
        rsData = cnn.Execute(strSQL)
        CashRefundAmount = CDbl(NoNull(rsData.Fields("CashRefundAmount").Value, "N"c))
        CashRefundAmount = Math.Round(CashRefundAmount, 2)


        ' These are reset so the values start from zero. SpecialMFLFCLCalcLoop receives them
        ' together with the parcel rows and the range, and whatever they hold afterwards is taken
        ' off the property totals.
        REInterest = 0
        PPInterest = 0
        RESpecialAssessments = 0
        PPSpecialAssessments = 0

        ' Returns one row per real-estate parcel, with its tax paid in the range and its PWMTax
        ' and special-assessment columns. Every selected column that is not summed has to appear
        ' in the Group By.
        strSQL = "Select Sum(P.AmountPaid - P.RefundAmount - P.OtherAmount) as TaxPaid, Par.ParcelNumber as ParcelNumber, PWMTax1, PWMTax2, SpecialAssessmentTax1, SpecialAssessmentTax2, SpecialAssessmentTax3, SpecialAssessmentTax4, SpecialAssessmentTax5, SpecialAssessmentTax6, SpecialAssessmentTax7, SpecialAssessmentTax8, SpecialAssessmentTax9, SpecialAssessmentTax10 From Payments P, Parcels Par " & _
                        "Where P.ParcelNumber = Par.ParcelNumber and Par.PR = 'R' and P.PetType = 'N/A' " & _
                                "and P.ReceiptDate >= #" & DateRange.FromDate & "# and P.ReceiptDate <= #" & DateRange.ToDate & "# "
        strSQL = strSQL + "Group By Par.ParcelNumber, Par.PWMTax1, Par.PWMTax2, SpecialAssessmentTax1, SpecialAssessmentTax2, SpecialAssessmentTax3, SpecialAssessmentTax4, SpecialAssessmentTax5, SpecialAssessmentTax6, SpecialAssessmentTax7, SpecialAssessmentTax8, SpecialAssessmentTax9, SpecialAssessmentTax10;"

        rsCalcParcels = cnn.Execute(strSQL)
            SpecialMFLFCLCalcLoop(rsCalcParcels, REInterest, RESpecialAssessments, "DATERANGE", "", DateRange.FromDate, DateRange.ToDate, "R")

        strSQL = "Select Sum(P.AmountPaid - P.RefundAmount - P.OtherAmount) as TaxPaid, Par.ParcelNumber as ParcelNumber, PWMTax1, PWMTax2, SpecialAssessmentTax1, SpecialAssessmentTax2, SpecialAssessmentTax3, SpecialAssessmentTax4, SpecialAssessmentTax5, SpecialAssessmentTax6, SpecialAssessmentTax7, SpecialAssessmentTax8, SpecialAssessmentTax9, SpecialAssessmentTax10 From Payments P, Parcels Par " & _
                        "Where P.ParcelNumber = Par.ParcelNumber and Par.PR = 'P' and P.PetType = 'N/A' " & _
                                "and P.ReceiptDate >= #" & DateRange.FromDate & "# and P.ReceiptDate <= #" & DateRange.ToDate & "# "
        strSQL = strSQL + "Group By Par.ParcelNumber, Par.PWMTax1, Par.PWMTax2, SpecialAssessmentTax1, SpecialAssessmentTax2, SpecialAssessmentTax3, SpecialAssessmentTax4, SpecialAssessmentTax5, SpecialAssessmentTax6, SpecialAssessmentTax7, SpecialAssessmentTax8, SpecialAssessmentTax9, SpecialAssessmentTax10;"

        rsCalcParcels = cnn.Execute(strSQL)
            ' Runs the same breakdown for personal-property parcels, which are flagged P.
            SpecialMFLFCLCalcLoop(rsCalcParcels, PPInterest, PPSpecialAssessments, "DATERANGE", "", DateRange.FromDate, DateRange.ToDate, "P")

            ' Example: $10,000 net real estate with $1,200 special assessments and $300 interest
            ' leaves $8,500 under RealEstate. The two deducted amounts are stored in their own
            ' fields.
            RealEstateTotal = RealEstateTotal - RESpecialAssessments - REInterest
            PersonalPropertyTotal = PersonalPropertyTotal - PPSpecialAssessments - PPInterest

            ' Totals over all parcels, whatever their PR, with the same net formula, rounded to
            ' two decimals.
            strSQL = "Select Sum(Pay.AmountPaid - Pay.RefundAmount - Pay.OtherAmount) as TotalTaxesPaid From Payments Pay, Parcels Par " & _
                        "Where Par.ParcelNumber = Pay.ParcelNumber and Pay.PetType = 'N/A' " & _
                                "and Pay.ReceiptDate >= #" & DateRange.FromDate & "# and Pay.ReceiptDate <= #" & DateRange.ToDate & "#;"

        rsCalcParcels = cnn.Execute(strSQL)
            TotalTaxesPaid = CDbl(NoNull(rsCalcParcels.Fields("TotalTaxesPaid").Value, "N"c))
            TotalTaxesPaid = Math.Round(TotalTaxesPaid, 2)

            strSQL = "Select Sum(P.AmountPaid) as CashTotal From Payments P " & _
                        "Where ucase(P.CheckNumber) = 'CASH' and P.ReceiptDate >= #" & DateRange.FromDate & "# and P.ReceiptDate <= #" & DateRange.ToDate & "#;"

        rsData = cnn.Execute(strSQL)
            CashTotal = CDbl(NoNull(rsData.Fields("CashTotal").Value, "N"c))
            ' Cash refunds reduce the cash figure. Check refunds are not taken off CheckTotal;
            ' they are stored separately in Extra1.
            CashTotal -= CashRefundAmount

            ' Anything that is not CASH or CREDIT counts as a check, blank check numbers included.
            ' Rows with a Null CheckNumber fail both comparisons in SQL and are left out.
            strSQL = "Select Sum(P.AmountPaid) as CheckTotal From Payments P " & _
                        "Where ucase(P.CheckNumber) <> 'CASH' and ucase(P.CheckNumber) <> 'CREDIT' and P.ReceiptDate >= #" & DateRange.FromDate & "# and P.ReceiptDate <= #" & DateRange.ToDate & "#;"

            rsData = cnn.Execute(strSQL)
            CheckTotal = CDbl(NoNull(rsData.Fields("CheckTotal").Value, "N"c))


            strSQL = "Select Sum(P.AmountPaid) as CreditTotal From Payments P " & _
                "Where ucase(P.CheckNumber) = 'CREDIT' and P.ReceiptDate >= #" & DateRange.FromDate & "# and P.ReceiptDate <= #" & DateRange.ToDate & "#;"

        rsData = cnn.Execute(strSQL)
            CreditTotal = CDbl(NoNull(rsData.Fields("CreditTotal").Value, "N"c))


            ' Example: cash of $500 less $20 refunded, checks of $1,000 and credit of $200 give a
            ' deposit of $1,680.
            TotalDeposit = CashTotal + CheckTotal + CreditTotal

            ' The table is emptied so that the report, which has no selection formula, sees only
            ' this run's single row.
            strSQL = "Delete From TotalTaxCollectedReport;"
        rsData = cnn.Execute(strSQL)

        ' Where 1=2 returns no rows, giving an empty updatable recordset with the table's columns
        ' for AddNew.
        rsTotalTaxCollectedBox.Open("Select * From TotalTaxCollectedReport Where 1=2;", cnn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

            rsTotalTaxCollectedBox.AddNew()

            rsTotalTaxCollectedBox.Fields("RealEstate").Value = RealEstateTotal
            rsTotalTaxCollectedBox.Fields("PersonalProperty").Value = PersonalPropertyTotal
            rsTotalTaxCollectedBox.Fields("DogLicenses").Value = DogLicensesTotal
            rsTotalTaxCollectedBox.Fields("CatLicenses").Value = CatLicensesTotal
            rsTotalTaxCollectedBox.Fields("KennelLicenses").Value = KennelLicensesTotal
            rsTotalTaxCollectedBox.Fields("Other").Value = OtherTotal
            rsTotalTaxCollectedBox.Fields("RESpecialAssessments").Value = RESpecialAssessments
            rsTotalTaxCollectedBox.Fields("PPSpecialAssessments").Value = PPSpecialAssessments
            ' PFCWoodland holds the combined interest from both calls; Extra1 to Extra3 carry
            ' check refunds, cash refunds and the credit total.
            rsTotalTaxCollectedBox.Fields("PFCWoodland").Value = REInterest + PPInterest
            rsTotalTaxCollectedBox.Fields("TotalPaymentsPosted").Value = TotalTaxesPaid
            rsTotalTaxCollectedBox.Fields("CashTotal").Value = CashTotal
            rsTotalTaxCollectedBox.Fields("CheckTotal").Value = CheckTotal
            rsTotalTaxCollectedBox.Fields("TotalDeposit").Value = TotalDeposit
            rsTotalTaxCollectedBox.Fields("From").Value = DateRange.FromDate
            rsTotalTaxCollectedBox.Fields("To").Value = DateRange.ToDate
            rsTotalTaxCollectedBox.Fields("Extra1").Value = CheckRefundAmount
            rsTotalTaxCollectedBox.Fields("Extra2").Value = CashRefundAmount
            rsTotalTaxCollectedBox.Fields("Extra3").Value = CreditTotal
            rsTotalTaxCollectedBox.Update()


            rsTotalTaxCollectedBox.Close()
            rsTotalTaxCollectedBox = Nothing

        strSQL = "Select * From TotalTaxCollectedReport"

        rsData = cnn.Execute(strSQL)

        rsData.Close()
        rsData = Nothing

            rptTotalTaxCollected = CreateReport("TotalTaxCollected.rpt")
            PrintReport(rptTotalTaxCollected)

    End Sub

End Module
