' Builds the one-row summary behind the total-tax-collected reports, either for a single batch or
' for an inclusive range of batch numbers, and then prints it. Each public sub runs a series of
' aggregate queries over Payments on the shared connection cnn, joining to Parcels where the real
' estate and personal property split matters. These queries split collections into real estate,
' personal property, pet licenses, other amounts and refunds, and total the deposit by cash, check
' and credit. Special-assessment amounts are worked out by SpecialMFLFCLCalcLoop from per-parcel
' grouped results and then taken out of the real estate and personal property figures. The totals
' replace whatever was in the TotalTaxCollectedReport table, and the Crystal Reports file is
' created and printed only after that row is saved.
Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine

Partial Module modReports

    ''' <summary>
    ''' Takes the batch number as text; every query below filters on P.BatchNumber equal to it, so
    ''' each total covers exactly one batch.
    ''' </summary>
    Public Sub TotalTaxCollectedReportByBatch(ByVal BatchNumber As String)
        Dim RealEstate As Double, PersonalProperty As Double
        Dim DogLicenses As Double, CatLicenses As Double
        Dim KennelLicenses As Double, Other As Double, RSpecialAssessment As Double
        ' rsRepresentative is reused for each single-value query; rs holds the grouped
        ' special-assessment results and then the total-posted query; rsTotalTaxCollected is the
        ' updatable recordset used to insert the report row.
        Dim rsRepresentative As New ADODB.Recordset, rs As New ADODB.Recordset, rsTotalTaxCollected As New ADODB.Recordset
        Dim SQL As String, RPT As ReportDocument
        Dim PPSpecialAssessment As Double, PPSpecialAssessments As Double, RESpecialAssessments As Double
        Dim TotalPaymentsPosted As Double, CashTotal As Double
        Dim CheckTotal As Double, CreditTotal As Double
        Dim TotalDeposit As Double, SpecialTaxPaid As Double
        Dim CashRRefundAmount As Double
        Dim CheckRRefundAmount As Double

        RealEstate = 0
        PersonalProperty = 0
        DogLicenses = 0
        CatLicenses = 0
        KennelLicenses = 0
        Other = 0
        TotalPaymentsPosted = 0
        CashTotal = 0
        CheckTotal = 0
        CreditTotal = 0
        TotalDeposit = 0
        CheckRRefundAmount = 0
        CashRRefundAmount = 0

        ' Val reads leading digits and stops at the first character that isn't numeric, so
        ' "0012abc" becomes "12" and an empty or non-numeric string becomes "0". The result is
        ' what gets concatenated into every query and stored in Extra1.
        BatchNumber = CStr(Val(BatchNumber))

        ' Net real estate collection is, per payment, AmountPaid less RefundAmount and
        ' OtherAmount, counted only for parcels whose PR is 'R' and for rows that are not pet
        ' licenses. For example, paid 1000, refund 50 and other 25 give 925. The special
        ' assessment share is subtracted later.
        SQL = "Select Sum(P.AmountPaid - P.RefundAmount - P.OtherAmount) as RealEstate From Payments P, Parcels Par " & _
              "Where P.ParcelNumber = Par.ParcelNumber and Par.PR = 'R' and P.PetType = 'N/A' " & _
              "and P.BatchNumber = " & BatchNumber & ";"
        rsRepresentative = cnn.Execute(SQL)
        ' Sum yields Null when no payment matches, so the field goes through NoNull before CDbl.
        RealEstate = CDbl(CustumFunctions.NoNull(rsRepresentative.Fields("RealEstate").Value, "N"c))

        ' Same net formula as real estate, but for parcels with PR = 'P'. Because of the join,
        ' payments whose parcel number has no Parcels row fall out of both figures.
        SQL = "Select Sum(P.AmountPaid - P.RefundAmount - P.OtherAmount) as PersonalProperty From Payments P, Parcels Par " & _
              "Where P.ParcelNumber = Par.ParcelNumber and Par.PR = 'P' and P.PetType = 'N/A' " & _
              "and P.BatchNumber = " & BatchNumber & ";"
        rsRepresentative = cnn.Execute(SQL)
        PersonalProperty = CDbl(CustumFunctions.NoNull(rsRepresentative.Fields("PersonalProperty").Value, "N"c))

        ' License queries sum the full AmountPaid with no refund or other deduction. They compare
        ' ucase(PetType), so 'dog' and 'Dog' both count.
        SQL = "Select Sum(P.AmountPaid) as DogLicenses From Payments P Where ucase(P.PetType) = 'DOG' " & _
              "and P.BatchNumber = " & BatchNumber & ";"
        rsRepresentative = cnn.Execute(SQL)
        DogLicenses = CDbl(CustumFunctions.NoNull(rsRepresentative.Fields("DogLicenses").Value, "N"c))

        SQL = "Select Sum(P.AmountPaid) as CatLicenses From Payments P Where ucase(P.PetType) = 'CAT' " & _
              "and P.BatchNumber = " & BatchNumber & ";"
        rsRepresentative = cnn.Execute(SQL)
        CatLicenses = CDbl(CustumFunctions.NoNull(rsRepresentative.Fields("CatLicenses").Value, "N"c))

        ' Other amounts come from every non-license payment in the batch, without the Parcels
        ' join, so this total is not limited to R or P parcels.
        SQL = "Select Sum(P.OtherAmount) as Other From Payments P Where ucase(P.PetType) = 'N/A' " & _
             "and P.BatchNumber = " & BatchNumber & ";"
        rsRepresentative = cnn.Execute(SQL)
        Other = CDbl(CustumFunctions.NoNull(rsRepresentative.Fields("Other").Value, "N"c))

        ' Refunds are split by RefundType so that cash refunds can be taken off the cash total
        ' below; check refunds are only stored for the report, in Extra3. RefundType is compared
        ' as written, without ucase.
        SQL = "Select Sum(P.RefundAmount) as CheckRefundAmount From Payments P Where ucase(P.PetType) = 'N/A' " & _
             "and P.BatchNumber = " & BatchNumber & " and P.RefundType = 'CHECK';"
        rsRepresentative = cnn.Execute(SQL)
        CheckRRefundAmount = CDbl(CustumFunctions.NoNull(rsRepresentative.Fields("CheckRefundAmount").Value, "N"c))


        SQL = "Select Sum(P.RefundAmount) as CashRefundAmount From Payments P Where ucase(P.PetType) = 'N/A' " & _
                 "and P.BatchNumber = " & BatchNumber & " and P.RefundType = 'CASH';"
        rsRepresentative = cnn.Execute(SQL)
        CashRRefundAmount = CDbl(CustumFunctions.NoNull(rsRepresentative.Fields("CashRefundAmount").Value, "N"c))


        '************************BEGIN SPECIAL ASSESSMENT************************
        '------>OVERVIEW: SPECIAL ASSESSMENTS CALCULATION; the problem is if there are multiple special
        '       assessments within one pay plan then the payment amount gets totalled because all
        '       special assessment tax installments paid in one pay period (whether stated within 
        '       pay plan or not) gets posted on the pay plan as one combined payment.

        RSpecialAssessment = 0 : PPSpecialAssessment = 0
        ' These accumulators start at zero before SpecialMFLFCLCalcLoop is called. The R and P
        ' sets are kept separate so each can be taken out of its own category.
        RESpecialAssessments = 0 : PPSpecialAssessments = 0 : SpecialTaxPaid = 0

        ' Grouping by parcel and by its PWMTax and SpecialAssessmentTax columns gives one row per
        ' parcel. Each row holds that parcel's net TaxPaid for the batch alongside its assessment
        ' amounts, and this is the input the calculation loop receives.
        SQL = "Select Sum(P.AmountPaid - P.RefundAmount - P.OtherAmount) as TaxPaid, Par.ParcelNumber as ParcelNumber, PWMTax1, PWMTax2, " & _
              "SpecialAssessmentTax1, SpecialAssessmentTax2, SpecialAssessmentTax3, SpecialAssessmentTax4, " & _
              "SpecialAssessmentTax5, SpecialAssessmentTax6, SpecialAssessmentTax7, SpecialAssessmentTax8, " & _
              "SpecialAssessmentTax9, SpecialAssessmentTax10 From Payments P, Parcels Par " & _
              "Where P.ParcelNumber = Par.ParcelNumber and Par.PR = 'R' and P.PetType = 'N/A' " & _
              "and P.BatchNumber = " & BatchNumber & " "
        SQL = SQL & "Group By Par.ParcelNumber, Par.PWMTax1, Par.PWMTax2, SpecialAssessmentTax1, " & _
                    "SpecialAssessmentTax2, SpecialAssessmentTax3, SpecialAssessmentTax4, SpecialAssessmentTax5, " & _
                    "SpecialAssessmentTax6, SpecialAssessmentTax7, SpecialAssessmentTax8, SpecialAssessmentTax9, SpecialAssessmentTax10;"
        rs = cnn.Execute(SQL)
        ' Mode "BATCH" is passed with the batch number and blank range bounds, plus "R" for the
        ' parcel class. The two accumulators given here are the ones subtracted from RealEstate
        ' below.
        SpecialMFLFCLCalcLoop(rs, RSpecialAssessment, RESpecialAssessments, "BATCH", BatchNumber, "", "", "R")

        SQL = "Select Sum(P.AmountPaid - P.RefundAmount - P.OtherAmount) as TaxPaid, Par.ParcelNumber as ParcelNumber, PWMTax1, PWMTax2, " & _
              "SpecialAssessmentTax1, SpecialAssessmentTax2, SpecialAssessmentTax3, SpecialAssessmentTax4, " & _
              "SpecialAssessmentTax5, SpecialAssessmentTax6, SpecialAssessmentTax7, SpecialAssessmentTax8, " & _
              "SpecialAssessmentTax9, SpecialAssessmentTax10 From Payments P, Parcels Par " & _
              "Where P.ParcelNumber = Par.ParcelNumber and Par.PR = 'P' and P.PetType = 'N/A' " & _
              "and P.BatchNumber = " & BatchNumber & " "
        SQL = SQL & "Group By Par.ParcelNumber, Par.PWMTax1, Par.PWMTax2, SpecialAssessmentTax1, " & _
                    "SpecialAssessmentTax2, SpecialAssessmentTax3, SpecialAssessmentTax4, SpecialAssessmentTax5, " & _
                    "SpecialAssessmentTax6, SpecialAssessmentTax7, SpecialAssessmentTax8, SpecialAssessmentTax9, SpecialAssessmentTax10;"
        rs = cnn.Execute(SQL)
        ' Same call for personal property parcels, filling the PP accumulators.
        SpecialMFLFCLCalcLoop(rs, PPSpecialAssessment, PPSpecialAssessments, "BATCH", BatchNumber, "", "", "P")

        ' Both subtractions must follow the two loop calls. For example, RealEstate 925,
        ' RESpecialAssessments 100 and RSpecialAssessment 40 leave 785.
        RealEstate = RealEstate - RESpecialAssessments - RSpecialAssessment
        PersonalProperty = PersonalProperty - PPSpecialAssessments - PPSpecialAssessment

        '************************END SPECIAL ASSESSMENT************************

        SQL = "Select Sum(Pay.AmountPaid - Pay.RefundAmount - Pay.OtherAmount) as TotalTaxesPaid From Payments Pay, Parcels Par " & _
                "Where Par.ParcelNumber = Pay.ParcelNumber and Pay.PetType = 'N/A' " & _
                "and Pay.BatchNumber = " & BatchNumber & "; "
        ' The posted total covers every non-license payment that joins to a parcel, R and P alike,
        ' using the same net formula. It is computed independently rather than as a sum of the
        ' category figures above, and it alone is rounded to 2 decimals.
        rs = cnn.Execute(SQL)
        TotalPaymentsPosted = CDbl(CustumFunctions.NoNull(rs.Fields("TotalTaxesPaid").Value, "N"c))
        TotalPaymentsPosted = Math.Round(TotalPaymentsPosted, 2)

        ' Payment method is taken from CheckNumber: 'CASH', 'CREDIT', or anything else, which is
        ' counted as a check. These three queries do not filter on PetType, so license payments
        ' are part of the deposit.
        SQL = "Select Sum(P.AmountPaid) as CashTotal From Payments P Where ucase(P.CheckNumber) = 'CASH' " & _
              "and P.BatchNumber = " & BatchNumber & ";"
        rsRepresentative = cnn.Execute(SQL)
        CashTotal = CDbl(CustumFunctions.NoNull(rsRepresentative.Fields("CashTotal").Value, "N"c))
        ' Refunds typed CASH are subtracted so the cash figure is net. For example, 500 taken in
        ' cash with 20 refunded in cash gives 480.
        CashTotal = CashTotal - CashRRefundAmount

        ' Rows with a Null CheckNumber fail both <> comparisons under SQL null rules and are left
        ' out of the check total.
        SQL = "Select Sum(P.AmountPaid) as CheckTotal From Payments P Where ucase(P.CheckNumber) <> 'CASH' and ucase(P.CheckNumber) <> 'CREDIT' " & _
              "and P.BatchNumber = " & BatchNumber & ";"
        rsRepresentative = cnn.Execute(SQL)
        CheckTotal = CDbl(CustumFunctions.NoNull(rsRepresentative.Fields("CheckTotal").Value, "N"c))

        SQL = "Select Sum(P.AmountPaid) as CreditTotal From Payments P Where ucase(P.CheckNumber) = 'CREDIT' " & _
              "and P.BatchNumber = " & BatchNumber & ";"
        rsRepresentative = cnn.Execute(SQL)
        CreditTotal = CDbl(CustumFunctions.NoNull(rsRepresentative.Fields("CreditTotal").Value, "N"c))

        ' The deposit is cash net of cash refunds plus the gross check and credit amounts. For
        ' example, 480 + 1200 + 300 = 1980.
        TotalDeposit = CashTotal + CheckTotal + CreditTotal

        ' The report table holds one summary row, and clearing it first makes the new row the only
        ' one present. Both report subs share this table, so the last run wins.
        SQL = "Delete From TotalTaxCollectedReport;"
        rsRepresentative = cnn.Execute(SQL)

        ' The 1=2 filter opens an empty but updatable recordset with the table's columns, used
        ' only to add the new row.
        rsTotalTaxCollected.Open("Select * From TotalTaxCollectedReport Where 1=2;", cnn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        rsTotalTaxCollected.AddNew()
        rsTotalTaxCollected.Fields("RealEstate").Value = RealEstate
        rsTotalTaxCollected.Fields("PersonalProperty").Value = PersonalProperty
        rsTotalTaxCollected.Fields("DogLicenses").Value = DogLicenses
        rsTotalTaxCollected.Fields("CatLicenses").Value = CatLicenses
        rsTotalTaxCollected.Fields("KennelLicenses").Value = KennelLicenses
        rsTotalTaxCollected.Fields("Other").Value = Other
        rsTotalTaxCollected.Fields("RESpecialAssessments").Value = RESpecialAssessments
        rsTotalTaxCollected.Fields("PPSpecialAssessments").Value = PPSpecialAssessments
        ' PFCWoodland receives the first accumulator from each of the two loop calls, added
        ' together. For example, 40 + 15 gives 55.
        rsTotalTaxCollected.Fields("PFCWoodland").Value = RSpecialAssessment + PPSpecialAssessment
        rsTotalTaxCollected.Fields("TotalPaymentsPosted").Value = TotalPaymentsPosted
        rsTotalTaxCollected.Fields("CashTotal").Value = CashTotal
        rsTotalTaxCollected.Fields("CheckTotal").Value = CheckTotal
        rsTotalTaxCollected.Fields("TotalDeposit").Value = TotalDeposit
        ' The Extra columns carry batch values: Extra1 holds the normalised batch number, Extra2
        ' cash refunds, Extra3 check refunds and Extra4 the credit total.
        rsTotalTaxCollected.Fields("Extra1").Value = BatchNumber
        rsTotalTaxCollected.Fields("Extra2").Value = CashRRefundAmount
        rsTotalTaxCollected.Fields("Extra3").Value = CheckRRefundAmount
        rsTotalTaxCollected.Fields("Extra4").Value = CreditTotal
        ' Update commits the row before the report is created further down.
        rsTotalTaxCollected.Update()
        rsTotalTaxCollected.Close()
        rsTotalTaxCollected = Nothing

        SQL = "Select * From TotalTaxCollectedReport"
        rsRepresentative = cnn.Execute(SQL)
        rsRepresentative.Close()
        rsRepresentative = Nothing

        rs.Close()
        rs = Nothing

        ' The report path is relative and starts with a backslash; CreateReport and PrintReport
        ' run only after the table has been rewritten.
        RPT = CreateReport("\TotalTaxCollectedByBatch.rpt")
        PrintReport(RPT)


    End Sub

    ''' <summary>
    ''' Builds the same summary as TotalTaxCollectedReportByBatch, but every query filters
    ''' P.BatchNumber between BatchFrom and BatchTo inclusive. If BatchFrom is greater than BatchTo,
    ''' no row matches and every Sum comes back Null, so each figure is whatever NoNull yields.
    ''' </summary>
    Public Sub TotalTaxCollectedReportByBatchRange(ByVal BatchFrom As String, ByVal BatchTo As String)
        Dim RealEstate As Double, PersonalProperty As Double
        Dim DogLicenses As Double, CatLicenses As Double
        Dim KennelLicenses As Double, Other As Double, RSpecialAssessment As Double
        Dim rsRepresentative As New ADODB.Recordset, rs As New ADODB.Recordset, rsTotalTaxCollected As New ADODB.Recordset
        Dim SQL As String, RPT As ReportDocument
        Dim PPSpecialAssessment As Double, PPSpecialAssessments As Double, RESpecialAssessments As Double
        Dim TotalPaymentsPosted As Double, CashTotal As Double
        Dim CheckTotal As Double, CreditTotal As Double
        Dim TotalDeposit As Double, SpecialTaxPaid As Double
        Dim CashRRefundAmount As Double
        Dim CheckRRefundAmount As Double

        RealEstate = 0
        PersonalProperty = 0
        DogLicenses = 0
        CatLicenses = 0
        KennelLicenses = 0
        Other = 0
        TotalPaymentsPosted = 0
        CashTotal = 0
        CheckTotal = 0
        CreditTotal = 0
        TotalDeposit = 0
        CheckRRefundAmount = 0
        CashRRefundAmount = 0

        ' Both bounds are normalised with Val. For example, " 7" becomes "7" and "x" becomes "0",
        ' so a non-numeric lower bound opens the range from zero.
        BatchFrom = CStr(Val(BatchFrom))
        BatchTo = CStr(Val(BatchTo))

        ' The range filter is inclusive at both ends; for example, 3 to 5 covers batches 3, 4 and
        ' 5.
        SQL = "Select Sum(P.AmountPaid - P.RefundAmount - P.OtherAmount) as RealEstate From Payments P, Parcels Par " & _
              "Where P.ParcelNumber = Par.ParcelNumber and Par.PR = 'R' and P.PetType = 'N/A' " & _
              "and P.BatchNumber >= " & BatchFrom & " and P.BatchNumber <= " & BatchTo & ";"
        rsRepresentative = cnn.Execute(SQL)
        RealEstate = CDbl(CustumFunctions.NoNull(rsRepresentative.Fields("RealEstate").Value, "N"c))

        SQL = "Select Sum(P.AmountPaid - P.RefundAmount - P.OtherAmount) as PersonalProperty From Payments P, Parcels Par " & _
              "Where P.ParcelNumber = Par.ParcelNumber and Par.PR = 'P' and P.PetType = 'N/A' " & _
              "and P.BatchNumber >= " & BatchFrom & " and P.BatchNumber <= " & BatchTo & ";"
        rsRepresentative = cnn.Execute(SQL)
        PersonalProperty = CDbl(CustumFunctions.NoNull(rsRepresentative.Fields("PersonalProperty").Value, "N"c))

        SQL = "Select Sum(P.AmountPaid) as DogLicenses From Payments P Where ucase(P.PetType) = 'DOG' " & _
              "and P.BatchNumber >= " & BatchFrom & " and P.BatchNumber <= " & BatchTo & ";"
        rsRepresentative = cnn.Execute(SQL)
        DogLicenses = CDbl(CustumFunctions.NoNull(rsRepresentative.Fields("DogLicenses").Value, "N"c))

        SQL = "Select Sum(P.AmountPaid) as CatLicenses From Payments P Where ucase(P.PetType) = 'CAT' " & _
             "and P.BatchNumber >= " & BatchFrom & " and P.BatchNumber <= " & BatchTo & ";"
        rsRepresentative = cnn.Execute(SQL)
        CatLicenses = CDbl(CustumFunctions.NoNull(rsRepresentative.Fields("CatLicenses").Value, "N"c))

        ' As in the single-batch report, other amounts ignore the Parcels join and the R/P split.
        SQL = "Select Sum(P.OtherAmount) as Other From Payments P Where ucase(P.PetType) = 'N/A' " & _
              "and P.BatchNumber >= " & BatchFrom & " and P.BatchNumber <= " & BatchTo & ";"
        rsRepresentative = cnn.Execute(SQL)
        Other = CDbl(CustumFunctions.NoNull(rsRepresentative.Fields("Other").Value, "N"c))


        ' Refund totals over the range are split by RefundType exactly as for a single batch, and
        ' only the cash part is taken off the cash total.
        SQL = "Select Sum(P.RefundAmount) as CheckRefundAmount From Payments P Where ucase(P.PetType) = 'N/A' " & _
             "and P.BatchNumber >= " & BatchFrom & " and P.BatchNumber <= " & BatchTo & " and P.RefundType = 'CHECK';"
        rsRepresentative = cnn.Execute(SQL)
        CheckRRefundAmount = CDbl(CustumFunctions.NoNull(rsRepresentative.Fields("CheckRefundAmount").Value, "N"c))


        SQL = "Select Sum(P.RefundAmount) as CashRefundAmount From Payments P Where ucase(P.PetType) = 'N/A' " & _
             "and P.BatchNumber >= " & BatchFrom & " and P.BatchNumber <= " & BatchTo & " and P.RefundType = 'CASH';"
        rsRepresentative = cnn.Execute(SQL)
        CashRRefundAmount = CDbl(CustumFunctions.NoNull(rsRepresentative.Fields("CashRefundAmount").Value, "N"c))

        '************************BEGIN SPECIAL ASSESSMENT************************
        '------>OVERVIEW: SPECIAL ASSESSMENTS CALCULATION; the problem is if there are multiple special
        '       assessments within one pay plan then the payment amount gets totalled because all
        '       special assessment tax installments paid in one pay period (whether stated within 
        '       pay plan or not) gets posted on the pay plan as one combined payment.

        RSpecialAssessment = 0 : PPSpecialAssessment = 0
        RESpecialAssessments = 0 : PPSpecialAssessments = 0 : SpecialTaxPaid = 0

        SQL = "Select Sum(P.AmountPaid - P.RefundAmount - P.OtherAmount) as TaxPaid, Par.ParcelNumber as ParcelNumber, PWMTax1, PWMTax2, " & _
              "SpecialAssessmentTax1, SpecialAssessmentTax2, SpecialAssessmentTax3, SpecialAssessmentTax4, " & _
              "SpecialAssessmentTax5, SpecialAssessmentTax6, SpecialAssessmentTax7, SpecialAssessmentTax8, " & _
              "SpecialAssessmentTax9, SpecialAssessmentTax10 From Payments P, Parcels Par " & _
              "Where P.ParcelNumber = Par.ParcelNumber and Par.PR = 'R' and P.PetType = 'N/A' " & _
              "and P.BatchNumber >= " & BatchFrom & " and P.BatchNumber <= " & BatchTo & " "
        SQL = SQL & "Group By Par.ParcelNumber, Par.PWMTax1, Par.PWMTax2, SpecialAssessmentTax1, " & _
                    "SpecialAssessmentTax2, SpecialAssessmentTax3, SpecialAssessmentTax4, SpecialAssessmentTax5, " & _
                    "SpecialAssessmentTax6, SpecialAssessmentTax7, SpecialAssessmentTax8, SpecialAssessmentTax9, SpecialAssessmentTax10;"
        rs = cnn.Execute(SQL)
        ' Mode "BATCHRANGE" passes a blank batch number plus the two bounds, so
        ' SpecialMFLFCLCalcLoop receives the same range these grouped queries used.
        SpecialMFLFCLCalcLoop(rs, RSpecialAssessment, RESpecialAssessments, "BATCHRANGE", "", BatchFrom, BatchTo, "R")

        SQL = "Select Sum(P.AmountPaid - P.RefundAmount - P.OtherAmount) as TaxPaid,Par.ParcelNumber as ParcelNumber, PWMTax1, PWMTax2, " & _
              "SpecialAssessmentTax1, SpecialAssessmentTax2, SpecialAssessmentTax3, SpecialAssessmentTax4, " & _
              "SpecialAssessmentTax5, SpecialAssessmentTax6, SpecialAssessmentTax7, SpecialAssessmentTax8, " & _
              "SpecialAssessmentTax9, SpecialAssessmentTax10 From Payments P, Parcels Par " & _
              "Where P.ParcelNumber = Par.ParcelNumber and Par.PR = 'P' and P.PetType = 'N/A' " & _
              "and P.BatchNumber >= " & BatchFrom & " and P.BatchNumber <= " & BatchTo & " "
        SQL = SQL & "Group By Par.ParcelNumber, Par.PWMTax1, Par.PWMTax2, SpecialAssessmentTax1, " & _
                    "SpecialAssessmentTax2, SpecialAssessmentTax3, SpecialAssessmentTax4, SpecialAssessmentTax5, " & _
                    "SpecialAssessmentTax6, SpecialAssessmentTax7, SpecialAssessmentTax8, SpecialAssessmentTax9, SpecialAssessmentTax10;"
        rs = cnn.Execute(SQL)
        SpecialMFLFCLCalcLoop(rs, PPSpecialAssessment, PPSpecialAssessments, "BATCHRANGE", "", BatchFrom, BatchTo, "P")

        ' Subtracting after both loop calls leaves real estate and personal property net of their
        ' special assessments, as in the single-batch report.
        RealEstate = RealEstate - RESpecialAssessments - RSpecialAssessment
        PersonalProperty = PersonalProperty - PPSpecialAssessments - PPSpecialAssessment

        '************************END SPECIAL ASSESSMENT************************

        SQL = "Select Sum(Pay.AmountPaid - Pay.RefundAmount - Pay.OtherAmount) as TotalTaxesPaid From Payments Pay, Parcels Par " & _
                "Where Par.ParcelNumber = Pay.ParcelNumber and Pay.PetType = 'N/A' " & _
                "and Pay.BatchNumber >= " & BatchFrom & " and Pay.BatchNumber <= " & BatchTo & "; "
        ' Rounded to 2 decimals like the single-batch posted total; the category totals are not
        ' rounded.
        rs = cnn.Execute(SQL)
        TotalPaymentsPosted = CDbl(CustumFunctions.NoNull(rs.Fields("TotalTaxesPaid").Value, "N"c))
        TotalPaymentsPosted = Math.Round(TotalPaymentsPosted, 2)

        SQL = "Select Sum(P.AmountPaid) as CashTotal From Payments P Where ucase(P.CheckNumber) = 'CASH' " & _
              "and P.BatchNumber >= " & BatchFrom & " and P.BatchNumber <= " & BatchTo & ";"
        rsRepresentative = cnn.Execute(SQL)
        CashTotal = CDbl(CustumFunctions.NoNull(rsRepresentative.Fields("CashTotal").Value, "N"c))
        ' Cash refunds across the whole range reduce the cash deposit.
        CashTotal = CashTotal - CashRRefundAmount

        ' Everything not marked CASH or CREDIT counts as a check, with Null check numbers excluded
        ' as before.
        SQL = "Select Sum(P.AmountPaid) as CheckTotal From Payments P Where ucase(P.CheckNumber) <> 'CASH' and ucase(P.CheckNumber) <> 'CREDIT' " & _
              "and P.BatchNumber >= " & BatchFrom & " and P.BatchNumber <= " & BatchTo & ";"
        rsRepresentative = cnn.Execute(SQL)
        CheckTotal = CDbl(CustumFunctions.NoNull(rsRepresentative.Fields("CheckTotal").Value, "N"c))

        SQL = "Select Sum(P.AmountPaid) as CreditTotal From Payments P Where ucase(P.CheckNumber) = 'CREDIT' " & _
              "and P.BatchNumber >= " & BatchFrom & " and P.BatchNumber <= " & BatchTo & ";"
        rsRepresentative = cnn.Execute(SQL)
        CreditTotal = CDbl(CustumFunctions.NoNull(rsRepresentative.Fields("CreditTotal").Value, "N"c))

        ' The deposit total adds the three payment-method totals after the cash refund deduction.
        TotalDeposit = CashTotal + CheckTotal + CreditTotal

        ' Clearing the shared table removes any row left by either report sub.
        SQL = "Delete From TotalTaxCollectedReport;"
        rsRepresentative = cnn.Execute(SQL)

        ' The empty 1=2 recordset is opened only to add the single summary row.
        rsTotalTaxCollected.Open("Select * From TotalTaxCollectedReport Where 1=2;", cnn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        rsTotalTaxCollected.AddNew()
        rsTotalTaxCollected.Fields("RealEstate").Value = RealEstate
        rsTotalTaxCollected.Fields("PersonalProperty").Value = PersonalProperty
        rsTotalTaxCollected.Fields("DogLicenses").Value = DogLicenses
        rsTotalTaxCollected.Fields("CatLicenses").Value = CatLicenses
        rsTotalTaxCollected.Fields("KennelLicenses").Value = KennelLicenses
        rsTotalTaxCollected.Fields("Other").Value = Other
        rsTotalTaxCollected.Fields("RESpecialAssessments").Value = RESpecialAssessments
        rsTotalTaxCollected.Fields("PPSpecialAssessments").Value = PPSpecialAssessments
        rsTotalTaxCollected.Fields("PFCWoodland").Value = RSpecialAssessment + PPSpecialAssessment
        rsTotalTaxCollected.Fields("TotalPaymentsPosted").Value = TotalPaymentsPosted
        rsTotalTaxCollected.Fields("CashTotal").Value = CashTotal
        rsTotalTaxCollected.Fields("CheckTotal").Value = CheckTotal
        rsTotalTaxCollected.Fields("Extra4").Value = CreditTotal
        rsTotalTaxCollected.Fields("TotalDeposit").Value = TotalDeposit
        ' Instead of Extra1, the range report stores its bounds in the From and To columns; Extra2
        ' to Extra4 hold the same refund and credit values as the single-batch row.
        rsTotalTaxCollected.Fields("From").Value = BatchFrom
        rsTotalTaxCollected.Fields("Extra2").Value = CashRRefundAmount
        rsTotalTaxCollected.Fields("Extra3").Value = CheckRRefundAmount
        rsTotalTaxCollected.Fields("To").Value = BatchTo
        rsTotalTaxCollected.Update()
        rsTotalTaxCollected.Close()
        rsTotalTaxCollected = Nothing

        SQL = "Select * From TotalTaxCollectedReport"
        rsRepresentative = cnn.Execute(SQL)
        rsRepresentative.Close()
        rsRepresentative = Nothing

        rs.Close()
        rs = Nothing

        ' The range report file is created and printed only after the row has been saved.
        RPT = CreateReport("\TotalTaxCollectedByBatchRange.rpt")
        PrintReport(RPT)


    End Sub

End Module
