' Draws one printed payment receipt for a single parcel as a PrintPage handler. It reads the
' municipality row, the parcel row and that parcel's payments over modMain.cnn, then lays out the
' page in fixed coordinates: a title and header, the treasurer and owner addresses, a tax summary,
' the legal description and assessments, one block per payment, and a closing message from
' ServerSettings. Before printing, the module-level values fgParcelNumber, glVoidedPayment and
' gcVoidedPaymentText must already be set. HasMorePages is always set to False, so everything is
' drawn on a single page.
Option Strict Off
Option Explicit On
Imports ADODB
Partial Module modReceipts
	
	''' <summary>
	''' Has the PrintPage handler signature. Only ev is used; the parcel to print comes from
	''' fgParcelNumber rather than from the sender.
	''' </summary>
	Private Sub ReceiptD(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
		Dim rsMun As New ADODB.Recordset
		Dim rsParcel As New ADODB.Recordset
		Dim rsPayment As New ADODB.Recordset
		Dim MyFont As System.Drawing.Font
		Dim MyRight, Tax, mfl, Total As Double
		Dim sql As String
		Dim myPen As System.Drawing.Pen
		Dim Right As System.Drawing.StringFormat
		Const left As Object = 500
		Dim port As System.Drawing.StringFormat
		Dim MyLeft As Integer
		Dim mLeft As Integer
		Dim Top As Integer
		
		' Sets the floating-point control state through modFPU before the tax sums and drawing
		' below run.
		modFPU._controlfp(-5, 8388639)
		
		MyFont = New System.Drawing.Font("Times New Roman", 10, System.Drawing.FontStyle.Regular)
		myPen = New System.Drawing.Pen(System.Drawing.Brushes.Black, 1)
		
		' Far alignment makes text end at the given x instead of starting there, so money columns
		' line up by their right edges at x = 503, 780 and similar.
		Right = New System.Drawing.StringFormat
		Right.Alignment = System.Drawing.StringAlignment.Far
		
		port = New System.Drawing.StringFormat
		port.LineAlignment = System.Drawing.StringAlignment.Near
		MyLeft = 15
		' Only the current (first) municipality row is read; fields are used without an EOF check.
		sql = "Select * From MunicipalityInfo;"
		rsMun = modMain.cnn.Execute(sql)
		' Doubling single quotes keeps the parcel number inside the SQL literal; for example, 12'A
		' becomes '12''A'.
		sql = "Select * From Parcels Where ParcelNumber = '" & Replace(fgParcelNumber, "'", "''") & "';"
		rsParcel = modMain.cnn.Execute(sql)
		' Lists only payments whose PetType is 'N/A'. There is no ORDER BY, so rows print in
		' whatever order the database returns them.
		sql = "Select * From Payments Where ParcelNumber = '" & Replace(fgParcelNumber, "'", "''") & "' and PetType = 'N/A';"
		rsPayment = modMain.cnn.Execute(sql)
		
		' Sums the ten special assessment columns. Option Strict Off lets the Object field values
		' be added as numbers.
		Tax = rsParcel.Fields("SpecialAssessmentTax1").Value + rsParcel.Fields("SpecialAssessmentTax2").Value + rsParcel.Fields("SpecialAssessmentTax3").Value + rsParcel.Fields("SpecialAssessmentTax4").Value + rsParcel.Fields("SpecialAssessmentTax5").Value + rsParcel.Fields("SpecialAssessmentTax6").Value + rsParcel.Fields("SpecialAssessmentTax7").Value + rsParcel.Fields("SpecialAssessmentTax8").Value + rsParcel.Fields("SpecialAssessmentTax9").Value + rsParcel.Fields("SpecialAssessmentTax10").Value
		mfl = rsParcel.Fields("PWMTax1").Value + rsParcel.Fields("PWMTax2").Value
		
		' Total is the gross tax before credits; for example, TaxAmount 1000 + Tax 50 + mfl 25 =
		' 1075. "Less Tax Paid" below is derived from it.
		Total = rsParcel.Fields("TaxAmount").Value + Tax + mfl
		
		' The title depends on PR. A voided payment replaces "RECEIPT" with gcVoidedPaymentText,
		' and a PR other than P or R prints no title.
		If rsParcel.Fields("PR").Value = "P" Then 'personal not real
			If glVoidedPayment Then
				ev.Graphics.DrawString("PERSONAL PROPERTY PAYMENT " & gcVoidedPaymentText, MyFont, Brushes.Black, 260, 13)
			Else
				ev.Graphics.DrawString("PERSONAL PROPERTY PAYMENT RECEIPT", MyFont, Brushes.Black, 260, 13)
			End If
		ElseIf rsParcel.Fields("PR").Value = "R" Then 'real estate
			If glVoidedPayment Then
				ev.Graphics.DrawString("REAL ESTATE PAYMENT " & gcVoidedPaymentText, MyFont, Brushes.Black, 260, 13)
			Else
				ev.Graphics.DrawString("REAL ESTATE PAYMENT RECEIPT", MyFont, Brushes.Black, 260, 13)
			End If
		End If
		
		ev.Graphics.DrawString(rsMun.Fields("County").Value, MyFont, Brushes.Black, 310, 35)
		' The print date is today's date, not a stored receipt date.
		ev.Graphics.DrawString(Now.ToShortDateString, MyFont, Brushes.Black, 770, 15, Right)
		
		ev.Graphics.DrawString("TAX YEAR: " & rsParcel.Fields("TaxYear").Value, MyFont, Brushes.Black, 770, 35, Right)
		
		ev.Graphics.DrawString(rsMun.Fields("Treasurer").Value, MyFont, Brushes.Black, MyLeft, 58)
		ev.Graphics.DrawString(rsMun.Fields("Municipality").Value, MyFont, Brushes.Black, MyLeft, 73)
		ev.Graphics.DrawString(rsMun.Fields("Address1").Value, MyFont, Brushes.Black, MyLeft, 88)
		' When Address2 is blank, the city line moves up from 118 to 103 so no empty line is left.
		If Trim(rsMun.Fields("Address2").Value) <> "" Then
			ev.Graphics.DrawString(rsMun.Fields("Address2").Value, MyFont, Brushes.Black, MyLeft, 103)
			ev.Graphics.DrawString(rsMun.Fields("City").Value & ", " & rsMun.Fields("State").Value & " " & rsMun.Fields("Zip").Value, MyFont, Brushes.Black, MyLeft, 118)
		Else
			ev.Graphics.DrawString(rsMun.Fields("City").Value & ", " & rsMun.Fields("State").Value & " " & rsMun.Fields("Zip").Value, MyFont, Brushes.Black, MyLeft, 103)
		End If
		
		ev.Graphics.DrawString("Parcel Number: ", MyFont, Brushes.Black, MyLeft, 153)
		ev.Graphics.DrawString(rsParcel.Fields("ParcelNumber").Value, MyFont, Brushes.Black, 130, 153)
		ev.Graphics.DrawString("Bill Number: ", MyFont, Brushes.Black, MyLeft, 168)
		ev.Graphics.DrawString(rsParcel.Fields("BillNumber").Value, MyFont, Brushes.Black, 130, 168)
		ev.Graphics.DrawString("Physical Address: ", MyFont, Brushes.Black, MyLeft, 183)
		ev.Graphics.DrawString(rsParcel.Fields("PhysicalAddress").Value, MyFont, Brushes.Black, 130, 183)
		
		mLeft = 75
		' The owner block uses the same rule with 15-unit line spacing: the city line prints at
		' 280 when Address2 is filled, otherwise at 265.
		If Trim(rsParcel.Fields("Address2").Value) <> "" Then
			ev.Graphics.DrawString(rsParcel.Fields("FirstName").Value & " " & rsParcel.Fields("LastName").Value, MyFont, Brushes.Black, mLeft, 235)
			ev.Graphics.DrawString(rsParcel.Fields("Address1").Value, MyFont, Brushes.Black, mLeft, 250)
			ev.Graphics.DrawString(rsParcel.Fields("Address2").Value, MyFont, Brushes.Black, mLeft, 265)
			ev.Graphics.DrawString(rsParcel.Fields("City").Value & ", " & rsParcel.Fields("State").Value & " " & rsParcel.Fields("Zip").Value, MyFont, Brushes.Black, mLeft, 280)
		Else
			ev.Graphics.DrawString(rsParcel.Fields("FirstName").Value & " " & rsParcel.Fields("LastName").Value, MyFont, Brushes.Black, mLeft, 235)
			ev.Graphics.DrawString(rsParcel.Fields("Address1").Value, MyFont, Brushes.Black, mLeft, 250)
			ev.Graphics.DrawString(rsParcel.Fields("City").Value & ", " & rsParcel.Fields("State").Value & " " & rsParcel.Fields("Zip").Value, MyFont, Brushes.Black, mLeft, 265)
		End If
		
		ev.Graphics.DrawString("Total Tax: ", MyFont, Brushes.Black, 240, 65)
		' Recomputes the same sum as Total.
		ev.Graphics.DrawString(FormatCurrency(rsParcel.Fields("TaxAmount").Value + Tax + mfl, 2), MyFont, Brushes.Black, 503, 65, Right)
		
		ev.Graphics.DrawString("Less Lottery Credit Claimed: ", MyFont, Brushes.Black, 240, 80)
		ev.Graphics.DrawString(FormatCurrency(rsParcel.Fields("LotteryCreditClaimed").Value, 2), MyFont, Brushes.Black, 503, 80, Right)
		
		
		ev.Graphics.DrawString("Less Tax Paid: ", MyFont, Brushes.Black, 240, 95)
		' Tax paid is derived, not summed from the payment rows: Total minus lottery credit minus
		' balance due. For example, 1075 - 75 - 200 = 800.
		ev.Graphics.DrawString(FormatCurrency(Total - rsParcel.Fields("LotteryCreditClaimed").Value - rsParcel.Fields("BalanceDue").Value, 2), MyFont, Brushes.Black, 503, 95, Right)
		
		ev.Graphics.DrawString("Balance Due: ", MyFont, Brushes.Black, 240, 110)
		ev.Graphics.DrawString(FormatCurrency(rsParcel.Fields("BalanceDue").Value, 2), MyFont, Brushes.Black, 503, 110, Right)
		
		ev.Graphics.DrawString("Legal Description", MyFont, Brushes.Black, 590, 60)
		ev.Graphics.DrawString(rsParcel.Fields("Description1").Value, MyFont, Brushes.Black, 590, 75)
		ev.Graphics.DrawString(rsParcel.Fields("Description2").Value, MyFont, Brushes.Black, 590, 90)
		ev.Graphics.DrawString(rsParcel.Fields("Description3").Value, MyFont, Brushes.Black, 590, 105)
		ev.Graphics.DrawString(rsParcel.Fields("Description4").Value, MyFont, Brushes.Black, 590, 120)
		ev.Graphics.DrawString(rsParcel.Fields("Description5").Value, MyFont, Brushes.Black, 590, 135)
		
		ev.Graphics.DrawString("Land Assessment: ", MyFont, Brushes.Black, 490, 170)
		ev.Graphics.DrawString(FormatCurrency(rsParcel.Fields("LandAssessment").Value, 2), MyFont, Brushes.Black, 780, 170, Right)
		
		ev.Graphics.DrawString("Improvement Assessment: ", MyFont, Brushes.Black, 490, 185)
		ev.Graphics.DrawString(FormatCurrency(rsParcel.Fields("ImprovementAssessment").Value, 2), MyFont, Brushes.Black, 780, 185, Right)
		
		ev.Graphics.DrawString("Total Assessment: ", MyFont, Brushes.Black, 490, 200)
		' Total assessment is computed from land plus improvement rather than read from a stored
		' column.
		ev.Graphics.DrawString(FormatCurrency(rsParcel.Fields("LandAssessment").Value + rsParcel.Fields("ImprovementAssessment").Value, 2), MyFont, Brushes.Black, 780, 200, Right)
		
		ev.Graphics.DrawString("EFMV: ", MyFont, Brushes.Black, 490, 215)
		ev.Graphics.DrawString(FormatCurrency(rsParcel.Fields("EFMV").Value, 2), MyFont, Brushes.Black, 780, 215, Right)
		
		ev.Graphics.DrawString("Special Assessments: ", MyFont, Brushes.Black, 490, 230)
		ev.Graphics.DrawString(FormatCurrency(Tax, 2), MyFont, Brushes.Black, 780, 230, Right)
		
		ev.Graphics.DrawString("MFL/FCL: ", MyFont, Brushes.Black, 490, 245)
		ev.Graphics.DrawString(FormatCurrency(mfl, 2), MyFont, Brushes.Black, 780, 245, Right)
		
		ev.Graphics.DrawString("Acreage: ", MyFont, Brushes.Black, 490, 260)
		ev.Graphics.DrawString(rsParcel.Fields("TotalAcres").Value, MyFont, Brushes.Black, 780, 260, Right)
		
		' Headers sit on two rows (305 and 320) to match the two text lines each payment uses
		' below the rule at 343.
		ev.Graphics.DrawString("Receipt Date", MyFont, Brushes.Black, MyLeft, 305)
		ev.Graphics.DrawString("Receipt Number", MyFont, Brushes.Black, MyLeft, 320)
		ev.Graphics.DrawString("Paid By", MyFont, Brushes.Black, 120, 320)
		ev.Graphics.DrawString("Check #", MyFont, Brushes.Black, 240, 320)
		ev.Graphics.DrawString("Operator", MyFont, Brushes.Black, 120, 305)
		ev.Graphics.DrawString("Batch #", MyFont, Brushes.Black, 400, 320)
		ev.Graphics.DrawString("Tax Paid", MyFont, Brushes.Black, 540, 320, Right)
		ev.Graphics.DrawString("Refund", MyFont, Brushes.Black, 630, 320, Right)
		ev.Graphics.DrawString("Other", MyFont, Brushes.Black, 700, 320, Right)
		ev.Graphics.DrawString("Total Paid", MyFont, Brushes.Black, 790, 320, Right)
		Top = 345
		
		ev.Graphics.DrawLine(myPen, MyLeft, 343, 800, 343)
		
		' Each payment uses 50 units of height: 15 + 15 + 20. Starting from Top = 345, the third
		' payment begins at 445.
		Do While Not rsPayment.EOF
			ev.Graphics.DrawString(rsPayment.Fields("ReceiptDate").Value, MyFont, Brushes.Black, MyLeft, Top)
			ev.Graphics.DrawString(rsPayment.Fields("CheckNumber").Value, MyFont, Brushes.Black, 240, Top)
			ev.Graphics.DrawString(rsPayment.Fields("BatchNumber").Value, MyFont, Brushes.Black, 400, Top)
			' The Tax Paid column is what remains after refund and other amounts; for example, 500
			' - 20 - 30 = 450, while Total Paid shows the full 500.
			ev.Graphics.DrawString(FormatCurrency(rsPayment.Fields("AmountPaid").Value - rsPayment.Fields("RefundAmount").Value - rsPayment.Fields("OtherAmount").Value, 2), MyFont, Brushes.Black, 540, Top, Right)
			ev.Graphics.DrawString(FormatCurrency(rsPayment.Fields("RefundAmount").Value, 2), MyFont, Brushes.Black, 630, Top, Right)
			ev.Graphics.DrawString(FormatCurrency(rsPayment.Fields("OtherAmount").Value, 2), MyFont, Brushes.Black, 700, Top, Right)
			ev.Graphics.DrawString(FormatCurrency(rsPayment.Fields("AmountPaid").Value, 2), MyFont, Brushes.Black, 790, Top, Right)
			ev.Graphics.DrawString(rsPayment.Fields("OperatorInitials").Value, MyFont, Brushes.Black, 120, Top)
			' The second line of the block holds PaidBy and the receipt number under their
			' second-row headers.
			Top = Top + 15
			ev.Graphics.DrawString(rsPayment.Fields("PaidBy").Value, MyFont, Brushes.Black, 120, Top)
			ev.Graphics.DrawString(rsPayment.Fields("ReceiptNumber").Value, MyFont, Brushes.Black, MyLeft, Top)
			Top = Top + 15
			ev.Graphics.DrawString(rsPayment.Fields("ReceiptNote").Value, MyFont, Brushes.Black, MyLeft, Top)
			' The postmark note shares the ReceiptNote line, starting at x = 300. The field is
			' evaluated as a Boolean.
			If rsPayment.Fields("PostMarkDecember").Value Then ev.Graphics.DrawString("This payment was postmarked in December", MyFont, Brushes.Black, 300, Top)
			Top = Top + 20
			rsPayment.MoveNext()
		Loop 
		
		' Leaves an extra 15-unit gap after the last payment, or after the header rule when there
		' are none. The closing message uses the same PR test as the title.
		Top = Top + 15
		If rsParcel.Fields("PR").Value = "P" Then 'real estate or personal property
			ev.Graphics.DrawString(ServerSettings.PersonalPropertyReceiptMessage, MyFont, Brushes.Black, MyLeft, Top)
		ElseIf rsParcel.Fields("PR").Value = "R" Then 'real estate or personal property
			ev.Graphics.DrawString(ServerSettings.RealEstateReceiptMessage, MyFont, Brushes.Black, MyLeft, Top)
		End If
		
		' Recordsets are closed and the font, pen and formats are disposed once drawing is done.
		' Brushes.Black is the shared system brush and is not disposed.
		rsPayment.Close()
		rsParcel.Close()
		rsMun.Close()
		MyFont.Dispose()
		myPen.Dispose()
		Right.Dispose()
		port.Dispose()
		
		' Printing ends after this page regardless of how many payments were drawn.
		ev.HasMorePages = False
		
	End Sub
	
End Module
