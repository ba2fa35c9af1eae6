' Prints a one-page property tax payment receipt for the parcel named by fgParcelNumber, drawn by
' a PrintPage handler at fixed page coordinates. It reads the municipality row, the parcel row and
' that parcel's payments through the shared connection cnn, and derives special-assessment and
' MFL/FCL subtotals from the parcel row. It then draws a header, the taxpayer address, a tax
' summary, the legal description, assessment figures, a payment table and a closing message. The
' voided-payment wording comes from glVoidedPayment and gcVoidedPaymentText, and the closing text
' comes from ServerSettings.
Option Explicit On

Imports System
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Math
Partial Module modReceipts

    ''' <summary>
    ''' PrintPage handler that draws the whole receipt in one call. It expects fgParcelNumber to
    ''' match an existing parcel, because every parcel field is read from the first row of
    ''' rsReceipts without checking EOF.
    ''' </summary>
    Private Sub ReceiptJ(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)

        Dim rsMunicipality As New ADODB.Recordset
        Dim rsReceipts As New ADODB.Recordset
        Dim rsPayments As New ADODB.Recordset
        Dim printfont As Font
        Dim iLeft As Integer
        Dim sSql As String
        Dim iCounter As Integer
        Dim pen As New Pen(Brushes.Black, 1)
        Dim fmt As New StringFormat
        Dim iNext As Integer
        Dim dSpecAssmnt As Double
        Dim dMFLFCL As Double
        Dim dTotTax As Double

        _controlfp(-5, 8388639)
        printfont = New Font("Times New Roman", 10, FontStyle.Regular)
        ' fmt right-aligns text, so any DrawString call that passes fmt treats its x value as the
        ' right edge of the text. This keeps the currency columns lined up on their last digit.
        fmt.Alignment = StringAlignment.Far
        Dim fmtleft As New StringFormat
        fmtleft.LineAlignment = StringAlignment.Near

        iLeft = 25

        sSql = "Select * From MunicipalityInfo;"
        rsMunicipality = cnn.Execute(sSql)
        ' Single quotes in the parcel number are doubled so the value stays inside the quoted SQL
        ' literal. The same escaping is used for the payments query.
        sSql = "Select * From Parcels Where ParcelNumber = '" & Replace(fgParcelNumber, "'", "''") & "';"
        rsReceipts = cnn.Execute(sSql)
        ' Only payments whose PetType is 'N/A' are listed, and they come back in whatever order
        ' the query returns them.
        sSql = "Select * From Payments Where ParcelNumber = '" & Replace(fgParcelNumber, "'", "''") & "' and PetType = 'N/A';"
        rsPayments = cnn.Execute(sSql)
        ' Adds the ten special-assessment columns into one figure. That figure feeds both the
        ' total tax and the "Special Assessments" line.
        dSpecAssmnt = rsReceipts.Fields("SpecialAssessmentTax1").Value + rsReceipts.Fields("SpecialAssessmentTax2").Value + rsReceipts.Fields("SpecialAssessmentTax3").Value + rsReceipts.Fields("SpecialAssessmentTax4").Value + rsReceipts.Fields("SpecialAssessmentTax5").Value + rsReceipts.Fields("SpecialAssessmentTax6").Value + rsReceipts.Fields("SpecialAssessmentTax7").Value + rsReceipts.Fields("SpecialAssessmentTax8").Value + rsReceipts.Fields("SpecialAssessmentTax9").Value + rsReceipts.Fields("SpecialAssessmentTax10").Value
        dMFLFCL = rsReceipts.Fields("PWMTax1").Value + rsReceipts.Fields("PWMTax2").Value
        ' Total tax is the base tax plus both subtotals. For example, TaxAmount 1,000 plus
        ' specials 150 plus MFL/FCL 50 gives 1,200.
        dTotTax = rsReceipts.Fields("TaxAmount").Value + dSpecAssmnt + dMFLFCL
        ' The title depends on PR. "P" prints a personal property title and "R" prints a real
        ' estate title. Any other value prints no title and, further down, no closing message.
        If rsReceipts.Fields("PR").Value = "P" Then
            ' A voided payment replaces the word RECEIPT with gcVoidedPaymentText in the title.
            If glVoidedPayment = True Then
                ev.Graphics.DrawString("PERSONAL PROPERTY PAYMENT " & gcVoidedPaymentText, printfont, Brushes.Black, 260, 13)
            Else
                ev.Graphics.DrawString("PERSONAL PROPERTY PAYMENT RECEIPT", printfont, Brushes.Black, 260, 13)
            End If
        ElseIf rsReceipts.Fields("PR").Value = "R" Then
            If glVoidedPayment = True Then
                ev.Graphics.DrawString("REAL ESTATE PAYMENT " & gcVoidedPaymentText, printfont, Brushes.Black, 260, 13)
            Else
                ev.Graphics.DrawString("REAL ESTATE PAYMENT RECEIPT", printfont, Brushes.Black, 260, 13)
            End If
        End If
        ev.Graphics.DrawString(rsMunicipality.Fields("County").Value, printfont, Brushes.Black, 310, 35)
        ev.Graphics.DrawString(Now.ToShortDateString, printfont, Brushes.Black, 770, 15, fmt)
        ev.Graphics.DrawString("TAX YEAR: " & rsReceipts.Fields("TaxYear").Value, printfont, Brushes.Black, 770, 35, fmt)
        ev.Graphics.DrawString(rsMunicipality.Fields("Treasurer").Value, printfont, Brushes.Black, iLeft, 35)
        ev.Graphics.DrawString(rsMunicipality.Fields("Municipality").Value, printfont, Brushes.Black, iLeft, 50)
        ev.Graphics.DrawString(rsMunicipality.Fields("Address1").Value, printfont, Brushes.Black, iLeft, 65)
        ' When the municipality has no second address line, the city/state/zip line moves up from
        ' 95 to 80 so the block leaves no gap.
        If Trim(CStr(rsMunicipality.Fields("Address2").Value)) <> "" Then
            ev.Graphics.DrawString(rsMunicipality.Fields("Address2").Value, printfont, Brushes.Black, iLeft, 80)
            ev.Graphics.DrawString(rsMunicipality.Fields("City").Value & ", " & rsMunicipality.Fields("State").Value & " " & rsMunicipality.Fields("Zip").Value, printfont, Brushes.Black, iLeft, 95)
        Else
            ev.Graphics.DrawString(rsMunicipality.Fields("City").Value & ", " & rsMunicipality.Fields("State").Value & " " & rsMunicipality.Fields("Zip").Value, printfont, Brushes.Black, iLeft, 80)
        End If
        ev.Graphics.DrawString("Parcel Number: ", printfont, Brushes.Black, iLeft, 153)
        ev.Graphics.DrawString(rsReceipts.Fields("ParcelNumber").Value, printfont, Brushes.Black, 130, 153)
        ev.Graphics.DrawString("Bill Number: ", printfont, Brushes.Black, iLeft, 168)
        ev.Graphics.DrawString(rsReceipts.Fields("BillNumber").Value, printfont, Brushes.Black, 130, 168)
        ev.Graphics.DrawString("Physical Address: ", printfont, Brushes.Black, iLeft, 183)
        ev.Graphics.DrawString(rsReceipts.Fields("PhysicalAddress").Value, printfont, Brushes.Black, 130, 183)
        iNext = 265


        ' The taxpayer block uses the same rule at 388 to 433. A blank Address2 moves the city
        ' line up to 418. Only this branch trims the name, which removes a leading space when
        ' FirstName is blank.
        If Trim(CStr(rsReceipts.Fields("Address2").Value)) <> "" Then
            ev.Graphics.DrawString(Trim(rsReceipts.Fields("FirstName").Value & " " & rsReceipts.Fields("LastName").Value), printfont, Brushes.Black, iNext, 388)
            ev.Graphics.DrawString(rsReceipts.Fields("Address1").Value, printfont, Brushes.Black, iNext, 403)
            ev.Graphics.DrawString(rsReceipts.Fields("Address2").Value, printfont, Brushes.Black, iNext, 418)
            ev.Graphics.DrawString(rsReceipts.Fields("City").Value & ", " & rsReceipts.Fields("State").Value & " " & rsReceipts.Fields("Zip").Value, printfont, Brushes.Black, iNext, 433)
        Else
            ev.Graphics.DrawString(rsReceipts.Fields("FirstName").Value & " " & rsReceipts.Fields("LastName").Value, printfont, Brushes.Black, iNext, 388)
            ev.Graphics.DrawString(rsReceipts.Fields("Address1").Value, printfont, Brushes.Black, iNext, 403)
            ev.Graphics.DrawString(rsReceipts.Fields("City").Value & ", " & rsReceipts.Fields("State").Value & " " & rsReceipts.Fields("Zip").Value, printfont, Brushes.Black, iNext, 418)
        End If
        ev.Graphics.DrawString("Total Tax: ", printfont, Brushes.Black, 240, 65)
        ' Recomputes the same sum as dTotTax.
        ev.Graphics.DrawString(FormatCurrency(rsReceipts.Fields("TaxAmount").Value + dSpecAssmnt + dMFLFCL), printfont, Brushes.Black, 503, 65, fmt)
        ev.Graphics.DrawString("Less Lottery Credit Claimed: ", printfont, Brushes.Black, 240, 80)
        ev.Graphics.DrawString(FormatCurrency(rsReceipts.Fields("LotteryCreditClaimed").Value), printfont, Brushes.Black, 503, 80, fmt)
        ev.Graphics.DrawString("Less Tax Paid: ", printfont, Brushes.Black, 240, 95)
        ' Tax paid is not stored, so it is derived as total tax minus lottery credit minus balance
        ' due. Continuing the example, 1,200 − 100 credit − 300 balance gives 800.
        ev.Graphics.DrawString(FormatCurrency(dTotTax - rsReceipts.Fields("LotteryCreditClaimed").Value - rsReceipts.Fields("BalanceDue").Value), printfont, Brushes.Black, 503, 95, fmt)
        ev.Graphics.DrawString("Balance Due: ", printfont, Brushes.Black, 240, 110)
        ev.Graphics.DrawString(FormatCurrency(rsReceipts.Fields("BalanceDue").Value), printfont, Brushes.Black, 503, 110, fmt)

        ev.Graphics.DrawString("Legal Description", printfont, Brushes.Black, 590, 60)
        ev.Graphics.DrawString(rsReceipts.Fields("Description1").Value, printfont, Brushes.Black, 590, 75)
        ev.Graphics.DrawString(rsReceipts.Fields("Description2").Value, printfont, Brushes.Black, 590, 90)
        ev.Graphics.DrawString(rsReceipts.Fields("Description3").Value, printfont, Brushes.Black, 590, 105)
        ev.Graphics.DrawString(rsReceipts.Fields("Description4").Value, printfont, Brushes.Black, 590, 120)
        ev.Graphics.DrawString(rsReceipts.Fields("Description5").Value, printfont, Brushes.Black, 590, 135)

        ev.Graphics.DrawString("Land Assessment: ", printfont, Brushes.Black, 490, 170)
        ev.Graphics.DrawString(FormatCurrency(rsReceipts.Fields("LandAssessment").Value), printfont, Brushes.Black, 780, 170, fmt)
        ev.Graphics.DrawString("Improvement Assessment: ", printfont, Brushes.Black, 490, 185)
        ev.Graphics.DrawString(FormatCurrency(rsReceipts.Fields("ImprovementAssessment").Value), printfont, Brushes.Black, 780, 185, fmt)
        ev.Graphics.DrawString("Total Assessment: ", printfont, Brushes.Black, 490, 200)
        ' Total assessment is computed here as land plus improvement, not read from a stored
        ' column.
        ev.Graphics.DrawString(FormatCurrency(rsReceipts.Fields("LandAssessment").Value + rsReceipts.Fields("ImprovementAssessment").Value), printfont, Brushes.Black, 780, 200, fmt)
        ev.Graphics.DrawString("EFMV: ", printfont, Brushes.Black, 490, 215)
        ev.Graphics.DrawString(FormatCurrency(rsReceipts.Fields("EFMV").Value), printfont, Brushes.Black, 780, 215, fmt)
        ev.Graphics.DrawString("Special Assessments: ", printfont, Brushes.Black, 490, 230)
        ev.Graphics.DrawString(FormatCurrency(dSpecAssmnt), printfont, Brushes.Black, 780, 230, fmt)
        ev.Graphics.DrawString("MFL/FCL: ", printfont, Brushes.Black, 490, 245)
        ev.Graphics.DrawString(FormatCurrency(dMFLFCL), printfont, Brushes.Black, 780, 245, fmt)
        ev.Graphics.DrawString("Acreage: ", printfont, Brushes.Black, 490, 260)
        ' Acreage is printed as the raw field value, not currency-formatted, and right-aligned at
        ' 780.
        ev.Graphics.DrawString(rsReceipts.Fields("TotalAcres").Value, printfont, Brushes.Black, 780, 260, fmt)

        ' The column headings span two rows to match the payment rows below. Receipt Date and
        ' Operator go on the first row, and Receipt Number and Paid By on the second.
        ev.Graphics.DrawString("Receipt Date", printfont, Brushes.Black, iLeft, 455)
        ev.Graphics.DrawString("Receipt Number", printfont, Brushes.Black, iLeft, 470)
        ev.Graphics.DrawString("Paid By", printfont, Brushes.Black, 120, 470)
        ev.Graphics.DrawString("Check #", printfont, Brushes.Black, 240, 470)
        ev.Graphics.DrawString("Operator", printfont, Brushes.Black, 120, 455)
        ev.Graphics.DrawString("Batch #", printfont, Brushes.Black, 400, 470)
        ev.Graphics.DrawString("Tax Paid", printfont, Brushes.Black, 540, 470, fmt)
        ev.Graphics.DrawString("Refund", printfont, Brushes.Black, 630, 470, fmt)
        ev.Graphics.DrawString("Other", printfont, Brushes.Black, 700, 470, fmt)
        ev.Graphics.DrawString("Total Paid", printfont, Brushes.Black, 790, 470, fmt)

        ' Payment rows start just below the rule drawn at 493.
        iCounter = 495
        ev.Graphics.DrawLine(pen, iLeft, 493, 800, 493)
        ' Each payment uses three text lines: amounts at iCounter, receipt number and payer 15
        ' below, then the note and December flag 15 further. A 20-unit gap follows, so each
        ' payment advances iCounter by 50. Two payments end at 595.
        While rsPayments.EOF = False
            ev.Graphics.DrawString(rsPayments.Fields("ReceiptDate").Value, printfont, Brushes.Black, iLeft, iCounter)
            ev.Graphics.DrawString(rsPayments.Fields("CheckNumber").Value, printfont, Brushes.Black, 240, iCounter)
            ev.Graphics.DrawString(rsPayments.Fields("BatchNumber").Value, printfont, Brushes.Black, 400, iCounter)
            ' The Tax Paid column shows only the part of AmountPaid that is neither refund nor
            ' other. For example, 500 paid with 20 refund and 30 other shows 450, while Total Paid
            ' shows 500.
            ev.Graphics.DrawString(FormatCurrency(rsPayments.Fields("AmountPaid").Value - rsPayments.Fields("RefundAmount").Value - rsPayments.Fields("OtherAmount").Value), printfont, Brushes.Black, 540, iCounter, fmt)
            ev.Graphics.DrawString(FormatCurrency(rsPayments.Fields("RefundAmount").Value), printfont, Brushes.Black, 630, iCounter, fmt)
            ev.Graphics.DrawString(FormatCurrency(rsPayments.Fields("OtherAmount").Value), printfont, Brushes.Black, 700, iCounter, fmt)
            ev.Graphics.DrawString(FormatCurrency(rsPayments.Fields("AmountPaid").Value), printfont, Brushes.Black, 790, iCounter, fmt)

            ev.Graphics.DrawString(rsPayments.Fields("OperatorInitials").Value, printfont, Brushes.Black, 120, iCounter)
            iCounter += 15
            ev.Graphics.DrawString(rsPayments.Fields("PaidBy").Value, printfont, Brushes.Black, 120, iCounter)
            ev.Graphics.DrawString(rsPayments.Fields("ReceiptNumber").Value, printfont, Brushes.Black, iLeft, iCounter)
            iCounter += 15
            ev.Graphics.DrawString(rsPayments.Fields("ReceiptNote").Value, printfont, Brushes.Black, iLeft, iCounter)
            ' The postmark notice shares the note's line, starting at x 300. A long note can
            ' therefore run under it.
            If CBool(rsPayments.Fields("PostMarkDecember").Value) = True Then
                ev.Graphics.DrawString("This payment was postmarked in December", printfont, Brushes.Black, 300, iCounter)
            End If
            iCounter += 20
            ' Advancing the cursor here is what ends the loop. Without it, the same row would be
            ' drawn forever.
            rsPayments.MoveNext()
        End While
        ' Leaves an extra 15-unit gap before the closing message. With two payments, the message
        ' lands at 610.
        iCounter += 15
        If rsReceipts.Fields("PR").Value = "P" Then
            ev.Graphics.DrawString(ServerSettings.PersonalPropertyReceiptMessage, printfont, Brushes.Black, iLeft, iCounter)
        ElseIf rsReceipts.Fields("PR").Value = "R" Then
            ev.Graphics.DrawString(ServerSettings.RealEstateReceiptMessage, printfont, Brushes.Black, iLeft, iCounter)
        End If

        ' The receipt is always a single page. No second PrintPage call is requested, however many
        ' payment rows there are.
        ev.HasMorePages = False

        ' Releases the GDI+ objects and closes the three recordsets once drawing is done. This
        ' runs at the end of every successful call, so none of these objects may be used
        ' afterwards.
        printfont.Dispose()
        pen.Dispose()
        fmt.Dispose()
        fmtleft.Dispose()
        rsMunicipality.Close()
        rsReceipts.Close()
        rsPayments.Close()
    End Sub

End Module
