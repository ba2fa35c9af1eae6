Option Strict Off
Option Explicit On

Imports System.Drawing.Printing
Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared


Partial Module modReceipts
	'Receipt Printing Subroutine
	'Sets the location of the text to be printed
	''' <summary>
	''' PrintPage handler that draws the whole receipt on one page for the parcel in fgParcelNumber,
	''' which must be set before printing starts. Coordinates use the default page unit of the print
	''' Graphics, which is hundredths of an inch on a printer.
	''' </summary>
	Private Sub ReceiptI(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
		Dim rsMR As New ADODB.Recordset
		Dim rsMRRE As New ADODB.Recordset
		Dim rsPayments As New ADODB.Recordset
		Dim intRowCount As Integer
		Dim intLine As Integer
		Dim strSQL As String
		' SPTax is the sum of SpecialAssessmentTax1 through 10, and PWMTax is PWMTax1 plus
		' PWMTax2. Assessment adds both to TaxAmount, so the Total Tax and Tax Paid lines both
		' rest on these three values.
		Dim SPTax, PWMTax, Assessment As Double

		modFPU._controlfp(-5, 8388639)
		Dim Font As New Font("Times New Roman", 10, FontStyle.Regular)
		Dim LPen As New Pen(Brushes.Black, 1)
		Dim Format As New StringFormat
        Dim left As New StringFormat
		' With Far alignment the x passed to DrawString is the right edge of the text, which keeps
		' the currency columns lined up on their right side.
		Format.Alignment = StringAlignment.Far
		left.LineAlignment = StringAlignment.Near
		' intRowCount holds the left margin x of 15 used by every left-hand column. It does not
		' count rows.
		intRowCount = 15
		strSQL = "Select * From MunicipalityInfo;"
		rsMR = cnn.Execute(strSQL)
		' Single quotes are doubled so that a parcel number containing an apostrophe still matches
		' inside the quoted SQL literal.
		strSQL = "Select * From Parcels Where ParcelNumber = '" & Replace(fgParcelNumber, "'", "''") & "';"
		rsMRRE = cnn.Execute(strSQL)
		' Only payments whose PetType is 'N/A' are listed, so rows with any other PetType never
		' appear on this receipt.
		strSQL = "Select * From Payments Where ParcelNumber = '" & Replace(fgParcelNumber, "'", "''") & "' and PetType = 'N/A';"
		rsPayments = cnn.Execute(strSQL)
		'UPGRADE_WARNING: Couldn't resolve default property of object rsMRRE(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		SPTax = rsMRRE.Fields("SpecialAssessmentTax1").Value + rsMRRE.Fields("SpecialAssessmentTax2").Value + rsMRRE.Fields("SpecialAssessmentTax3").Value + rsMRRE.Fields("SpecialAssessmentTax4").Value + rsMRRE.Fields("SpecialAssessmentTax5").Value + rsMRRE.Fields("SpecialAssessmentTax6").Value + rsMRRE.Fields("SpecialAssessmentTax7").Value + rsMRRE.Fields("SpecialAssessmentTax8").Value + rsMRRE.Fields("SpecialAssessmentTax9").Value + rsMRRE.Fields("SpecialAssessmentTax10").Value
		'UPGRADE_WARNING: Couldn't resolve default property of object rsMRRE(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		PWMTax = rsMRRE.Fields("PWMTax1").Value + rsMRRE.Fields("PWMTax2").Value
		'UPGRADE_WARNING: Couldn't resolve default property of object rsMRRE(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		Assessment = rsMRRE.Fields("TaxAmount").Value + SPTax + PWMTax
		'UPGRADE_WARNING: Couldn't resolve default property of object rsMRRE(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		If rsMRRE.Fields("PR").Value = "P" Then
			' glVoidedPayment switches the title to the voided wording. A PR value other than "P"
			' or "R" prints no title at all.
			If glVoidedPayment Then
				ev.Graphics.DrawString("PERSONAL PROPERTY PAYMENT " & gcVoidedPaymentText, Font, Brushes.Black, 260, 13)
			Else
				ev.Graphics.DrawString("PERSONAL PROPERTY PAYMENT RECEIPT", Font, Brushes.Black, 260, 13)
			End If
			'UPGRADE_WARNING: Couldn't resolve default property of object rsMRRE(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		ElseIf rsMRRE.Fields("PR").Value = "R" Then
			If glVoidedPayment Then
				ev.Graphics.DrawString("REAL ESTATE PAYMENT " & gcVoidedPaymentText, Font, Brushes.Black, 260, 13)
			Else
				ev.Graphics.DrawString("REAL ESTATE PAYMENT RECEIPT", Font, Brushes.Black, 260, 13)
			End If
		End If
		ev.Graphics.DrawString(rsMR.Fields("County").Value, Font, Brushes.Black, 310, 35)
		' The print date is right-aligned to x 770, taken from the clock at the moment the page is
		' drawn.
		ev.Graphics.DrawString(Now.ToShortDateString, Font, Brushes.Black, 770, 15, Format)
		'UPGRADE_WARNING: Couldn't resolve default property of object rsMRRE(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		ev.Graphics.DrawString("TAX YEAR: " & rsMRRE.Fields("TaxYear").Value, Font, Brushes.Black, 770, 35, Format)
		ev.Graphics.DrawString(rsMR.Fields("Treasurer").Value, Font, Brushes.Black, intRowCount, 58)
		ev.Graphics.DrawString(rsMR.Fields("Municipality").Value, Font, Brushes.Black, intRowCount, 73)
		ev.Graphics.DrawString(rsMR.Fields("Address1").Value, Font, Brushes.Black, intRowCount, 88)
		' When the municipality has no second address line, the city, state and zip line moves up
		' from 118 to 103 so no blank line is left.
		If Trim(rsMR.Fields("Address2").Value) <> "" Then
			ev.Graphics.DrawString(rsMR.Fields("Address2").Value, Font, Brushes.Black, intRowCount, 103)
			ev.Graphics.DrawString(rsMR.Fields("City").Value & ", " & rsMR.Fields("State").Value & " " & rsMR.Fields("Zip").Value, Font, Brushes.Black, intRowCount, 118)
		Else
			ev.Graphics.DrawString(rsMR.Fields("City").Value & ", " & rsMR.Fields("State").Value & " " & rsMR.Fields("Zip").Value, Font, Brushes.Black, intRowCount, 103)
		End If
		ev.Graphics.DrawString("Parcel Number: ", Font, Brushes.Black, intRowCount, 153)
		ev.Graphics.DrawString(rsMRRE.Fields("ParcelNumber").Value, Font, Brushes.Black, 130, 153)
		ev.Graphics.DrawString("Bill Number: ", Font, Brushes.Black, intRowCount, 168)
		ev.Graphics.DrawString(rsMRRE.Fields("BillNumber").Value, Font, Brushes.Black, 130, 168)
		ev.Graphics.DrawString("Physical Address: ", Font, Brushes.Black, intRowCount, 183)
		'UPGRADE_WARNING: Couldn't resolve default property of object rsMRRE(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		ev.Graphics.DrawString(rsMRRE.Fields("PhysicalAddress").Value, Font, Brushes.Black, 130, 183)
		'UPGRADE_WARNING: Couldn't resolve default property of object rsMRRE(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		If Trim(rsMRRE.Fields("LastName").Value) <> "" Then
			'UPGRADE_WARNING: Couldn't resolve default property of object rsMRRE(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			ev.Graphics.DrawString(rsMRRE.Fields("FirstName").Value, Font, Brushes.Black, 127, 205)
			'UPGRADE_WARNING: Couldn't resolve default property of object rsMRRE(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			ev.Graphics.DrawString(rsMRRE.Fields("LastName").Value, Font, Brushes.Black, 127, 220)
			'UPGRADE_WARNING: Couldn't resolve default property of object rsMRRE(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			ev.Graphics.DrawString(rsMRRE.Fields("Address1").Value, Font, Brushes.Black, 127, 235)
		Else
			'UPGRADE_WARNING: Couldn't resolve default property of object rsMRRE(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			ev.Graphics.DrawString(rsMRRE.Fields("FirstName").Value, Font, Brushes.Black, 127, 220)
			'UPGRADE_WARNING: Couldn't resolve default property of object rsMRRE(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			ev.Graphics.DrawString(rsMRRE.Fields("Address1").Value, Font, Brushes.Black, 127, 235)
		End If
		'UPGRADE_WARNING: Couldn't resolve default property of object rsMRRE(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		If Trim(rsMRRE.Fields("Address2").Value) <> "" Then
			'UPGRADE_WARNING: Couldn't resolve default property of object rsMRRE(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			ev.Graphics.DrawString(rsMRRE.Fields("Address2").Value, Font, Brushes.Black, 127, 250)
			'UPGRADE_WARNING: Couldn't resolve default property of object rsMRRE(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			ev.Graphics.DrawString(rsMRRE.Fields("City").Value & ", " & rsMRRE.Fields("State").Value & " " & rsMRRE.Fields("Zip").Value, Font, Brushes.Black, 127, 265)
		Else
			'UPGRADE_WARNING: Couldn't resolve default property of object rsMRRE(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			ev.Graphics.DrawString(rsMRRE.Fields("City").Value & ", " & rsMRRE.Fields("State").Value & " " & rsMRRE.Fields("Zip").Value, Font, Brushes.Black, 127, 250)
		End If
		' Total Tax repeats the Assessment sum, for example 1200.00 + 150.00 + 50.00 = $1,400.00.
		' If either sum changes, change it in both places.
		ev.Graphics.DrawString("Total Tax: ", Font, Brushes.Black, 240, 65)
		'UPGRADE_WARNING: Couldn't resolve default property of object rsMRRE(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		ev.Graphics.DrawString(FormatCurrency(rsMRRE.Fields("TaxAmount").Value + SPTax + PWMTax, 2), Font, Brushes.Black, 503, 65, Format)
		ev.Graphics.DrawString("Less Lottery Credit Claimed: ", Font, Brushes.Black, 240, 80)
		'UPGRADE_WARNING: Couldn't resolve default property of object rsMRRE(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		ev.Graphics.DrawString(FormatCurrency(rsMRRE.Fields("LotteryCreditClaimed").Value, 2), Font, Brushes.Black, 503, 80, Format)
		' Tax paid is derived, not read from the payments: Assessment less the lottery credit less
		' the balance due. For example, 1400.00 - 100.00 - 300.00 prints $1,000.00.
		ev.Graphics.DrawString("Less Tax Paid: ", Font, Brushes.Black, 240, 95)
		'UPGRADE_WARNING: Couldn't resolve default property of object rsMRRE(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		ev.Graphics.DrawString(FormatCurrency((Assessment) - rsMRRE.Fields("LotteryCreditClaimed").Value - rsMRRE.Fields("BalanceDue").Value, 2), Font, Brushes.Black, 503, 95, Format)
		ev.Graphics.DrawString("Balance Due: ", Font, Brushes.Black, 240, 110)
		'UPGRADE_WARNING: Couldn't resolve default property of object rsMRRE(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		ev.Graphics.DrawString(FormatCurrency(rsMRRE.Fields("BalanceDue").Value, 2), Font, Brushes.Black, 503, 110, Format)
		ev.Graphics.DrawString("Legal Description", Font, Brushes.Black, 590, 60)
		'UPGRADE_WARNING: Couldn't resolve default property of object rsMRRE(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		ev.Graphics.DrawString(rsMRRE.Fields("Description1").Value, Font, Brushes.Black, 590, 75)
		'UPGRADE_WARNING: Couldn't resolve default property of object rsMRRE(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		ev.Graphics.DrawString(rsMRRE.Fields("Description2").Value, Font, Brushes.Black, 590, 90)
		'UPGRADE_WARNING: Couldn't resolve default property of object rsMRRE(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		ev.Graphics.DrawString(rsMRRE.Fields("Description3").Value, Font, Brushes.Black, 590, 105)
		'UPGRADE_WARNING: Couldn't resolve default property of object rsMRRE(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		ev.Graphics.DrawString(rsMRRE.Fields("Description4").Value, Font, Brushes.Black, 590, 120)
		'UPGRADE_WARNING: Couldn't resolve default property of object rsMRRE(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		ev.Graphics.DrawString(rsMRRE.Fields("Description5").Value, Font, Brushes.Black, 590, 135)
		ev.Graphics.DrawString("Land Assessment: ", Font, Brushes.Black, 490, 170)
		'UPGRADE_WARNING: Couldn't resolve default property of object rsMRRE(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		ev.Graphics.DrawString(FormatCurrency(rsMRRE.Fields("LandAssessment").Value, 2), Font, Brushes.Black, 780, 170, Format)
		ev.Graphics.DrawString("Improvement Assessment: ", Font, Brushes.Black, 490, 185)
		'UPGRADE_WARNING: Couldn't resolve default property of object rsMRRE(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		ev.Graphics.DrawString(FormatCurrency(rsMRRE.Fields("ImprovementAssessment").Value, 2), Font, Brushes.Black, 780, 185, Format)
		' Total Assessment is Land plus Improvement, for example 20000.00 + 80000.00 =
		' $100,000.00.
		ev.Graphics.DrawString("Total Assessment: ", Font, Brushes.Black, 490, 200)
		'UPGRADE_WARNING: Couldn't resolve default property of object rsMRRE(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		ev.Graphics.DrawString(FormatCurrency(rsMRRE.Fields("LandAssessment").Value + rsMRRE.Fields("ImprovementAssessment").Value, 2), Font, Brushes.Black, 780, 200, Format)
		ev.Graphics.DrawString("EFMV: ", Font, Brushes.Black, 490, 215)
		'UPGRADE_WARNING: Couldn't resolve default property of object rsMRRE(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		ev.Graphics.DrawString(FormatCurrency(rsMRRE.Fields("EFMV").Value, 2), Font, Brushes.Black, 780, 215, Format)
		' This shows SPTax, the ten special assessment fields added together.
		ev.Graphics.DrawString("Special Assessments: ", Font, Brushes.Black, 490, 230)
		ev.Graphics.DrawString(FormatCurrency(SPTax, 2), Font, Brushes.Black, 780, 230, Format)
		' PWMTax is printed under the MFL/FCL label.
		ev.Graphics.DrawString("MFL/FCL: ", Font, Brushes.Black, 490, 245)
		ev.Graphics.DrawString(FormatCurrency(PWMTax, 2), Font, Brushes.Black, 780, 245, Format)
		ev.Graphics.DrawString("Acreage: ", Font, Brushes.Black, 490, 260)
		'UPGRADE_WARNING: Couldn't resolve default property of object rsMRRE(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		ev.Graphics.DrawString(rsMRRE.Fields("TotalAcres").Value, Font, Brushes.Black, 780, 260, Format)
		' Each heading pair stacks at 305 and 320 to match the first two lines of each payment
		' row.
		ev.Graphics.DrawString("Receipt Date", Font, Brushes.Black, intRowCount, 305)
		ev.Graphics.DrawString("Receipt Number", Font, Brushes.Black, intRowCount, 320)
		ev.Graphics.DrawString("Paid By", Font, Brushes.Black, 120, 320)
		ev.Graphics.DrawString("Check #", Font, Brushes.Black, 240, 320)
		ev.Graphics.DrawString("Operator", Font, Brushes.Black, 120, 305)
		ev.Graphics.DrawString("Batch #", Font, Brushes.Black, 400, 320)
		ev.Graphics.DrawString("Tax Paid", Font, Brushes.Black, 540, 320, Format)
		ev.Graphics.DrawString("Refund", Font, Brushes.Black, 630, 320, Format)
		ev.Graphics.DrawString("Other", Font, Brushes.Black, 700, 320, Format)
		ev.Graphics.DrawString("Total Paid", Font, Brushes.Black, 790, 320, Format)
		' Payment rows start at 345, just under the rule at 343. Each payment takes 50 units (15 +
		' 15 + 20), so the rows begin at 345, 395, 445 and so on.
		intLine = 345
		ev.Graphics.DrawLine(LPen, intRowCount, 343, 800, 343)
		While rsPayments.EOF = False
			ev.Graphics.DrawString(rsPayments.Fields("ReceiptDate").Value, Font, Brushes.Black, intRowCount, intLine)
			ev.Graphics.DrawString(rsPayments.Fields("OperatorInitials").Value, Font, Brushes.Black, 120, intLine)
			ev.Graphics.DrawString(rsPayments.Fields("CheckNumber").Value, Font, Brushes.Black, 240, intLine)
			ev.Graphics.DrawString(rsPayments.Fields("BatchNumber").Value, Font, Brushes.Black, 400, intLine)
			' Tax Paid for each payment is AmountPaid less RefundAmount less OtherAmount. For
			' example, 500.00 - 20.00 - 30.00 prints $450.00, and the Total Paid column still
			' shows the full 500.00.
			ev.Graphics.DrawString(FormatCurrency(rsPayments.Fields("AmountPaid").Value - rsPayments.Fields("RefundAmount").Value - rsPayments.Fields("OtherAmount").Value, 2), Font, Brushes.Black, 540, intLine, Format)
			ev.Graphics.DrawString(FormatCurrency(rsPayments.Fields("RefundAmount").Value, 2), Font, Brushes.Black, 630, intLine, Format)
			ev.Graphics.DrawString(FormatCurrency(rsPayments.Fields("OtherAmount").Value, 2), Font, Brushes.Black, 700, intLine, Format)
			ev.Graphics.DrawString(FormatCurrency(rsPayments.Fields("AmountPaid").Value, 2), Font, Brushes.Black, 790, intLine, Format)
            ' Each payment's second line holds the receipt number and payer, under the Receipt
            ' Number and Paid By headings.
            intLine = intLine + 15
			ev.Graphics.DrawString(rsPayments.Fields("ReceiptNumber").Value, Font, Brushes.Black, intRowCount, intLine)
			ev.Graphics.DrawString(rsPayments.Fields("PaidBy").Value, Font, Brushes.Black, 120, intLine)
            ' The third line holds the receipt note. The next 20 units separate this payment from
            ' the one after it.
            intLine = intLine + 15
			ev.Graphics.DrawString(rsPayments.Fields("ReceiptNote").Value, Font, Brushes.Black, intRowCount, intLine)
			' PostMarkDecember is tested as a boolean. The note goes on the same line as
			' ReceiptNote, starting at x 300.
			If rsPayments.Fields("PostMarkDecember").Value Then
				ev.Graphics.DrawString("This payment was postmarked in December", Font, Brushes.Black, 300, intLine)
			End If
            intLine = intLine + 20
            rsPayments.MoveNext()
        End While
        ' This leaves an extra 15 units of space between the last payment (or the rule, when there
        ' are none) and the closing message.
        intLine = intLine + 15
		' Only "P" and "R" get a closing message. Any other PR value prints no message, just as it
		' prints no title at the top.
		If rsMRRE.Fields("PR").Value = "P" Then
			ev.Graphics.DrawString(ServerSettings.PersonalPropertyReceiptMessage, Font, Brushes.Black, intRowCount, intLine)
		ElseIf rsMRRE.Fields("PR").Value = "R" Then
			ev.Graphics.DrawString(ServerSettings.RealEstateReceiptMessage, Font, Brushes.Black, intRowCount, intLine)
		End If
        ' Printing always stops after this page, however many payments were drawn.
        ev.HasMorePages = False
		rsPayments.Close()
		rsMRRE.Close()
		rsMR.Close()
		Font.Dispose()
		LPen.Dispose()
		Format.Dispose()
		left.Dispose()

	End Sub
End Module
