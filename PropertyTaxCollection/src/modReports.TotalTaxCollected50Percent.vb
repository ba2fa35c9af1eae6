Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports ADODB
Partial Module modReports
	
	'************************************************************************************************
	'****          Total Tax Collected 50% Report
	'************************************************************************************************
	
    Public Sub TotalTaxCollected50PercentReport()


        ' Builds one summary row for the chosen receipt-date range and prints the report. The real
        ' estate and personal property totals are split so that each parcel's woodland and
        ' special-assessment shares appear on their own lines.
        Dim RealEstateTotal As Double
        ' Starts as the net personal property payments for the range. After the second allocation
        ' loop it is reduced by the personal property woodland and special-assessment shares.
        Dim PersonalPropertyTotal As Double
        ' DogLicenses and CatLicenses are gross AmountPaid sums. Unlike the property totals, no
        ' refund or OtherAmount is taken off them.
        Dim DogLicenses As Double
        Dim CatLicenses As Double
        Dim KennelLicenses As Double
        ' Sum of OtherAmount over property payments. The property totals subtract OtherAmount, so
        ' this column is where that money is reported.
        Dim Other As Double
        ' Sum of cash refunds on property payments. It is used only to reduce CashTotal.
        Dim CashRefundAmount As Double
        ' Personal property special-assessment share, built by the second allocation loop. Its
        ' real estate counterpart is the local SpecialAssessments declared inside the If block.
        Dim PPSpecialAssessments As Double
        ' Personal property woodland share from the second loop. It is added to the real estate
        ' woodland share PWM when the row is written, so the report shows one woodland figure.
        Dim PFCWoodland As Double
        ' Running remainder of one parcel's payment while it is walked through the tiers. Both
        ' loops reuse it and overwrite it from each row, so its value between rows carries no
        ' meaning.
        Dim TaxPaid As Double
        ' Reused for every single-value query. Each cnn.Execute replaces the previous recordset,
        ' so each total must be read from it before the next query runs.
        Dim rs As Recordset
        Dim sql As String
        ' Ends up equal to the sum of the two net property totals before allocation, as computed
        ' near the end.
        Dim TotalPaymentsPosted As Double
        ' Cash payments, later made net of cash refunds.
        Dim CashTotal As Double
        ' Payments whose CheckNumber is neither CASH nor CREDIT.
        Dim CheckTotal As Double
        ' Payments marked CREDIT in CheckNumber. This value is stored in the Extra1 column.
        Dim CreditTotal As Double
        ' Sum of the three tender totals. It includes licence payments and OtherAmount and is net
        ' of cash refunds, so it can differ from TotalPaymentsPosted.
        Dim TotalDeposit As Double

        ' Double locals already start at 0 in VB, so these assignments only restate the starting
        ' values. Each total is then set by a query or accumulated in a loop.
        RealEstateTotal = 0
        PersonalPropertyTotal = 0
        DogLicenses = 0
        CatLicenses = 0
        KennelLicenses = 0
        Other = 0
        CashRefundAmount = 0
        PPSpecialAssessments = 0
        PFCWoodland = 0
        CashTotal = 0
        CheckTotal = 0
        CreditTotal = 0
        TotalPaymentsPosted = 0
        TotalDeposit = 0

        rs = New ADODB.Recordset
        Dim rs1 As ADODB.Recordset
        ' rs1 carries the per-parcel rows for the two allocation loops.
        rs1 = New ADODB.Recordset
        Dim rsData As ADODB.Recordset
        rsData = New ADODB.Recordset
        Dim rsReportData As ADODB.Recordset
        ' rsReportData is opened near the end only to append the single summary row.
        rsReportData = New ADODB.Recordset

        ' A fresh form is created on every run, so no state from an earlier dialog is carried in
        ' through the form object.
        Dim frmDateRange1 As New frmDateRange

        ' ShowDialog is modal. The code below runs only after the user closes the form, and it
        ' then reads the outcome from DialogResult.
        frmDateRange1.ShowDialog()
        ' Nothing below runs on Cancel, so the summary table keeps its previous row.
        If frmDateRange1.DialogResult = System.Windows.Forms.DialogResult.OK Then

            ' Any # delimiters are stripped because every query below wraps the dates in # itself.
            ' Both ends of the range are inclusive (>= and <=).
            Dim FromDate As String = Replace(DateRange.FromDate, "#", "")
            ' Both strings are spliced straight into the SQL text, so whatever DateRange holds
            ' must already be in a form the database accepts inside a # date literal.
            Dim ToDate As String = Replace(DateRange.ToDate, "#", "")

            'get the real estate total
            sql = "Select Sum(P.AmountPaid - P.RefundAmount - P.OtherAmount) as RealEstate From Payments P, Parcels Par Where P.ParcelNumber = Par.ParcelNumber and Par.PR = 'R' and P.PetType = 'N/A' and P.ReceiptDate >= #" & FromDate & "# and P.ReceiptDate <= #" & ToDate & "#;"
            ' This is net of refunds and of OtherAmount, which is reported separately as Other.
            ' PetType 'N/A' keeps licence payments out of the property totals. Sum returns Null
            ' when no payment matches, so the value goes through NoNull with "N" before CDbl.
            rs = cnn.Execute(sql)
            ' At this point the total still includes the woodland and special-assessment shares.
            ' They are taken out after the first allocation loop.
            RealEstateTotal = CDbl(CustumFunctions.NoNull(rs.Fields("RealEstate").Value, "N"))

            'get the personal property total
            sql = "Select Sum(P.AmountPaid - P.RefundAmount - P.OtherAmount) as PersonalProperty From Payments P, Parcels Par Where P.ParcelNumber = Par.ParcelNumber and Par.PR = 'P' and P.PetType = 'N/A' and P.ReceiptDate >= #" & FromDate & "# and P.ReceiptDate <= #" & ToDate & "#;"
            rs = cnn.Execute(sql)
            ' Same query with Par.PR = 'P'. A parcel whose PR is neither 'R' nor 'P' falls in
            ' neither property total.
            PersonalPropertyTotal = CDbl(CustumFunctions.NoNull(rs.Fields("PersonalProperty").Value, "N"))

            'get the DogLicenses total
            sql = "Select Sum(P.AmountPaid) as DogLicenses From Payments P Where ucase(P.PetType) = 'DOG' and P.ReceiptDate >= #" & FromDate & "# and P.ReceiptDate <= #" & ToDate & "#;"
            ' PetType is upper-cased before comparing, so 'dog' and 'Dog' both count.
            rs = cnn.Execute(sql)
            ' Licence payments are matched only by PetType, with no join to Parcels.
            DogLicenses = CDbl(CustumFunctions.NoNull(rs.Fields("DogLicenses").Value, "N"))

            'get the CatLicenses total
            sql = "Select Sum(P.AmountPaid) as CatLicenses From Payments P Where ucase(P.PetType) = 'CAT' and P.ReceiptDate >= #" & FromDate & "# and P.ReceiptDate <= #" & ToDate & "#;"
            rs = cnn.Execute(sql)
            ' Same pattern as the dog total, with 'CAT'.
            CatLicenses = CDbl(CustumFunctions.NoNull(rs.Fields("CatLicenses").Value, "N"))

            'get the Other total
            sql = "Select Sum(P.OtherAmount) as Other From Payments P Where ucase(P.PetType) = 'N/A' and P.ReceiptDate >= #" & FromDate & "# and P.ReceiptDate <= #" & ToDate & "#;"
            ' This covers every 'N/A' payment, real estate and personal property alike, with no
            ' join to Parcels.
            rs = cnn.Execute(sql)
            ' Because OtherAmount is subtracted from both property totals, this column is the only
            ' place it appears, so it is counted once.
            Other = CDbl(CustumFunctions.NoNull(rs.Fields("Other").Value, "N"))

            'get the CashRefundAmount
            sql = "Select Sum(P.RefundAmount) as CashRefundAmount From Payments P Where ucase(P.PetType) = 'N/A' and P.ReceiptDate >= #" & FromDate & "# and P.ReceiptDate <= #" & ToDate & "# and P.RefundType = 'CASH';"

            ' Only refunds of type CASH are counted. They are later subtracted from the cash total
            ' alone.
            rs = cnn.Execute(sql)
            ' The refund filter compares RefundType with 'CASH' as written, without the ucase
            ' applied to PetType in the same statement.
            CashRefundAmount = CDbl(CustumFunctions.NoNull(rs.Fields("CashRefundAmount").Value, "N"))

            ' PWM collects the real estate woodland share. It is declared here because only the
            ' allocation code and the final write use it.
            Dim PWM As Double
            ' Real estate special-assessment share, written to the RESpecialAssessments column.
            Dim SpecialAssessments As Double
            PWM = 0
            ' PFCWoodland, PPSpecialAssessments and TaxPaid were already zeroed above. Resetting
            ' them here keeps the allocation's starting state together.
            PFCWoodland = 0
            SpecialAssessments = 0
            PPSpecialAssessments = 0
            TaxPaid = 0

            'Special Assessments and Personal Woodland
            sql = "Select Sum(P.AmountPaid - P.RefundAmount - P.OtherAmount) as TaxPaid, PWMTax1, PWMTax2, SpecialAssessmentTax1, SpecialAssessmentTax2, SpecialAssessmentTax3, SpecialAssessmentTax4, SpecialAssessmentTax5, SpecialAssessmentTax6, SpecialAssessmentTax7, SpecialAssessmentTax8, SpecialAssessmentTax9, SpecialAssessmentTax10,SpecialAssessmentCode1,SpecialAssessmentCode2,SpecialAssessmentCode3,SpecialAssessmentCode4,SpecialAssessmentCode5,SpecialAssessmentCode6,SpecialAssessmentCode7,SpecialAssessmentCode8,SpecialAssessmentCode9,SpecialAssessmentCode10 From Payments P, Parcels Par Where P.ParcelNumber = Par.ParcelNumber and Par.PR = 'R' and P.PetType = 'N/A' and P.ReceiptDate >= #" & FromDate & "# and P.ReceiptDate <= #" & ToDate & "# "
            ' Every non-aggregated column in the select list also appears in Group By, as an
            ' aggregate query requires. The first part of the statement ends with a space after
            ' the closing #, which keeps the appended Group By from running into the date literal.
            sql = sql & "Group By Par.ParcelNumber, Par.PWMTax1, Par.PWMTax2, SpecialAssessmentTax1, SpecialAssessmentTax2, SpecialAssessmentTax3, SpecialAssessmentTax4, SpecialAssessmentTax5, SpecialAssessmentTax6, SpecialAssessmentTax7, SpecialAssessmentTax8, SpecialAssessmentTax9, SpecialAssessmentTax10,SpecialAssessmentCode1,SpecialAssessmentCode2,SpecialAssessmentCode3,SpecialAssessmentCode4,SpecialAssessmentCode5,SpecialAssessmentCode6,SpecialAssessmentCode7,SpecialAssessmentCode8,SpecialAssessmentCode9,SpecialAssessmentCode10;"

            ' Grouping by parcel pools all of a parcel's payments in the range before they are
            ' allocated. The tax and code columns must not vary within a parcel; if they did, the
            ' parcel would split into several rows and be allocated more than once.
            rs1 = cnn.Execute(sql)

            ' Each row is one real estate parcel with at least one matching payment in the range,
            ' because the join and the date filter are applied before grouping.
            Do While Not rs1.EOF

                ' The parcel's net payment is applied in a fixed order: PWMTax1, PWMTax2, then
                ' special assessments 1 to 10. Each tier takes what it owes or whatever is left,
                ' and allocation stops at the first tier that is not fully covered. Example: paid
                ' 100, PWMTax1 30, PWMTax2 20, SpecialAssessmentTax1 80 at full rate gives PWM 50
                ' and SpecialAssessments 50. These fields are read directly, without NoNull.
                TaxPaid = rs1.Fields("TaxPaid").Value
                ' The first tier is taken off before any test. TaxPaid now holds what remains
                ' after PWMTax1, or a shortfall if it is zero or negative.
                TaxPaid = TaxPaid - rs1.Fields("PWMTax1").Value
                ' When the payment does not cover a tier, TaxPaid + tier is the amount that was
                ' left before that tier. If the net payment is zero or negative, the whole amount
                ' lands in the first tier. Example: paid -10, PWMTax1 30 gives -40 here, so PWM
                ' receives -10.
                If TaxPaid <= 0 Then
                    ' Partial coverage. Example: paid 25 with PWMTax1 30 gives -5 here, so PWM
                    ' receives 25 and nothing further is allocated for this parcel.
                    PWM = PWM + TaxPaid + rs1.Fields("PWMTax1").Value
                Else
                    ' PWMTax1 is fully covered. The whole tier is counted, and the remainder moves
                    ' on to PWMTax2.
                    PWM = PWM + rs1.Fields("PWMTax1").Value
                    ' The remainder after PWMTax1, not the original payment, is compared with
                    ' PWMTax2.
                    TaxPaid = TaxPaid - rs1.Fields("PWMTax2").Value
                    If TaxPaid <= 0 Then
                        ' Same rule as the first tier. Example: 45 left after PWMTax1 with PWMTax2
                        ' 60 gives -15, so PWM receives 45.
                        PWM = PWM + TaxPaid + rs1.Fields("PWMTax2").Value
                    Else
                        ' Both woodland tiers are now paid in full, and only the remainder reaches
                        ' the special assessments.
                        PWM = PWM + rs1.Fields("PWMTax2").Value
                        ' When SpecialCodes1to10 is true for the code, only half the assessment is
                        ' treated as owed in this tier. Example: a tax of 80 counts as 40, so a
                        ' payment of 100 leaves 60 for the next tier.
                        TaxPaid = TaxPaid - (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode1").Value), rs1.Fields("SpecialAssessmentTax1").Value / 2, rs1.Fields("SpecialAssessmentTax1").Value))
                        ' The test is <= 0, so a payment that exactly covers a tier also ends the
                        ' chain. That tier is still credited in full, because TaxPaid is 0.
                        If TaxPaid <= 0 Then
                            ' Partial special assessment at half rate. Example: 30 left and a
                            ' flagged tax of 80 that counts as 40 give TaxPaid -10, so
                            ' SpecialAssessments receives 30.
                            SpecialAssessments = SpecialAssessments + TaxPaid + (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode1").Value), rs1.Fields("SpecialAssessmentTax1").Value / 2, rs1.Fields("SpecialAssessmentTax1").Value))
                        Else
                            ' The halved-or-full value for a tier is written out in up to three
                            ' places: the subtraction, the partial credit and the full credit. A
                            ' change to the rule must be made in every copy in both loops, or the
                            ' credited amounts will not match what was subtracted.
                            SpecialAssessments = SpecialAssessments + (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode1").Value), rs1.Fields("SpecialAssessmentTax1").Value / 2, rs1.Fields("SpecialAssessmentTax1").Value))
                            ' IIf evaluates both the halved and the full value before choosing
                            ' one, and SpecialCodes1to10 is called again each time the expression
                            ' appears.
                            TaxPaid = TaxPaid - (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode2").Value), rs1.Fields("SpecialAssessmentTax2").Value / 2, rs1.Fields("SpecialAssessmentTax2").Value))
                            ' Each deeper If runs only when every earlier tier was fully covered,
                            ' so the nesting depth reached follows how far the payment went.
                            If TaxPaid <= 0 Then
                                SpecialAssessments = SpecialAssessments + TaxPaid + (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode2").Value), rs1.Fields("SpecialAssessmentTax2").Value / 2, rs1.Fields("SpecialAssessmentTax2").Value))
                            Else
                                ' Example: 100 left after woodland, with tiers 1 and 2 both 60 and
                                ' flagged, so each counts as 30. SpecialAssessments gets 60 and 40
                                ' goes on to tier 3.
                                SpecialAssessments = SpecialAssessments + (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode2").Value), rs1.Fields("SpecialAssessmentTax2").Value / 2, rs1.Fields("SpecialAssessmentTax2").Value))
                                ' Tiers 3 to 10 repeat the same subtract, test and credit steps
                                ' with the next code and tax columns.
                                TaxPaid = TaxPaid - (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode3").Value), rs1.Fields("SpecialAssessmentTax3").Value / 2, rs1.Fields("SpecialAssessmentTax3").Value))
                                If TaxPaid <= 0 Then
                                    SpecialAssessments = SpecialAssessments + TaxPaid + (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode3").Value), rs1.Fields("SpecialAssessmentTax3").Value / 2, rs1.Fields("SpecialAssessmentTax3").Value))
                                Else
                                    SpecialAssessments = SpecialAssessments + (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode3").Value), rs1.Fields("SpecialAssessmentTax3").Value / 2, rs1.Fields("SpecialAssessmentTax3").Value))
                                    TaxPaid = TaxPaid - (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode4").Value), rs1.Fields("SpecialAssessmentTax4").Value / 2, rs1.Fields("SpecialAssessmentTax4").Value))
                                    If TaxPaid <= 0 Then
                                        SpecialAssessments = SpecialAssessments + TaxPaid + (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode4").Value), rs1.Fields("SpecialAssessmentTax4").Value / 2, rs1.Fields("SpecialAssessmentTax4").Value))
                                    Else
                                        SpecialAssessments = SpecialAssessments + (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode4").Value), rs1.Fields("SpecialAssessmentTax4").Value / 2, rs1.Fields("SpecialAssessmentTax4").Value))
                                        TaxPaid = TaxPaid - (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode5").Value), rs1.Fields("SpecialAssessmentTax5").Value / 2, rs1.Fields("SpecialAssessmentTax5").Value))
                                        If TaxPaid <= 0 Then
                                            SpecialAssessments = SpecialAssessments + TaxPaid + (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode5").Value), rs1.Fields("SpecialAssessmentTax5").Value / 2, rs1.Fields("SpecialAssessmentTax5").Value))
                                        Else
                                            SpecialAssessments = SpecialAssessments + (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode5").Value), rs1.Fields("SpecialAssessmentTax5").Value / 2, rs1.Fields("SpecialAssessmentTax5").Value))
                                            ' A flagged tier with an odd amount is halved in
                                            ' floating point. For example, 75 counts as 37.5, so
                                            ' the totals can carry halves.
                                            TaxPaid = TaxPaid - (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode6").Value), rs1.Fields("SpecialAssessmentTax6").Value / 2, rs1.Fields("SpecialAssessmentTax6").Value))
                                            If TaxPaid <= 0 Then
                                                SpecialAssessments = SpecialAssessments + TaxPaid + (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode6").Value), rs1.Fields("SpecialAssessmentTax6").Value / 2, rs1.Fields("SpecialAssessmentTax6").Value))
                                            Else
                                                SpecialAssessments = SpecialAssessments + (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode6").Value), rs1.Fields("SpecialAssessmentTax6").Value / 2, rs1.Fields("SpecialAssessmentTax6").Value))
                                                TaxPaid = TaxPaid - (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode7").Value), rs1.Fields("SpecialAssessmentTax7").Value / 2, rs1.Fields("SpecialAssessmentTax7").Value))
                                                If TaxPaid <= 0 Then
                                                    SpecialAssessments = SpecialAssessments + TaxPaid + (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode7").Value), rs1.Fields("SpecialAssessmentTax7").Value / 2, rs1.Fields("SpecialAssessmentTax7").Value))
                                                Else
                                                    SpecialAssessments = SpecialAssessments + (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode7").Value), rs1.Fields("SpecialAssessmentTax7").Value / 2, rs1.Fields("SpecialAssessmentTax7").Value))
                                                    ' A tier whose tax is 0 subtracts nothing, so a
                                                    ' positive remainder passes on to the next tier
                                                    ' unchanged.
                                                    TaxPaid = TaxPaid - (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode8").Value), rs1.Fields("SpecialAssessmentTax8").Value / 2, rs1.Fields("SpecialAssessmentTax8").Value))
                                                    If TaxPaid <= 0 Then
                                                        SpecialAssessments = SpecialAssessments + TaxPaid + (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode8").Value), rs1.Fields("SpecialAssessmentTax8").Value / 2, rs1.Fields("SpecialAssessmentTax8").Value))
                                                    Else
                                                        SpecialAssessments = SpecialAssessments + (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode8").Value), rs1.Fields("SpecialAssessmentTax8").Value / 2, rs1.Fields("SpecialAssessmentTax8").Value))
                                                        TaxPaid = TaxPaid - (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode9").Value), rs1.Fields("SpecialAssessmentTax9").Value / 2, rs1.Fields("SpecialAssessmentTax9").Value))
                                                        If TaxPaid <= 0 Then
                                                            SpecialAssessments = SpecialAssessments + TaxPaid + (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode9").Value), rs1.Fields("SpecialAssessmentTax9").Value / 2, rs1.Fields("SpecialAssessmentTax9").Value))
                                                        Else
                                                            SpecialAssessments = SpecialAssessments + (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode9").Value), rs1.Fields("SpecialAssessmentTax9").Value / 2, rs1.Fields("SpecialAssessmentTax9").Value))
                                                            ' Tier 10 is the last one tested.
                                                            TaxPaid = TaxPaid - (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode10").Value), rs1.Fields("SpecialAssessmentTax10").Value / 2, rs1.Fields("SpecialAssessmentTax10").Value))
                                                            If TaxPaid <= 0 Then
                                                                SpecialAssessments = SpecialAssessments + TaxPaid + (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode10").Value), rs1.Fields("SpecialAssessmentTax10").Value / 2, rs1.Fields("SpecialAssessmentTax10").Value))
                                                            Else
                                                                ' Anything left after SpecialAssessmentTax10 is not
                                                                ' allocated, so it stays in the real estate total.
                                                                SpecialAssessments = SpecialAssessments + (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode10").Value), rs1.Fields("SpecialAssessmentTax10").Value / 2, rs1.Fields("SpecialAssessmentTax10").Value))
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

                ' Advancing is what lets the loop reach EOF. Without it the same parcel would be
                ' read forever.
                rs1.MoveNext()

            Loop
            'Special Assessments and Personal Woodland
            sql = "Select Sum(P.AmountPaid - P.RefundAmount - P.OtherAmount) as TaxPaid, PWMTax1, PWMTax2, SpecialAssessmentTax1, SpecialAssessmentTax2, SpecialAssessmentTax3, SpecialAssessmentTax4, SpecialAssessmentTax5, SpecialAssessmentTax6, SpecialAssessmentTax7, SpecialAssessmentTax8, SpecialAssessmentTax9, SpecialAssessmentTax10,SpecialAssessmentCode1,SpecialAssessmentCode2,SpecialAssessmentCode3,SpecialAssessmentCode4,SpecialAssessmentCode5,SpecialAssessmentCode6,SpecialAssessmentCode7,SpecialAssessmentCode8,SpecialAssessmentCode9,SpecialAssessmentCode10 From Payments P, Parcels Par Where P.ParcelNumber = Par.ParcelNumber and Par.PR = 'P' and P.PetType = 'N/A' and P.ReceiptDate >= #" & FromDate & "# and P.ReceiptDate <= #" & ToDate & "# "
            ' Identical to the real estate statement except for Par.PR = 'P'. The two must keep
            ' the same column names, because the loops read them by name.
            sql = sql & "Group By Par.ParcelNumber, Par.PWMTax1, Par.PWMTax2, SpecialAssessmentTax1, SpecialAssessmentTax2, SpecialAssessmentTax3, SpecialAssessmentTax4, SpecialAssessmentTax5, SpecialAssessmentTax6, SpecialAssessmentTax7, SpecialAssessmentTax8, SpecialAssessmentTax9, SpecialAssessmentTax10,SpecialAssessmentCode1,SpecialAssessmentCode2,SpecialAssessmentCode3,SpecialAssessmentCode4,SpecialAssessmentCode5,SpecialAssessmentCode6,SpecialAssessmentCode7,SpecialAssessmentCode8,SpecialAssessmentCode9,SpecialAssessmentCode10;"

            ' rs1 now points at the personal property rows. The real estate rows are finished
            ' with.
            rs1 = cnn.Execute(sql)

            ' This is the same allocation for personal-property parcels. It feeds PFCWoodland and
            ' PPSpecialAssessments instead of PWM and SpecialAssessments. TaxPaid is reloaded from
            ' each row, so nothing carries over between parcels.
            Do While Not rs1.EOF

                ' Example: paid 70, PWMTax1 20, PWMTax2 0 and an unflagged SpecialAssessmentTax1
                ' of 100 give PFCWoodland 20 and PPSpecialAssessments 50.
                TaxPaid = rs1.Fields("TaxPaid").Value
                TaxPaid = TaxPaid - rs1.Fields("PWMTax1").Value
                ' A zero or negative remainder after PWMTax1 ends allocation for this parcel, as
                ' in the real estate loop.
                If TaxPaid <= 0 Then
                    PFCWoodland = PFCWoodland + TaxPaid + rs1.Fields("PWMTax1").Value
                Else
                    ' PWMTax1 is fully covered, and the remainder moves on to PWMTax2.
                    PFCWoodland = PFCWoodland + rs1.Fields("PWMTax1").Value
                    TaxPaid = TaxPaid - rs1.Fields("PWMTax2").Value
                    If TaxPaid <= 0 Then
                        PFCWoodland = PFCWoodland + TaxPaid + rs1.Fields("PWMTax2").Value
                    Else
                        PFCWoodland = PFCWoodland + rs1.Fields("PWMTax2").Value
                        ' Personal property tiers use the same SpecialCodes1to10 halving rule as
                        ' the real estate tiers.
                        TaxPaid = TaxPaid - (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode1").Value), rs1.Fields("SpecialAssessmentTax1").Value / 2, rs1.Fields("SpecialAssessmentTax1").Value))
                        If TaxPaid <= 0 Then
                            PPSpecialAssessments = PPSpecialAssessments + TaxPaid + (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode1").Value), rs1.Fields("SpecialAssessmentTax1").Value / 2, rs1.Fields("SpecialAssessmentTax1").Value))
                        Else
                            PPSpecialAssessments = PPSpecialAssessments + (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode1").Value), rs1.Fields("SpecialAssessmentTax1").Value / 2, rs1.Fields("SpecialAssessmentTax1").Value))
                            TaxPaid = TaxPaid - (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode2").Value), rs1.Fields("SpecialAssessmentTax2").Value / 2, rs1.Fields("SpecialAssessmentTax2").Value))
                            If TaxPaid <= 0 Then
                                PPSpecialAssessments = PPSpecialAssessments + TaxPaid + (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode2").Value), rs1.Fields("SpecialAssessmentTax2").Value / 2, rs1.Fields("SpecialAssessmentTax2").Value))
                            Else
                                PPSpecialAssessments = PPSpecialAssessments + (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode2").Value), rs1.Fields("SpecialAssessmentTax2").Value / 2, rs1.Fields("SpecialAssessmentTax2").Value))
                                TaxPaid = TaxPaid - (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode3").Value), rs1.Fields("SpecialAssessmentTax3").Value / 2, rs1.Fields("SpecialAssessmentTax3").Value))
                                If TaxPaid <= 0 Then
                                    PPSpecialAssessments = PPSpecialAssessments + TaxPaid + (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode3").Value), rs1.Fields("SpecialAssessmentTax3").Value / 2, rs1.Fields("SpecialAssessmentTax3").Value))
                                Else
                                    PPSpecialAssessments = PPSpecialAssessments + (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode3").Value), rs1.Fields("SpecialAssessmentTax3").Value / 2, rs1.Fields("SpecialAssessmentTax3").Value))
                                    TaxPaid = TaxPaid - (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode4").Value), rs1.Fields("SpecialAssessmentTax4").Value / 2, rs1.Fields("SpecialAssessmentTax4").Value))
                                    If TaxPaid <= 0 Then
                                        PPSpecialAssessments = PPSpecialAssessments + TaxPaid + (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode4").Value), rs1.Fields("SpecialAssessmentTax4").Value / 2, rs1.Fields("SpecialAssessmentTax4").Value))
                                    Else
                                        PPSpecialAssessments = PPSpecialAssessments + (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode4").Value), rs1.Fields("SpecialAssessmentTax4").Value / 2, rs1.Fields("SpecialAssessmentTax4").Value))
                                        TaxPaid = TaxPaid - (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode5").Value), rs1.Fields("SpecialAssessmentTax5").Value / 2, rs1.Fields("SpecialAssessmentTax5").Value))
                                        If TaxPaid <= 0 Then
                                            PPSpecialAssessments = PPSpecialAssessments + TaxPaid + (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode5").Value), rs1.Fields("SpecialAssessmentTax5").Value / 2, rs1.Fields("SpecialAssessmentTax5").Value))
                                        Else
                                            PPSpecialAssessments = PPSpecialAssessments + (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode5").Value), rs1.Fields("SpecialAssessmentTax5").Value / 2, rs1.Fields("SpecialAssessmentTax5").Value))
                                            TaxPaid = TaxPaid - (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode6").Value), rs1.Fields("SpecialAssessmentTax6").Value / 2, rs1.Fields("SpecialAssessmentTax6").Value))
                                            If TaxPaid <= 0 Then
                                                PPSpecialAssessments = PPSpecialAssessments + TaxPaid + (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode6").Value), rs1.Fields("SpecialAssessmentTax6").Value / 2, rs1.Fields("SpecialAssessmentTax6").Value))
                                            Else
                                                PPSpecialAssessments = PPSpecialAssessments + (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode6").Value), rs1.Fields("SpecialAssessmentTax6").Value / 2, rs1.Fields("SpecialAssessmentTax6").Value))
                                                TaxPaid = TaxPaid - (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode7").Value), rs1.Fields("SpecialAssessmentTax7").Value / 2, rs1.Fields("SpecialAssessmentTax7").Value))
                                                If TaxPaid <= 0 Then
                                                    PPSpecialAssessments = PPSpecialAssessments + TaxPaid + (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode7").Value), rs1.Fields("SpecialAssessmentTax7").Value / 2, rs1.Fields("SpecialAssessmentTax7").Value))
                                                Else
                                                    PPSpecialAssessments = PPSpecialAssessments + (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode7").Value), rs1.Fields("SpecialAssessmentTax7").Value / 2, rs1.Fields("SpecialAssessmentTax7").Value))
                                                    TaxPaid = TaxPaid - (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode8").Value), rs1.Fields("SpecialAssessmentTax8").Value / 2, rs1.Fields("SpecialAssessmentTax8").Value))
                                                    If TaxPaid <= 0 Then
                                                        PPSpecialAssessments = PPSpecialAssessments + TaxPaid + (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode8").Value), rs1.Fields("SpecialAssessmentTax8").Value / 2, rs1.Fields("SpecialAssessmentTax8").Value))
                                                    Else
                                                        PPSpecialAssessments = PPSpecialAssessments + (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode8").Value), rs1.Fields("SpecialAssessmentTax8").Value / 2, rs1.Fields("SpecialAssessmentTax8").Value))
                                                        TaxPaid = TaxPaid - (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode9").Value), rs1.Fields("SpecialAssessmentTax9").Value / 2, rs1.Fields("SpecialAssessmentTax9").Value))
                                                        If TaxPaid <= 0 Then
                                                            PPSpecialAssessments = PPSpecialAssessments + TaxPaid + (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode9").Value), rs1.Fields("SpecialAssessmentTax9").Value / 2, rs1.Fields("SpecialAssessmentTax9").Value))
                                                        Else
                                                            PPSpecialAssessments = PPSpecialAssessments + (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode9").Value), rs1.Fields("SpecialAssessmentTax9").Value / 2, rs1.Fields("SpecialAssessmentTax9").Value))
                                                            TaxPaid = TaxPaid - (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode10").Value), rs1.Fields("SpecialAssessmentTax10").Value / 2, rs1.Fields("SpecialAssessmentTax10").Value))
                                                            If TaxPaid <= 0 Then
                                                                PPSpecialAssessments = PPSpecialAssessments + TaxPaid + (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode10").Value), rs1.Fields("SpecialAssessmentTax10").Value / 2, rs1.Fields("SpecialAssessmentTax10").Value))
                                                            Else
                                                                PPSpecialAssessments = PPSpecialAssessments + (IIf(SpecialCodes1to10(rs1.Fields("SpecialAssessmentCode10").Value), rs1.Fields("SpecialAssessmentTax10").Value / 2, rs1.Fields("SpecialAssessmentTax10").Value))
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

                ' Advances to the next personal property parcel.
                rs1.MoveNext()

            Loop
            ' The allocated shares are removed so that each amount is reported on only one line.
            RealEstateTotal = RealEstateTotal - SpecialAssessments - PWM
            ' Example: net personal property 300 with PFCWoodland 25 and PPSpecialAssessments 15
            ' leaves 260 on the personal property line.
            PersonalPropertyTotal = PersonalPropertyTotal - PPSpecialAssessments - PFCWoodland
            ' This adds back exactly what the two lines above removed, so the result equals the
            ' net real estate plus personal property totals from the first two queries. Example:
            ' 1000 and 300, less allocations of 150 and 40, still post 1300. Licences and Other
            ' are not part of it.
            TotalPaymentsPosted = RealEstateTotal + PersonalPropertyTotal + SpecialAssessments + PPSpecialAssessments + PWM + PFCWoodland

            'Cash
            sql = "Select Sum(P.AmountPaid) as CashTotal From Payments P Where ucase(P.CheckNumber) = 'CASH' and P.ReceiptDate >= #" & FromDate & "# and P.ReceiptDate <= #" & ToDate & "#;"
            ' CheckNumber doubles as the tender field: the literal CASH or CREDIT marks those
            ' tenders. No PetType filter is applied, so licence payments are included.
            rs = cnn.Execute(sql)
            ' CashRefundAmount was summed earlier from property payments only, and it is
            ' subtracted after the gross cash sum.
            CashTotal = CDbl(CustumFunctions.NoNull(rs.Fields("CashTotal").Value, "N"))
            ' Cash refunds come out of cash only.
            CashTotal = CashTotal - CashRefundAmount

            'Check
            sql = "Select Sum(P.AmountPaid) as CheckTotal From Payments P Where ucase(P.CheckNumber) <> 'CASH' and ucase(P.CheckNumber) <> 'CREDIT' and P.ReceiptDate >= #" & FromDate & "# and P.ReceiptDate <= #" & ToDate & "#;"
            ' Any payment whose CheckNumber is neither CASH nor CREDIT counts as a check. A Null
            ' CheckNumber matches none of the three queries, so that payment is in no deposit
            ' total. These tender totals use AmountPaid for every payment type, licences included.
            rs = cnn.Execute(sql)
            ' Check total, compared in upper case so that any letter case of CASH or CREDIT is
            ' excluded.
            CheckTotal = CDbl(CustumFunctions.NoNull(rs.Fields("CheckTotal").Value, "N"))

            'Credit Card
            sql = "Select Sum(P.AmountPaid) as CreditTotal From Payments P Where ucase(P.CheckNumber) = 'CREDIT' and P.ReceiptDate >= #" & FromDate & "# and P.ReceiptDate <= #" & ToDate & "#;"
            ' Same pattern, matching CREDIT in any letter case.
            rs = cnn.Execute(sql)
            CreditTotal = CDbl(CustumFunctions.NoNull(rs.Fields("CreditTotal").Value, "N"))


            ' Check and credit-card amounts are gross; only cash has been reduced by refunds.
            TotalDeposit = CashTotal + CheckTotal + CreditTotal

            ' Only one summary row is kept; earlier rows are removed before this run's row is
            ' added.
            sql = "Delete From TotalTaxCollectedReport;"
            ' cnn.Execute returns a recordset object even for this statement, and assigning it to
            ' rs only replaces the earlier one. The delete runs before AddNew, so the table is
            ' empty when this run's row is appended.
            rs = cnn.Execute(sql)

            ' Where 1=2 opens an empty, updatable recordset that is used only for AddNew.
            rsReportData.Open("Select * From TotalTaxCollectedReport Where 1=2;", cnn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            ' AddNew starts a pending row. The field values below stay in the recordset until
            ' Update writes them.
            rsReportData.AddNew()
            ' RealEstate and PersonalProperty hold the totals after allocation, so they exclude
            ' the woodland and special-assessment shares that have their own columns.
            rsReportData.Fields("RealEstate").Value = RealEstateTotal
            rsReportData.Fields("PersonalProperty").Value = PersonalPropertyTotal
            rsReportData.Fields("DogLicenses").Value = DogLicenses
            rsReportData.Fields("CatLicenses").Value = CatLicenses
            rsReportData.Fields("KennelLicenses").Value = KennelLicenses
            rsReportData.Fields("Other").Value = Other
            ' RESpecialAssessments holds SpecialAssessments, the real estate special-assessment
            ' share.
            rsReportData.Fields("RESpecialAssessments").Value = SpecialAssessments
            rsReportData.Fields("PPSpecialAssessments").Value = PPSpecialAssessments
            ' Woodland from real estate and from personal property share one column.
            rsReportData.Fields("PFCWoodland").Value = PWM + PFCWoodland
            ' Equals RealEstate + PersonalProperty + RESpecialAssessments + PPSpecialAssessments +
            ' PFCWoodland in this row, since those are exactly its parts.
            rsReportData.Fields("TotalPaymentsPosted").Value = TotalPaymentsPosted
            ' CashTotal is already net of cash refunds.
            rsReportData.Fields("CashTotal").Value = CashTotal
            rsReportData.Fields("CheckTotal").Value = CheckTotal
            ' Extra1 carries the credit-card total.
            rsReportData.Fields("Extra1").Value = CreditTotal
            ' Equals CashTotal + CheckTotal + Extra1 in this row.
            rsReportData.Fields("TotalDeposit").Value = TotalDeposit
            ' The dates are stored as DateRange supplies them, not the stripped strings used in
            ' the queries.
            rsReportData.Fields("From").Value = DateRange.FromDate
            rsReportData.Fields("To").Value = DateRange.ToDate
            ' Update writes the pending row to TotalTaxCollectedReport. This happens before Close
            ' and before the report is created.
            rsReportData.Update()
            ' Closing releases the updatable recordset once the row is written.
            rsReportData.Close()
            ' Reads the summary row back on the shared connection. The recordset is closed
            ' straight after.
            sql = "Select * From TotalTaxCollectedReport"
            rs = cnn.Execute(sql) 'this recordset is used for reporting
            rs.Close()
            rs = Nothing
            ' rs1 is closed here, after both loops have finished with it.
            rs1.Close()
            rs1 = Nothing
            Dim rptTotalTaxCollected As ReportDocument
            ' CreateReport loads the .rpt file named here and PrintReport prints it. Both run only
            ' after the summary row has been written.
            rptTotalTaxCollected = CreateReport("\TotalTaxCollected50PercentReport.rpt")
            PrintReport(rptTotalTaxCollected)
        End If
    End Sub
	
End Module
