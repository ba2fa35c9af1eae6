' Prints a one-page payment receipt for a single parcel by drawing straight onto the page supplied
' by a print-page event. It reads three sets of data over the shared connection cnn: the
' municipality header row, the parcel row selected by the module-level fgParcelNumber, and that
' parcel's payments whose PetType is 'N/A'. Parcel tax totals are computed once and reused for
' both the summary block and the header, and then one three-row entry is drawn per payment. The
' voided-payment flag and the receipt messages in ServerSettings change only the title and the
' closing text.
Imports ADODB
Imports System.Drawing.Printing
Partial Module modReceipts
	''' <summary>
	''' Parcel number that both queries filter on; it must hold an existing parcel before printing
	''' starts, because the parcel row is read without checking for EOF.
	''' </summary>
	Private fgParcelNumber As String
    ''' <summary>
    ''' Its signature fits a PrintPage event handler. All positions are fixed page coordinates, and
    ''' the method draws every item on a single call.
    ''' </summary>
    Private Sub ReceiptC(ByVal sender As Object, ByVal ev As PrintPageEventArgs)
        Dim Sx As ADODB.Recordset = New ADODB.Recordset
        Dim rsMunicipality As ADODB.Recordset = New ADODB.Recordset
        Dim rsPayments As ADODB.Recordset = New ADODB.Recordset
        _controlfp(-5, 8388639)

        ' One 10-point font is used for every string and is disposed at the end.
        Dim Font As New System.Drawing.Font("Times New Roman", 10, FontStyle.Regular)
        Dim currentY As Integer
        Dim currentX As Integer

        Dim SingleLine As New Pen(Brushes.Black, 1)

        ' f1 uses far alignment so that money columns are right-aligned: text drawn at x 503 ends
        ' at 503 instead of starting there.
        Dim f1 As New StringFormat()
        Dim f2 As New StringFormat()
        f1.Alignment = StringAlignment.Far
        Dim strSQL As String
        f2.LineAlignment = StringAlignment.Near
        Dim TotalSpecials As Double
        Dim TotalMFL As Double
        Dim TotalTax As Double
        currentX = 15
        strSQL = "Select * From MunicipalityInfo;"
        ' Only the current (first) row of MunicipalityInfo is used for the header.
        rsMunicipality = cnn.Execute(strSQL)
        strSQL = "Select * From Parcels Where ParcelNumber = ?;"
        Dim cmdParcel As New ADODB.Command
        cmdParcel.ActiveConnection = cnn
        cmdParcel.CommandText = strSQL
        ' The parcel number is bound as a varchar parameter of up to 255 characters, not
        ' concatenated into the SQL text.
        cmdParcel.Parameters.Append(cmdParcel.CreateParameter("ParcelNumber", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 255, fgParcelNumber))
        Sx = cmdParcel.Execute()
        ' Only payments with PetType 'N/A' appear on this receipt; rows with any other PetType are
        ' left out of the list.
        strSQL = "Select * From Payments Where ParcelNumber = ? and PetType = 'N/A';"
        Dim cmdPayments As New ADODB.Command
        cmdPayments.ActiveConnection = cnn
        cmdPayments.CommandText = strSQL
        cmdPayments.Parameters.Append(cmdPayments.CreateParameter("ParcelNumber", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 255, fgParcelNumber))
        rsPayments = cmdPayments.Execute()
        ' Adds the ten special assessment fields into one figure. That figure is shown as a single
        ' line and also feeds the total tax.
        TotalSpecials = Sx.Fields("SpecialAssessmentTax1").Value + Sx.Fields("SpecialAssessmentTax2").Value + Sx.Fields("SpecialAssessmentTax3").Value + Sx.Fields("SpecialAssessmentTax4").Value + Sx.Fields("SpecialAssessmentTax5").Value + Sx.Fields("SpecialAssessmentTax6").Value + Sx.Fields("SpecialAssessmentTax7").Value + Sx.Fields("SpecialAssessmentTax8").Value + Sx.Fields("SpecialAssessmentTax9").Value + Sx.Fields("SpecialAssessmentTax10").Value
        TotalMFL = Sx.Fields("PWMTax1").Value + Sx.Fields("PWMTax2").Value
        ' Total tax is the base TaxAmount plus specials plus the two PWM amounts. For example,
        ' 1000 + 150 + 50 gives 1200.
        TotalTax = CDbl(Sx.Fields("TaxAmount").Value + TotalSpecials + TotalMFL)
        ' PR picks the title. "P" gives a personal property title and "R" gives a real estate
        ' title, and either one has the voided text appended when glVoidedPayment is set. Any
        ' other PR value draws no title at all.
        If Sx.Fields("PR").Value = "P" Then
            If glVoidedPayment = True Then
                ev.Graphics.DrawString("PERSONAL PROPERTY PAYMENT " & gcVoidedPaymentText, Font, Brushes.Black, 260, 13)
            Else
                ev.Graphics.DrawString("PERSONAL PROPERTY PAYMENT RECEIPT", Font, Brushes.Black, 260, 13)
            End If
        ElseIf Sx.Fields("PR").Value = "R" Then
            If glVoidedPayment Then
                ev.Graphics.DrawString("REAL ESTATE PAYMENT " & gcVoidedPaymentText, Font, Brushes.Black, 260, 13)
            Else
                ev.Graphics.DrawString("REAL ESTATE PAYMENT RECEIPT", Font, Brushes.Black, 260, 13)
            End If
        End If
        ev.Graphics.DrawString(rsMunicipality.Fields("County").Value, Font, Brushes.Black, 310, 35)

        ev.Graphics.DrawString(Now.ToShortDateString, Font, Brushes.Black, 770, 15, f1) 'top 
        ev.Graphics.DrawString("TAX YEAR: " & Sx.Fields("TaxYear").Value, Font, Brushes.Black, 770, 35, f1)

        ev.Graphics.DrawString(rsMunicipality.Fields("Treasurer").Value, Font, Brushes.Black, currentX, 25)
        ev.Graphics.DrawString(rsMunicipality.Fields("Municipality").Value, Font, Brushes.Black, currentX, 40)
        ev.Graphics.DrawString(rsMunicipality.Fields("Address1").Value, Font, Brushes.Black, currentX, 55)
        ' When the municipality's Address2 is blank, the city/state/zip line moves up to y 70 so
        ' that no empty row is left.
        If Not Trim(rsMunicipality.Fields("Address2").Value) = "" Then
            ev.Graphics.DrawString(rsMunicipality.Fields("Address2").Value, Font, Brushes.Black, currentX, 70)
            ev.Graphics.DrawString(rsMunicipality.Fields("City").Value & ", " & rsMunicipality.Fields("State").Value & " " & rsMunicipality.Fields("Zip").Value, Font, Brushes.Black, currentX, 85)
        Else
            ev.Graphics.DrawString(rsMunicipality.Fields("City").Value & ", " & rsMunicipality.Fields("State").Value & " " & rsMunicipality.Fields("Zip").Value, Font, Brushes.Black, currentX, 70)
        End If
        ev.Graphics.DrawString("Parcel Number: ", Font, Brushes.Black, currentX, 153)
        ev.Graphics.DrawString(Sx.Fields("ParcelNumber").Value, Font, Brushes.Black, 130, 153)
        ev.Graphics.DrawString("Bill Number: ", Font, Brushes.Black, currentX, 168)
        ev.Graphics.DrawString(Sx.Fields("BillNumber").Value, Font, Brushes.Black, 130, 168)
        ev.Graphics.DrawString("Physical Address: ", Font, Brushes.Black, currentX, 183)
        ev.Graphics.DrawString(Sx.Fields("PhysicalAddress").Value, Font, Brushes.Black, 130, 183)
        currentY = 253
        If Not Trim(Sx.Fields("Address2").Value) = "" Then
            ' Here currentY holds 253 and is passed as the x coordinate, so the owner block sits
            ' at x 253 starting at y 378. As with the header, a blank Address2 pulls the city line
            ' up one row.
            ev.Graphics.DrawString(Trim(Sx.Fields("FirstName").Value & " " & Sx.Fields("LastName").Value), Font, Brushes.Black, currentY, 378)
            ev.Graphics.DrawString(Sx.Fields("Address1").Value, Font, Brushes.Black, currentY, 393)
            ev.Graphics.DrawString(Sx.Fields("Address2").Value, Font, Brushes.Black, currentY, 408)
            ev.Graphics.DrawString(Sx.Fields("City").Value & ", " & Sx.Fields("State").Value & " " & Sx.Fields("Zip").Value, Font, Brushes.Black, currentY, 423)
        Else
            ev.Graphics.DrawString(Sx.Fields("FirstName").Value & " " & Sx.Fields("LastName").Value, Font, Brushes.Black, currentY, 378)
            ev.Graphics.DrawString(Sx.Fields("Address1").Value, Font, Brushes.Black, currentY, 393)
            ev.Graphics.DrawString(Sx.Fields("City").Value & ", " & Sx.Fields("State").Value & " " & Sx.Fields("Zip").Value, Font, Brushes.Black, currentY, 408)
        End If
        ev.Graphics.DrawString("Total Tax: ", Font, Brushes.Black, 240, 65)

        ' This repeats the TotalTax sum so that the summary shows the same figure used below for
        ' tax paid.
        ev.Graphics.DrawString(FormatCurrency(Sx.Fields("TaxAmount").Value + TotalSpecials + TotalMFL), Font, Brushes.Black, 503, 65, f1)
        ev.Graphics.DrawString("Less Lottery Credit Claimed: ", Font, Brushes.Black, 240, 80)

        ev.Graphics.DrawString(FormatCurrency(Sx.Fields("LotteryCreditClaimed").Value), Font, Brushes.Black, 503, 80, f1)

        ev.Graphics.DrawString("Less Tax Paid: ", Font, Brushes.Black, 240, 95)
        ' Tax paid is not read from a field; it is derived as total tax minus lottery credit minus
        ' balance due. For example, 1200 - 100 - 300 shows 800.
        ev.Graphics.DrawString(FormatCurrency(((TotalTax - Sx.Fields("LotteryCreditClaimed").Value) - Sx.Fields("BalanceDue").Value)), Font, Brushes.Black, 503, 95, f1)
        ev.Graphics.DrawString("Balance Due: ", Font, Brushes.Black, 240, 110)
        ev.Graphics.DrawString(FormatCurrency(Sx.Fields("BalanceDue").Value), Font, Brushes.Black, 503, 110, f1)
        ev.Graphics.DrawString("Legal Description", Font, Brushes.Black, 590, 60)

        ev.Graphics.DrawString(Sx.Fields("Description1").Value, Font, Brushes.Black, 590, 75)
        ev.Graphics.DrawString(Sx.Fields("Description2").Value, Font, Brushes.Black, 590, 90)

        ev.Graphics.DrawString(Sx.Fields("Description3").Value, Font, Brushes.Black, 590, 105)

        ev.Graphics.DrawString(Sx.Fields("Description4").Value, Font, Brushes.Black, 590, 120)

        ev.Graphics.DrawString(Sx.Fields("Description5").Value, Font, Brushes.Black, 590, 135)
        ev.Graphics.DrawString("Land Assessment: ", Font, Brushes.Black, 490, 170)

        ev.Graphics.DrawString(FormatCurrency(Sx.Fields("LandAssessment").Value), Font, Brushes.Black, 780, 170, f1)
        ev.Graphics.DrawString("Improvement Assessment: ", Font, Brushes.Black, 490, 185)

        ev.Graphics.DrawString(FormatCurrency(Sx.Fields("ImprovementAssessment").Value), Font, Brushes.Black, 780, 185, f1)
        ev.Graphics.DrawString("Total Assessment: ", Font, Brushes.Black, 490, 200)

        ' Total assessment is the sum of the land and improvement assessments. For example, 20000
        ' + 80000 gives 100000.
        ev.Graphics.DrawString(FormatCurrency(Sx.Fields("LandAssessment").Value + Sx.Fields("ImprovementAssessment").Value), Font, Brushes.Black, 780, 200, f1)
        ev.Graphics.DrawString("EFMV: ", Font, Brushes.Black, 490, 215)

        ev.Graphics.DrawString(FormatCurrency(Sx.Fields("EFMV").Value), Font, Brushes.Black, 780, 215, f1)
        ev.Graphics.DrawString("Special Assessments: ", Font, Brushes.Black, 490, 230)

        ev.Graphics.DrawString(FormatCurrency(TotalSpecials), Font, Brushes.Black, 780, 230, f1)
        ev.Graphics.DrawString("MFL/FCL: ", Font, Brushes.Black, 490, 245)

        ev.Graphics.DrawString(FormatCurrency(TotalMFL), Font, Brushes.Black, 780, 245, f1)
        ev.Graphics.DrawString("Acreage: ", Font, Brushes.Black, 490, 260)

        ev.Graphics.DrawString(Sx.Fields("TotalAcres").Value, Font, Brushes.Black, 780, 260, f1)
        ' These column headings use two rows, matching the two-row layout of each payment entry in
        ' the loop below.
        ev.Graphics.DrawString("Receipt Date", Font, Brushes.Black, currentX, 495)

        ev.Graphics.DrawString("Receipt Number", Font, Brushes.Black, currentX, 510)

        ev.Graphics.DrawString("Paid By", Font, Brushes.Black, 120, 510)
        ev.Graphics.DrawString("Check #", Font, Brushes.Black, 240, 510)
        ev.Graphics.DrawString("Operator", Font, Brushes.Black, 120, 495)

        ev.Graphics.DrawString("Batch #", Font, Brushes.Black, 400, 510)

        ev.Graphics.DrawString("Tax Paid", Font, Brushes.Black, 540, 510, f1)

        ev.Graphics.DrawString("Refund", Font, Brushes.Black, 630, 510, f1)
        ev.Graphics.DrawString("Other", Font, Brushes.Black, 700, 510, f1)
        ev.Graphics.DrawString("Total Paid", Font, Brushes.Black, 790, 510, f1)

        currentY = 535
        ' A rule is drawn at y 533, just above where the first payment row starts at 535.
        ev.Graphics.DrawLine(SingleLine, currentX, 533, 800, 533) 'A line
        ' Each payment takes 50 units of height: 15 after the first row, 15 after the second, and
        ' 20 after the note row. With two payments, the second one starts at 585 and the loop ends
        ' at 635.
        Do While Not rsPayments.EOF
            ev.Graphics.DrawString(rsPayments.Fields("ReceiptDate").Value, Font, Brushes.Black, currentX, currentY)
            ev.Graphics.DrawString(rsPayments.Fields("CheckNumber").Value, Font, Brushes.Black, 240, currentY)
            ev.Graphics.DrawString(rsPayments.Fields("BatchNumber").Value, Font, Brushes.Black, 400, currentY)
            ' The Tax Paid column is the amount paid minus refund and other amounts. For example,
            ' 500 - 20 - 30 shows 450, while Total Paid still shows 500.
            ev.Graphics.DrawString(FormatCurrency(rsPayments.Fields("AmountPaid").Value - rsPayments.Fields("RefundAmount").Value - rsPayments.Fields("OtherAmount").Value), Font, Brushes.Black, 540, currentY, f1)
            ev.Graphics.DrawString(FormatCurrency(rsPayments.Fields("RefundAmount").Value), Font, Brushes.Black, 630, currentY, f1)
            ev.Graphics.DrawString(FormatCurrency(rsPayments.Fields("OtherAmount").Value), Font, Brushes.Black, 700, currentY, f1)
            ev.Graphics.DrawString(FormatCurrency(rsPayments.Fields("AmountPaid").Value), Font, Brushes.Black, 790, currentY, f1)
            ev.Graphics.DrawString(rsPayments.Fields("OperatorInitials").Value, Font, Brushes.Black, 120, currentY)
            currentY = currentY + 15
            ev.Graphics.DrawString(rsPayments.Fields("PaidBy").Value, Font, Brushes.Black, 120, currentY)
            ev.Graphics.DrawString(rsPayments.Fields("ReceiptNumber").Value, Font, Brushes.Black, currentX, currentY)
            currentY = currentY + 15
            ev.Graphics.DrawString(rsPayments.Fields("ReceiptNote").Value, Font, Brushes.Black, currentX, currentY)
            ' The December-postmark notice shares the note row, drawn at x 300 beside the receipt
            ' note.
            If rsPayments.Fields("PostMarkDecember").Value Then
                ev.Graphics.DrawString("This payment was postmarked in December", Font, Brushes.Black, 300, currentY)
            End If
            currentY = currentY + 20
            rsPayments.MoveNext()
        Loop
        ' An extra 15-unit gap separates the last payment from the closing message.
        currentY = currentY + 15
        ' The closing message follows the same PR rule as the title, so any PR other than "P" or
        ' "R" prints no message.
        If Sx.Fields("PR").Value = "P" Then
            ev.Graphics.DrawString(ServerSettings.PersonalPropertyReceiptMessage, Font, Brushes.Black, currentX, currentY)
        ElseIf Sx.Fields("PR").Value = "R" Then
            ev.Graphics.DrawString(ServerSettings.RealEstateReceiptMessage, Font, Brushes.Black, currentX, currentY)
        End If

        ' The receipt is always a single page, however many payment rows were drawn.
        ev.HasMorePages = False
        ' All three recordsets are closed, and the pen and font are disposed, once drawing is
        ' finished.
        rsPayments.Close()
        Sx.Close()
        rsMunicipality.Close()
        SingleLine.Dispose()
        Font.Dispose()


    End Sub

End Module
