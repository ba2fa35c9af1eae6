' Builds one row of payment totals for a batch selection, stores it in the ExportReport table and
' prints it with a Crystal report. ExportReport runs a series of aggregate queries against
' Payments and Parcels, each filtered the same way by ExportType: every batch, an inclusive batch
' range, or a single batch. Two per-parcel loops split each parcel's net payment across its PWM
' and special-assessment charges, and those shares are then taken out of the general real-estate
' and personal-property totals. Cash, check and credit deposits, refunds and lottery-credit
' changes are summed separately. The table is emptied and refilled with the single row before the
' report, picked by the global gcExportType, is printed.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Partial Module modReports

    ''' <summary>
    ''' ExportType picks the filter that every payment query uses: "ALL" adds no batch condition,
    ''' "RANGE" keeps batches from BatchFrom to BatchTo with both ends included, and "LAST" keeps
    ''' only the batch whose number is BatchNum. A range whose BatchFrom is larger than BatchTo
    ''' matches no rows, so its sums come back Null.
    ''' </summary>
    Public Sub ExportReport(ByVal ExportType As String, ByVal BatchNum As String, ByVal BatchFrom As Integer, ByVal BatchTo As Integer)
        Dim strSQL As String
        Dim RS As ADODB.Recordset
        Dim RS2 As ADODB.Recordset
        Dim TempRS As ADODB.Recordset
        Dim RealEstate As Double
        Dim PersonalProperty As Double
        Dim Other As Double
        Dim TotalPosted As Double
        Dim TotalDeposit As Double
        Dim CashTotal As Double
        Dim CheckTotal As Double
        Dim CreditTotal As Double
        Dim Extra1 As Double
        Dim Extra2 As Double
        Dim Extra3 As Double
        Dim Extra4 As Double
        Dim ExportRPT As CrystalDecisions.CrystalReports.Engine.ReportDocument


        ' Every total starts at zero because some are never reassigned on certain paths. For
        ' "LAST", Extra1 and Extra2 are set only here, so both are written to the table as 0.
        RealEstate = 0.0#
        PersonalProperty = 0.0#
        Other = 0.0#
        TotalPosted = 0.0#
        CashTotal = 0.0#
        CheckTotal = 0.0#
        CreditTotal = 0.0#
        TotalDeposit = 0.0#
        Extra1 = 0.0#
        Extra2 = 0.0#
        Extra3 = 0.0#
        Extra4 = 0.0#
        strSQL = ""

        RS = New ADODB.Recordset
        TempRS = New ADODB.Recordset
        ' RS and TempRS are replaced by the recordsets that cnn.Execute returns. RS2 is the only
        ' one opened directly, with Open, so that it can take a new row.
        RS2 = New ADODB.Recordset

        ' The batch number is compared as a number; only its numeric value goes into the SQL text
        Dim SafeBatchNum As String = CStr(Val(BatchNum))

        ' Each total below is built with the same three-way Select on ExportType, and the batch
        ' condition is the only part that changes. A change to the filtering has to be made in
        ' every one of these blocks.
        Select Case ExportType
            Case "ALL"
                ' Net real-estate payments are AmountPaid minus RefundAmount minus OtherAmount,
                ' summed over payments whose parcel has PR 'R' and PetType 'N/A'. For example,
                ' paid 500, refund 20 and other 30 adds 450. The comma join keeps only payments
                ' that have a matching parcel.
                strSQL = "Select Sum(P.AmountPaid - P.RefundAmount - P.OtherAmount) as RealEstate From Payments P, Parcels Par Where P.ParcelNumber = Par.ParcelNumber and Par.PR = 'R' and P.PetType = 'N/A' ;"
            Case "RANGE"
                strSQL = "Select Sum(P.AmountPaid - P.RefundAmount - P.OtherAmount) as RealEstate From Payments P, Parcels Par Where P.ParcelNumber = Par.ParcelNumber and Par.PR = 'R' and P.PetType = 'N/A' and P.BatchNumber >=" & BatchFrom & " and P.BatchNumber <=" & BatchTo & ";"
            Case "LAST"
                strSQL = "Select Sum(P.AmountPaid - P.RefundAmount - P.OtherAmount) as RealEstate From Payments P, Parcels Par Where P.ParcelNumber = Par.ParcelNumber and Par.PR = 'R' and P.PetType = 'N/A' and P.BatchNumber =" & SafeBatchNum & ";"
        End Select
        RS = cnn.Execute(strSQL)
        ' When no row matches, SQL Sum returns Null, so the aggregate passes through NoNull before
        ' it is stored in a Double.
        RealEstate = CustumFunctions.NoNull(RS.Fields("RealEstate").Value, "N"c)
        RS.Close()
        Select Case ExportType
            Case "ALL"
                ' Same net formula as the real-estate total, but for parcels with PR 'P'.
                strSQL = "Select Sum(P.AmountPaid - P.RefundAmount - P.OtherAmount) as PersonalProperty From Payments P, Parcels Par Where P.ParcelNumber = Par.ParcelNumber and Par.PR = 'P' and P.PetType = 'N/A' ;"
            Case "RANGE"
                strSQL = "Select Sum(P.AmountPaid - P.RefundAmount - P.OtherAmount) as PersonalProperty From Payments P, Parcels Par Where P.ParcelNumber = Par.ParcelNumber and Par.PR = 'P' and P.PetType = 'N/A' and P.BatchNumber >=" & BatchFrom & " and P.BatchNumber <=" & BatchTo & ";"
            Case "LAST"
                strSQL = "Select Sum(P.AmountPaid - P.RefundAmount - P.OtherAmount) as PersonalProperty From Payments P, Parcels Par Where P.ParcelNumber = Par.ParcelNumber and Par.PR = 'P' and P.PetType = 'N/A' and P.BatchNumber =" & SafeBatchNum & ";"
        End Select
        RS = cnn.Execute(strSQL)
        PersonalProperty = CustumFunctions.NoNull(RS.Fields("PersonalProperty").Value, "N"c)
        RS.Close()
        Select Case ExportType
            Case "ALL"
                ' Other has no join to Parcels, so it counts OtherAmount from every 'N/A' payment,
                ' whatever the parcel's PR. The two totals above subtract OtherAmount, so this
                ' amount is not counted twice.
                strSQL = "Select Sum(P.OtherAmount) as Other From Payments P Where ucase(P.PetType) = 'N/A';"
            Case "RANGE"
                strSQL = "Select Sum(P.OtherAmount) as Other From Payments P Where ucase(P.PetType) = 'N/A' and P.BatchNumber >=" & BatchFrom & " and P.BatchNumber <=" & BatchTo & ";"
            Case "LAST"
                strSQL = "Select Sum(P.OtherAmount) as Other From Payments P Where ucase(P.PetType) = 'N/A' and P.BatchNumber =" & SafeBatchNum & ";"
        End Select
        RS = cnn.Execute(strSQL)
        Other = CustumFunctions.NoNull(RS.Fields("Other").Value, "N"c)
        RS.Close()
        ' The accumulators are split by parcel type. PWMTax1 and SPTax1 collect shares from 'R'
        ' parcels, and PWMTax2 and SPTax2 collect shares from 'P' parcels. Each PWM accumulator
        ' receives both the PWMTax1 and the PWMTax2 columns of its parcels.
        Dim PWMTax1 As Double = 0.0#
        Dim PWMTax2 As Double = 0.0#
        Dim SPTax1 As Double = 0.0#
        Dim SPTax2 As Double = 0.0#

        Dim RemainingAmount As Double = 0.0#
        Select Case ExportType
            Case "ALL"
                ' Grouping by parcel number returns one row per parcel, with TaxPaid holding that
                ' parcel's whole net payment in the selection. The parcel's charge columns sit in
                ' the Group By because they are selected without being aggregated.
                strSQL = "Select Sum(P.AmountPaid - P.RefundAmount - P.OtherAmount) as TaxPaid, PWMTax1, PWMTax2, SpecialAssessmentTax1, SpecialAssessmentTax2, SpecialAssessmentTax3, SpecialAssessmentTax4, SpecialAssessmentTax5, SpecialAssessmentTax6, SpecialAssessmentTax7, SpecialAssessmentTax8, SpecialAssessmentTax9, SpecialAssessmentTax10 From Payments P, Parcels Par Where P.ParcelNumber = Par.ParcelNumber and Par.PR = 'R' and P.PetType = 'N/A' "
                strSQL = strSQL & "Group By Par.ParcelNumber, Par.PWMTax1, Par.PWMTax2, SpecialAssessmentTax1, SpecialAssessmentTax2, SpecialAssessmentTax3, SpecialAssessmentTax4, SpecialAssessmentTax5, SpecialAssessmentTax6, SpecialAssessmentTax7, SpecialAssessmentTax8, SpecialAssessmentTax9, SpecialAssessmentTax10;"
            Case "RANGE"
                strSQL = "Select Sum(P.AmountPaid - P.RefundAmount - P.OtherAmount) as TaxPaid, PWMTax1, PWMTax2, SpecialAssessmentTax1, SpecialAssessmentTax2, SpecialAssessmentTax3, SpecialAssessmentTax4, SpecialAssessmentTax5, SpecialAssessmentTax6, SpecialAssessmentTax7, SpecialAssessmentTax8, SpecialAssessmentTax9, SpecialAssessmentTax10 From Payments P, Parcels Par Where P.ParcelNumber = Par.ParcelNumber and Par.PR = 'R' and P.PetType = 'N/A' and P.BatchNumber >=" & BatchFrom & " and P.BatchNumber <=" & BatchTo & " "
                strSQL = strSQL & "Group By Par.ParcelNumber, Par.PWMTax1, Par.PWMTax2, SpecialAssessmentTax1, SpecialAssessmentTax2, SpecialAssessmentTax3, SpecialAssessmentTax4, SpecialAssessmentTax5, SpecialAssessmentTax6, SpecialAssessmentTax7, SpecialAssessmentTax8, SpecialAssessmentTax9, SpecialAssessmentTax10;"
            Case "LAST"
                strSQL = "Select Sum(P.AmountPaid - P.RefundAmount - P.OtherAmount) as TaxPaid, PWMTax1, PWMTax2, SpecialAssessmentTax1, SpecialAssessmentTax2, SpecialAssessmentTax3, SpecialAssessmentTax4, SpecialAssessmentTax5, SpecialAssessmentTax6, SpecialAssessmentTax7, SpecialAssessmentTax8, SpecialAssessmentTax9, SpecialAssessmentTax10 From Payments P, Parcels Par Where P.ParcelNumber = Par.ParcelNumber and Par.PR = 'R' and P.PetType = 'N/A' and P.BatchNumber =" & SafeBatchNum & " "
                strSQL = strSQL & "Group By Par.ParcelNumber, Par.PWMTax1, Par.PWMTax2, SpecialAssessmentTax1, SpecialAssessmentTax2, SpecialAssessmentTax3, SpecialAssessmentTax4, SpecialAssessmentTax5, SpecialAssessmentTax6, SpecialAssessmentTax7, SpecialAssessmentTax8, SpecialAssessmentTax9, SpecialAssessmentTax10;"
        End Select
        TempRS = cnn.Execute(strSQL)
        ' The payment runs down the charges in a fixed order: PWMTax1, PWMTax2, then
        ' SpecialAssessmentTax1 to SpecialAssessmentTax10. Each charge is paid in full while money
        ' remains. Example: TaxPaid 150 against PWM charges 40 and 30 and SA1 50, SA2 100. The
        ' steps leave 110, 80, 30, then -70, so the PWM total gains 70 and the SP total gains 50 +
        ' (-70 + 100) = 80.
        While TempRS.EOF = False
            RemainingAmount = TempRS.Fields("TaxPaid").Value
            RemainingAmount = RemainingAmount - TempRS.Fields("PWMTax1").Value
            ' RemainingAmount at or below zero means this charge takes only what was left before
            ' it, which is RemainingAmount plus the charge. For example, TaxPaid 25 against
            ' PWMTax1 40 gives -15 + 40 = 25. The nesting then stops, so later charges get
            ' nothing. An exact zero also stops here, after paying the charge in full. A negative
            ' TaxPaid is added to the PWM total as it stands.
            If RemainingAmount <= 0.0# Then
                PWMTax1 = PWMTax1 + RemainingAmount + TempRS.Fields("PWMTax1").Value
            Else
                PWMTax1 = PWMTax1 + TempRS.Fields("PWMTax1").Value
                RemainingAmount = RemainingAmount - TempRS.Fields("PWMTax2").Value
                If RemainingAmount <= 0.0# Then
                    PWMTax1 = PWMTax1 + RemainingAmount + TempRS.Fields("PWMTax2").Value
                Else
                    PWMTax1 = PWMTax1 + TempRS.Fields("PWMTax2").Value
                    ' The special assessments start only after both PWM charges are fully covered,
                    ' and their shares go to SPTax1 rather than the PWM accumulator.
                    RemainingAmount = RemainingAmount - TempRS.Fields("SpecialAssessmentTax1").Value
                    If RemainingAmount <= 0.0# Then
                        SPTax1 = SPTax1 + RemainingAmount + TempRS.Fields("SpecialAssessmentTax1").Value
                    Else
                        SPTax1 = SPTax1 + TempRS.Fields("SpecialAssessmentTax1").Value
                        RemainingAmount = RemainingAmount - TempRS.Fields("SpecialAssessmentTax2").Value
                        If RemainingAmount <= 0.0# Then
                            SPTax1 = SPTax1 + RemainingAmount + TempRS.Fields("SpecialAssessmentTax2").Value
                        Else
                            SPTax1 = SPTax1 + TempRS.Fields("SpecialAssessmentTax2").Value
                            RemainingAmount = RemainingAmount - TempRS.Fields("SpecialAssessmentTax3").Value
                            If RemainingAmount <= 0.0# Then
                                SPTax1 = SPTax1 + RemainingAmount + TempRS.Fields("SpecialAssessmentTax3").Value
                            Else
                                SPTax1 = SPTax1 + TempRS.Fields("SpecialAssessmentTax3").Value
                                RemainingAmount = RemainingAmount - TempRS.Fields("SpecialAssessmentTax4").Value
                                If RemainingAmount <= 0.0# Then
                                    SPTax1 = SPTax1 + RemainingAmount + TempRS.Fields("SpecialAssessmentTax4").Value
                                Else
                                    SPTax1 = SPTax1 + TempRS.Fields("SpecialAssessmentTax4").Value
                                    RemainingAmount = RemainingAmount - TempRS.Fields("SpecialAssessmentTax5").Value
                                    If RemainingAmount <= 0.0# Then
                                        SPTax1 = SPTax1 + RemainingAmount + TempRS.Fields("SpecialAssessmentTax5").Value
                                    Else
                                        SPTax1 = SPTax1 + TempRS.Fields("SpecialAssessmentTax5").Value
                                        RemainingAmount = RemainingAmount - TempRS.Fields("SpecialAssessmentTax6").Value
                                        If RemainingAmount <= 0.0# Then
                                            SPTax1 = SPTax1 + RemainingAmount + TempRS.Fields("SpecialAssessmentTax6").Value
                                        Else
                                            SPTax1 = SPTax1 + TempRS.Fields("SpecialAssessmentTax6").Value
                                            RemainingAmount = RemainingAmount - TempRS.Fields("SpecialAssessmentTax7").Value
                                            If RemainingAmount <= 0.0# Then
                                                SPTax1 = SPTax1 + RemainingAmount + TempRS.Fields("SpecialAssessmentTax7").Value
                                            Else
                                                SPTax1 = SPTax1 + TempRS.Fields("SpecialAssessmentTax7").Value
                                                RemainingAmount = RemainingAmount - TempRS.Fields("SpecialAssessmentTax8").Value
                                                If RemainingAmount <= 0.0# Then
                                                    SPTax1 = SPTax1 + RemainingAmount + TempRS.Fields("SpecialAssessmentTax8").Value
                                                Else
                                                    SPTax1 = SPTax1 + TempRS.Fields("SpecialAssessmentTax8").Value
                                                    RemainingAmount = RemainingAmount - TempRS.Fields("SpecialAssessmentTax9").Value
                                                    If RemainingAmount <= 0.0# Then
                                                        SPTax1 = SPTax1 + RemainingAmount + TempRS.Fields("SpecialAssessmentTax9").Value
                                                    Else
                                                        SPTax1 = SPTax1 + TempRS.Fields("SpecialAssessmentTax9").Value
                                                        RemainingAmount = RemainingAmount - TempRS.Fields("SpecialAssessmentTax10").Value
                                                        If RemainingAmount <= 0.0# Then
                                                            SPTax1 = SPTax1 + RemainingAmount + TempRS.Fields("SpecialAssessmentTax10").Value
                                                        Else
                                                            ' Money left after SpecialAssessmentTax10 is not
                                                            ' added to any accumulator, so it stays part of the
                                                            ' general RealEstate total after the subtraction
                                                            ' below.
                                                            SPTax1 = SPTax1 + TempRS.Fields("SpecialAssessmentTax10").Value
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            ' Moving forward before the next EOF check is what ends the loop. The recordset is
            ' closed right after, so TempRS can be reused for the personal-property query.
            TempRS.MoveNext()
        End While
        TempRS.Close()
        Select Case ExportType
            Case "ALL"
                ' Same per-parcel query as the real-estate one, restricted to PR 'P'. Its loop
                ' fills PWMTax2 and SPTax2 instead.
                strSQL = "Select Sum(P.AmountPaid - P.RefundAmount - P.OtherAmount) as TaxPaid, PWMTax1, PWMTax2, SpecialAssessmentTax1, SpecialAssessmentTax2, SpecialAssessmentTax3, SpecialAssessmentTax4, SpecialAssessmentTax5, SpecialAssessmentTax6, SpecialAssessmentTax7, SpecialAssessmentTax8, SpecialAssessmentTax9, SpecialAssessmentTax10 From Payments P, Parcels Par Where P.ParcelNumber = Par.ParcelNumber and Par.PR = 'P' and P.PetType = 'N/A' "
                strSQL = strSQL & "Group By Par.ParcelNumber, Par.PWMTax1, Par.PWMTax2, SpecialAssessmentTax1, SpecialAssessmentTax2, SpecialAssessmentTax3, SpecialAssessmentTax4, SpecialAssessmentTax5, SpecialAssessmentTax6, SpecialAssessmentTax7, SpecialAssessmentTax8, SpecialAssessmentTax9, SpecialAssessmentTax10;"
            Case "RANGE"
                strSQL = "Select Sum(P.AmountPaid - P.RefundAmount - P.OtherAmount) as TaxPaid, PWMTax1, PWMTax2, SpecialAssessmentTax1, SpecialAssessmentTax2, SpecialAssessmentTax3, SpecialAssessmentTax4, SpecialAssessmentTax5, SpecialAssessmentTax6, SpecialAssessmentTax7, SpecialAssessmentTax8, SpecialAssessmentTax9, SpecialAssessmentTax10 From Payments P, Parcels Par Where P.ParcelNumber = Par.ParcelNumber and Par.PR = 'P' and P.PetType = 'N/A' and P.BatchNumber >=" & BatchFrom & " and P.BatchNumber <=" & BatchTo & " "
                strSQL = strSQL & "Group By Par.ParcelNumber, Par.PWMTax1, Par.PWMTax2, SpecialAssessmentTax1, SpecialAssessmentTax2, SpecialAssessmentTax3, SpecialAssessmentTax4, SpecialAssessmentTax5, SpecialAssessmentTax6, SpecialAssessmentTax7, SpecialAssessmentTax8, SpecialAssessmentTax9, SpecialAssessmentTax10;"
            Case "LAST"
                strSQL = "Select Sum(P.AmountPaid - P.RefundAmount - P.OtherAmount) as TaxPaid, PWMTax1, PWMTax2, SpecialAssessmentTax1, SpecialAssessmentTax2, SpecialAssessmentTax3, SpecialAssessmentTax4, SpecialAssessmentTax5, SpecialAssessmentTax6, SpecialAssessmentTax7, SpecialAssessmentTax8, SpecialAssessmentTax9, SpecialAssessmentTax10 From Payments P, Parcels Par Where P.ParcelNumber = Par.ParcelNumber and Par.PR = 'P' and P.PetType = 'N/A' and P.BatchNumber =" & SafeBatchNum & " "
                strSQL = strSQL & "Group By Par.ParcelNumber, Par.PWMTax1, Par.PWMTax2, SpecialAssessmentTax1, SpecialAssessmentTax2, SpecialAssessmentTax3, SpecialAssessmentTax4, SpecialAssessmentTax5, SpecialAssessmentTax6, SpecialAssessmentTax7, SpecialAssessmentTax8, SpecialAssessmentTax9, SpecialAssessmentTax10;"
        End Select
        TempRS = cnn.Execute(strSQL)
        ' This loop mirrors the real-estate waterfall step for step, with the same charge order
        ' and the same rule for partial coverage. Only the target accumulators differ.
        While TempRS.EOF = False
            RemainingAmount = TempRS.Fields("TaxPaid").Value
            RemainingAmount = RemainingAmount - TempRS.Fields("PWMTax1").Value
            If RemainingAmount <= 0.0# Then
                PWMTax2 = PWMTax2 + RemainingAmount + TempRS.Fields("PWMTax1").Value
            Else
                PWMTax2 = PWMTax2 + TempRS.Fields("PWMTax1").Value
                RemainingAmount = RemainingAmount - TempRS.Fields("PWMTax2").Value
                If RemainingAmount <= 0.0# Then
                    PWMTax2 = PWMTax2 + RemainingAmount + TempRS.Fields("PWMTax2").Value
                Else
                    PWMTax2 = PWMTax2 + TempRS.Fields("PWMTax2").Value
                    RemainingAmount = RemainingAmount - TempRS.Fields("SpecialAssessmentTax1").Value
                    If RemainingAmount <= 0.0# Then
                        SPTax2 = SPTax2 + RemainingAmount + TempRS.Fields("SpecialAssessmentTax1").Value
                    Else
                        SPTax2 = SPTax2 + TempRS.Fields("SpecialAssessmentTax1").Value
                        RemainingAmount = RemainingAmount - TempRS.Fields("SpecialAssessmentTax2").Value
                        If RemainingAmount <= 0.0# Then
                            SPTax2 = SPTax2 + RemainingAmount + TempRS.Fields("SpecialAssessmentTax2").Value
                        Else
                            SPTax2 = SPTax2 + TempRS.Fields("SpecialAssessmentTax2").Value
                            RemainingAmount = RemainingAmount - TempRS.Fields("SpecialAssessmentTax3").Value
                            If RemainingAmount <= 0.0# Then
                                SPTax2 = SPTax2 + RemainingAmount + TempRS.Fields("SpecialAssessmentTax3").Value
                            Else
                                SPTax2 = SPTax2 + TempRS.Fields("SpecialAssessmentTax3").Value
                                RemainingAmount = RemainingAmount - TempRS.Fields("SpecialAssessmentTax4").Value
                                If RemainingAmount <= 0.0# Then
                                    SPTax2 = SPTax2 + RemainingAmount + TempRS.Fields("SpecialAssessmentTax4").Value
                                Else
                                    SPTax2 = SPTax2 + TempRS.Fields("SpecialAssessmentTax4").Value
                                    RemainingAmount = RemainingAmount - TempRS.Fields("SpecialAssessmentTax5").Value
                                    If RemainingAmount <= 0.0# Then
                                        SPTax2 = SPTax2 + RemainingAmount + TempRS.Fields("SpecialAssessmentTax5").Value
                                    Else
                                        SPTax2 = SPTax2 + TempRS.Fields("SpecialAssessmentTax5").Value
                                        RemainingAmount = RemainingAmount - TempRS.Fields("SpecialAssessmentTax6").Value
                                        If RemainingAmount <= 0.0# Then
                                            SPTax2 = SPTax2 + RemainingAmount + TempRS.Fields("SpecialAssessmentTax6").Value
                                        Else
                                            SPTax2 = SPTax2 + TempRS.Fields("SpecialAssessmentTax6").Value
                                            RemainingAmount = RemainingAmount - TempRS.Fields("SpecialAssessmentTax7").Value
                                            If RemainingAmount <= 0.0# Then
                                                SPTax2 = SPTax2 + RemainingAmount + TempRS.Fields("SpecialAssessmentTax7").Value
                                            Else
                                                SPTax2 = SPTax2 + TempRS.Fields("SpecialAssessmentTax7").Value
                                                RemainingAmount = RemainingAmount - TempRS.Fields("SpecialAssessmentTax8").Value
                                                If RemainingAmount <= 0.0# Then
                                                    SPTax2 = SPTax2 + RemainingAmount + TempRS.Fields("SpecialAssessmentTax8").Value
                                                Else
                                                    SPTax2 = SPTax2 + TempRS.Fields("SpecialAssessmentTax8").Value
                                                    RemainingAmount = RemainingAmount - TempRS.Fields("SpecialAssessmentTax9").Value
                                                    If RemainingAmount <= 0.0# Then
                                                        SPTax2 = SPTax2 + RemainingAmount + TempRS.Fields("SpecialAssessmentTax9").Value
                                                    Else
                                                        SPTax2 = SPTax2 + TempRS.Fields("SpecialAssessmentTax9").Value
                                                        RemainingAmount = RemainingAmount - TempRS.Fields("SpecialAssessmentTax10").Value
                                                        If RemainingAmount <= 0.0# Then
                                                            SPTax2 = SPTax2 + RemainingAmount + TempRS.Fields("SpecialAssessmentTax10").Value
                                                        Else
                                                            SPTax2 = SPTax2 + TempRS.Fields("SpecialAssessmentTax10").Value
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            TempRS.MoveNext()
        End While
        TempRS.Close()

        ' Subtracting the allocated shares leaves RealEstate and PersonalProperty holding only the
        ' part of each parcel's payment not assigned to PWM or special-assessment charges.
        RealEstate = RealEstate - SPTax1 - PWMTax1
        PersonalProperty = PersonalProperty - SPTax2 - PWMTax2


        ' The shares removed just above are added back, so TotalPosted equals the raw net
        ' real-estate plus personal-property payments from the first two queries. For example,
        ' 1000 real estate with 150 allocated becomes 850 + 150 = 1000 again. Other is not part of
        ' it.
        TotalPosted = RealEstate + PersonalProperty + SPTax1 + SPTax2 + PWMTax1 + PWMTax2

        Select Case ExportType
            Case "ALL"
                ' Refunds are split by RefundType. Cash refunds go into the local Extra3 and check
                ' refunds into the local Extra4, and the two are written to the table's columns
                ' the other way round.
                strSQL = "Select Sum(P.RefundAmount) as CashRefundAmount From Payments P Where ucase(P.PetType) = 'N/A' and ucase(P.RefundType) = 'CASH' ;"
            Case "RANGE"
                strSQL = "Select Sum(P.RefundAmount) as CashRefundAmount From Payments P Where ucase(P.PetType) = 'N/A' and ucase(P.RefundType) = 'CASH' and P.BatchNumber >=" & BatchFrom & " and P.BatchNumber <=" & BatchTo & ";"
            Case "LAST"
                strSQL = "Select Sum(P.RefundAmount) as CashRefundAmount From Payments P Where ucase(P.PetType) = 'N/A' and ucase(P.RefundType) = 'CASH' and P.BatchNumber =" & SafeBatchNum & ";"
        End Select
        RS = cnn.Execute(strSQL)
        Extra3 = CustumFunctions.NoNull(RS.Fields("CashRefundAmount").Value, "N"c)
        RS.Close()
        Select Case ExportType
            Case "ALL"
                strSQL = "Select Sum(P.RefundAmount) as CheckRefundAmount From Payments P Where ucase(P.PetType) = 'N/A' and ucase(P.RefundType) = 'CHECK' ;"
            Case "RANGE"
                strSQL = "Select Sum(P.RefundAmount) as CheckRefundAmount From Payments P Where ucase(P.PetType) = 'N/A' and ucase(P.RefundType) = 'CHECK' and P.BatchNumber >=" & BatchFrom & " and P.BatchNumber <=" & BatchTo & ";"
            Case "LAST"
                strSQL = "Select Sum(P.RefundAmount) as CheckRefundAmount From Payments P Where ucase(P.PetType) = 'N/A' and ucase(P.RefundType) = 'CHECK' and P.BatchNumber =" & SafeBatchNum & ";"
        End Select
        RS = cnn.Execute(strSQL)
        Extra4 = CustumFunctions.NoNull(RS.Fields("CheckRefundAmount").Value, "N"c)
        RS.Close()
        Select Case ExportType
            Case "ALL"
                ' The deposit totals group payments by CheckNumber: the text CASH, the text
                ' CREDIT, or anything else counted as a check. Unlike the posted totals, they have
                ' no PetType condition.
                strSQL = "Select Sum(P.AmountPaid) as CashTotal From Payments P Where ucase(P.CheckNumber) = 'CASH' ;"
            Case "RANGE"
                strSQL = "Select Sum(P.AmountPaid) as CashTotal From Payments P Where ucase(P.CheckNumber) = 'CASH' and P.BatchNumber >=" & BatchFrom & " and P.BatchNumber <=" & BatchTo & ";"
            Case "LAST"
                strSQL = "Select Sum(P.AmountPaid) as CashTotal From Payments P Where ucase(P.CheckNumber) = 'CASH' and P.BatchNumber =" & SafeBatchNum & ";"
        End Select
        RS = cnn.Execute(strSQL)
        CashTotal = CustumFunctions.NoNull(RS.Fields("CashTotal").Value, "N"c)
        RS.Close()
        ' Cash refunds are taken out of cash deposits. For example, 1200 in cash with 50 refunded
        ' in cash gives 1150. Check refunds are not netted against CheckTotal.
        CashTotal = CashTotal - Extra3
        Select Case ExportType
            Case "ALL"
                ' A row whose CheckNumber is Null fails both <> tests in SQL, so it is not counted
                ' in CheckTotal, and it does not match CASH or CREDIT either.
                strSQL = "Select Sum(P.AmountPaid) as CheckTotal From Payments P Where ucase(P.CheckNumber) <> 'CASH' and ucase(P.CheckNumber) <> 'CREDIT' ;"
            Case "RANGE"
                strSQL = "Select Sum(P.AmountPaid) as CheckTotal From Payments P Where ucase(P.CheckNumber) <> 'CASH' and ucase(P.CheckNumber) <> 'CREDIT' and P.BatchNumber >=" & BatchFrom & " and P.BatchNumber <=" & BatchTo & ";"
            Case "LAST"
                strSQL = "Select Sum(P.AmountPaid) as CheckTotal From Payments P Where ucase(P.CheckNumber) <> 'CASH' and ucase(P.CheckNumber) <> 'CREDIT' and P.BatchNumber =" & SafeBatchNum & ";"
        End Select
        RS = cnn.Execute(strSQL)
        CheckTotal = CustumFunctions.NoNull(RS.Fields("CheckTotal").Value, "N"c)
        RS.Close()
        Select Case ExportType
            Case "ALL"
                strSQL = "Select Sum(P.AmountPaid) as CreditTotal From Payments P Where ucase(P.CheckNumber) = 'CREDIT' ;"
            Case "RANGE"
                strSQL = "Select Sum(P.AmountPaid) as CreditTotal From Payments P Where ucase(P.CheckNumber) = 'CREDIT' and P.BatchNumber >=" & BatchFrom & " and P.BatchNumber <=" & BatchTo & ";"
            Case "LAST"
                strSQL = "Select Sum(P.AmountPaid) as CreditTotal From Payments P Where ucase(P.CheckNumber) = 'CREDIT' and P.BatchNumber =" & SafeBatchNum & ";"
        End Select
        RS = cnn.Execute(strSQL)
        CreditTotal = CustumFunctions.NoNull(RS.Fields("CreditTotal").Value, "N"c)
        RS.Close()
        Select Case ExportType
            Case "ALL"
                ' Lottery credit changes come from Parcels alone and ignore batches. Extra1 sums
                ' increases (claimed minus original) on parcels where the claimed value went up.
                ' This is computed only for "ALL".
                strSQL = "Select Sum(Par.LotteryCreditClaimed-Par.LotteryCreditClaimedOriginal) as LotteryCreditClaimed From Parcels Par Where Par.LotteryCreditClaimed > Par.LotteryCreditClaimedOriginal ;"
                RS = cnn.Execute(strSQL)
                Extra1 = CustumFunctions.NoNull(RS.Fields("LotteryCreditClaimed").Value, "N"c)
                RS.Close()
            Case "RANGE"
                ' For "RANGE", -1 is stored instead of a sum, and "LAST" keeps the 0 set at the
                ' start.
                Extra1 = -1
        End Select
        Select Case ExportType
            Case "ALL"
                ' Extra2 sums decreases, computed as original minus claimed, so the result is
                ' positive. Only parcels whose claimed value dropped are counted.
                strSQL = "Select Sum(Par.LotteryCreditClaimedOriginal-Par.LotteryCreditClaimed) as LotteryCreditClaimed From Parcels Par Where Par.LotteryCreditClaimed < Par.LotteryCreditClaimedOriginal ;"
                RS = cnn.Execute(strSQL)
                Extra2 = CustumFunctions.NoNull(RS.Fields("LotteryCreditClaimed").Value, "N"c)
                RS.Close()
            Case "RANGE"
                Extra2 = -1
        End Select
        ' The deposit is cash (already net of cash refunds), plus checks, plus credit. CreditTotal
        ' is also stored on its own in Extra5.
        TotalDeposit = CashTotal + CheckTotal + CreditTotal
        ' Deleting every row first means that, after Update, the table holds exactly the one row
        ' built below.
        strSQL = "Delete From ExportReport;"
        RS = cnn.Execute(strSQL)
        ' The condition 1=2 returns no rows but still gives the table's columns, so AddNew can
        ' append. In ADO, 2 and 3 are a dynamic cursor and optimistic locking, which allow the new
        ' row to be written back.
        RS2.Open("Select * From ExportReport Where 1=2;", cnn, 2, 3)
        RS2.AddNew()
        RS2.Fields("RealEstate").Value = RealEstate
        RS2.Fields("PersonalProperty").Value = PersonalProperty
        RS2.Fields("Other").Value = Other
        RS2.Fields("RESpecialAssessments").Value = SPTax1
        RS2.Fields("PPSpecialAssessments").Value = SPTax2
        ' PFCWoodland combines the PWM shares of both parcel types, while the special assessments
        ' keep separate real-estate and personal-property columns.
        RS2.Fields("PFCWoodland").Value = PWMTax1 + PWMTax2
        RS2.Fields("TotalPaymentsPosted").Value = TotalPosted
        RS2.Fields("CashTotal").Value = CashTotal
        RS2.Fields("CheckTotal").Value = CheckTotal
        RS2.Fields("TotalDeposit").Value = TotalDeposit
        RS2.Fields("Extra1").Value = Extra1 ' Lottery checked
        RS2.Fields("Extra2").Value = Extra2 ' Lottery unchecked
        RS2.Fields("Extra3").Value = Extra4 ' Check Refund Amount
        RS2.Fields("Extra4").Value = Extra3 ' Cash Refund Amount
        RS2.Fields("Extra5").Value = CreditTotal
        ' The From and To columns are filled only when gcExportType is "COUNTY". For "ALL" they
        ' get empty strings. For "LAST", the raw BatchNum text is stored, not its numeric form
        ' used in the queries.
        If gcExportType = "COUNTY" Then
            Select Case ExportType
                Case "ALL"
                    RS2.Fields("From").Value = ""
                    RS2.Fields("To").Value = ""
                Case "RANGE"
                    RS2.Fields("From").Value = BatchFrom
                    RS2.Fields("To").Value = BatchTo
                Case "LAST"
                    RS2.Fields("From").Value = BatchNum
                    RS2.Fields("To").Value = BatchNum
            End Select
        End If
        ' Update writes the new row, and closing RS2 afterwards releases the table before the
        ' report is created.
        RS2.Update()
        RS2.Close()
        strSQL = "Select * From ExportReport"
        RS = cnn.Execute(strSQL)
        ' The report layout depends on the global gcExportType: "3RDPARTY" and "COUNTY" each name
        ' their own .rpt file, which is passed to CreateReport.
        If gcExportType = "3RDPARTY" Then
            ExportRPT = CreateReport("\ExportTotalsFromBank.rpt")
        ElseIf gcExportType = "COUNTY" Then
            ExportRPT = CreateReport("\ExportTotals.rpt")
        End If
        ' PrintReport runs after the row has been committed. RS stays open on ExportReport until
        ' the report has printed and is closed only afterwards.
        Call PrintReport(ExportRPT)
        RS.Close()
    End Sub
End Module
