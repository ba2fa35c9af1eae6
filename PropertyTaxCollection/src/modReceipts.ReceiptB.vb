' Prints a one-page property tax payment receipt for the parcel in fgParcelNumber, using values
' read from three database queries. It draws a municipality column, a parcel and owner block, and
' a right-aligned money column in fixed page positions. The total and the amount paid are worked
' out from the parcel row rather than read directly. The voided-payment globals change only the
' heading text.
Option Strict Off
Option Explicit On

Partial Module modReceipts

    ''' <summary>
    ''' PrintPage handler that draws the whole receipt in a single pass. Coordinates are fixed
    ''' offsets in page units, so moving any block means adjusting the y values of its neighbours by
    ''' hand.
    ''' </summary>
    Private Sub ReceiptB(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
        Dim fnt As Font
        Dim Left As Integer
        Dim ColLeft As Integer
        Dim PP As Pen
        Dim SF As StringFormat
        Dim Municipality As New ADODB.Recordset
        Dim PropertyInfo As New ADODB.Recordset
        Dim pPayments As New ADODB.Recordset
        Dim strSQL As String
        Dim dblPRPaymentTotal As Double = 0
        Dim TotalTaxesPD As Double = 0

        modFPU._controlfp(-5, 8388639)
        fnt = New System.Drawing.Font("Times New Roman", 10, FontStyle.Regular)
        PP = New Pen(Brushes.Black, 1)
        SF = New StringFormat
        ' Far alignment makes each amount end at the given x position, so the amounts line up on
        ' their right edge at ColLeft + 220.
        SF.Alignment = StringAlignment.Far
        Dim SF2 As StringFormat = New StringFormat()
        SF2.LineAlignment = StringAlignment.Near
        Left = 15
        strSQL = "Select * From MunicipalityInfo;"
        ' Only the current (first) row of MunicipalityInfo is read, so the header assumes a single
        ' municipality record.
        Municipality = modMain.cnn.Execute(strSQL)
        ' Doubling each single quote keeps the parcel number inside the SQL literal; for example,
        ' 12'3 is sent as 12''3. fgParcelNumber must be set before printing starts, or no parcel
        ' row is found and the Fields reads below fail.
        strSQL = "Select * From Parcels Where ParcelNumber = '" & Replace(fgParcelNumber, "'", "''") & "';"
        PropertyInfo = modMain.cnn.Execute(strSQL)
        strSQL = "Select * From Payments Where ParcelNumber = '" & Replace(fgParcelNumber, "'", "''") & "' and PetType = 'N/A';"
        pPayments = modMain.cnn.Execute(strSQL)
        Dim dblBRPayments As Double
        ' Adds the ten special-assessment columns into one figure. Option Strict Off allows these
        ' late-bound field values to be added, and the sum assumes each field holds a number.
        dblBRPayments = PropertyInfo.Fields("SpecialAssessmentTax1").Value + PropertyInfo.Fields("SpecialAssessmentTax2").Value + PropertyInfo.Fields("SpecialAssessmentTax3").Value + PropertyInfo.Fields("SpecialAssessmentTax4").Value + PropertyInfo.Fields("SpecialAssessmentTax5").Value + PropertyInfo.Fields("SpecialAssessmentTax6").Value + PropertyInfo.Fields("SpecialAssessmentTax7").Value + PropertyInfo.Fields("SpecialAssessmentTax8").Value + PropertyInfo.Fields("SpecialAssessmentTax9").Value + PropertyInfo.Fields("SpecialAssessmentTax10").Value
        TotalTaxesPD = PropertyInfo.Fields("PWMTax1").Value + PropertyInfo.Fields("PWMTax2").Value
        ' Total tax is the tax plus assessments plus the two PWM taxes, minus the lottery credit.
        ' For example, 1000 + 50 + 20 - 100 gives 970.
        dblPRPaymentTotal = PropertyInfo.Fields("TaxAmount").Value + dblBRPayments + TotalTaxesPD - PropertyInfo.Fields("LotteryCreditClaimed").Value
        'Place text and set locations for text
        ev.Graphics.DrawString("TAX YEAR: " & PropertyInfo.Fields("TaxYear").Value, fnt, Brushes.Black, Left, 20)
        ev.Graphics.DrawString(Municipality.Fields("County").Value, fnt, Brushes.Black, Left, 35)

        ' PR chooses the receipt heading. A value other than P or R leaves the y = 50 heading line
        ' blank.
        If PropertyInfo.Fields("PR").Value = "P" Then
            ' When a voided payment is being reprinted, gcVoidedPaymentText replaces the word
            ' RECEIPT in the heading.
            If glVoidedPayment Then
                ev.Graphics.DrawString("PERSONAL PROPERTY " & gcVoidedPaymentText, fnt, Brushes.Black, Left, 50)
            Else
                ev.Graphics.DrawString("PERSONAL PROPERTY PAYMENT RECEIPT", fnt, Brushes.Black, Left, 50)
            End If
        ElseIf PropertyInfo.Fields("PR").Value = "R" Then
            If glVoidedPayment Then
                ev.Graphics.DrawString("REAL ESTATE PAYMENT " & gcVoidedPaymentText, fnt, Brushes.Black, Left, 50)
            Else
                ev.Graphics.DrawString("REAL ESTATE PAYMENT RECEIPT", fnt, Brushes.Black, Left, 50)
            End If
        End If
        ev.Graphics.DrawString("Parcel Number: ", fnt, Brushes.Black, Left, 65)
        ' Values sit at x = 130 so they form a column beside their labels at Left.
        ev.Graphics.DrawString(PropertyInfo.Fields("ParcelNumber").Value, fnt, Brushes.Black, 130, 65)
        ev.Graphics.DrawString("Physical Address: ", fnt, Brushes.Black, Left, 80)
        ev.Graphics.DrawString(PropertyInfo.Fields("PhysicalAddress").Value, fnt, Brushes.Black, 130, 80)
        ' Horizontal rule that separates the header from the five legal-description lines below
        ' it.
        ev.Graphics.DrawLine(PP, Left, 110, 800, 110)
        ev.Graphics.DrawString(PropertyInfo.Fields("Description1").Value, fnt, Brushes.Black, Left, 115)
        ev.Graphics.DrawString(PropertyInfo.Fields("Description2").Value, fnt, Brushes.Black, Left, 130)
        ev.Graphics.DrawString(PropertyInfo.Fields("Description3").Value, fnt, Brushes.Black, Left, 145)
        ev.Graphics.DrawString(PropertyInfo.Fields("Description4").Value, fnt, Brushes.Black, Left, 160)
        ev.Graphics.DrawString(PropertyInfo.Fields("Description5").Value, fnt, Brushes.Black, Left, 175)
        ' The middle column at x = 310 holds the treasurer's return address.
        ColLeft = 310
        ev.Graphics.DrawString(Municipality.Fields("Treasurer").Value, fnt, Brushes.Black, ColLeft, 20)
        ev.Graphics.DrawString(Municipality.Fields("Municipality").Value, fnt, Brushes.Black, ColLeft, 35)
        ev.Graphics.DrawString(Municipality.Fields("Address1").Value, fnt, Brushes.Black, ColLeft, 50)
        ' A blank Address2 moves the city line up from y 80 to y 65, so no empty line is printed.
        If Trim(Municipality.Fields("Address2").Value) <> "" Then
            ev.Graphics.DrawString(Municipality.Fields("Address2").Value, fnt, Brushes.Black, ColLeft, 65)
            ev.Graphics.DrawString(Municipality.Fields("City").Value & ", " & Municipality.Fields("State").Value & " " & Municipality.Fields("Zip").Value, fnt, Brushes.Black, ColLeft, 80)
        Else
            ev.Graphics.DrawString(Municipality.Fields("City").Value & ", " & Municipality.Fields("State").Value & " " & Municipality.Fields("Zip").Value, fnt, Brushes.Black, ColLeft, 65)
        End If
        ColLeft = 520
        ev.Graphics.DrawString("Bill Number: ", fnt, Brushes.Black, ColLeft, 20)
        ev.Graphics.DrawString(PropertyInfo.Fields("BillNumber").Value, fnt, Brushes.Black, 650, 20)
        ev.Graphics.DrawString("Date: ", fnt, Brushes.Black, ColLeft, 35)
        ' The date printed is the moment the page is drawn, not a date stored with the payment.
        ev.Graphics.DrawString(Now.ToShortDateString, fnt, Brushes.Black, 650, 35)
        ev.Graphics.DrawString("Acreage: ", fnt, Brushes.Black, ColLeft, 50)
        ev.Graphics.DrawString(PropertyInfo.Fields("TotalAcres").Value, fnt, Brushes.Black, 650, 50)
        ColLeft = 124
        ' The owner mailing block at x = 124 follows the same rule: with a blank Address2, the
        ' city line rises from y 265 to y 250.
        If Trim(PropertyInfo.Fields("Address2").Value) <> "" Then
            ev.Graphics.DrawString(PropertyInfo.Fields("FirstName").Value & " " & PropertyInfo.Fields("LastName").Value, fnt, Brushes.Black, ColLeft, 220)
            ev.Graphics.DrawString(PropertyInfo.Fields("Address1").Value, fnt, Brushes.Black, ColLeft, 235)
            ev.Graphics.DrawString(PropertyInfo.Fields("Address2").Value, fnt, Brushes.Black, ColLeft, 250)
            ev.Graphics.DrawString(PropertyInfo.Fields("City").Value & ", " & PropertyInfo.Fields("State").Value & " " & PropertyInfo.Fields("Zip").Value, fnt, Brushes.Black, ColLeft, 265)
        Else
            ev.Graphics.DrawString(PropertyInfo.Fields("FirstName").Value & " " & PropertyInfo.Fields("LastName").Value, fnt, Brushes.Black, ColLeft, 220)
            ev.Graphics.DrawString(PropertyInfo.Fields("Address1").Value, fnt, Brushes.Black, ColLeft, 235)
            ev.Graphics.DrawString(PropertyInfo.Fields("City").Value & ", " & PropertyInfo.Fields("State").Value & " " & PropertyInfo.Fields("Zip").Value, fnt, Brushes.Black, ColLeft, 250)
        End If
        ColLeft = 500
        ev.Graphics.DrawString("Tax Amount: ", fnt, Brushes.Black, ColLeft, 140)
        ' Every amount in this column is formatted as currency with two decimals and right-aligned
        ' at x = 720.
        ev.Graphics.DrawString(FormatCurrency(PropertyInfo.Fields("TaxAmount").Value, 2), fnt, Brushes.Black, ColLeft + 220, 140, SF)
        ev.Graphics.DrawString("Special Assessments: ", fnt, Brushes.Black, ColLeft, 155)
        ev.Graphics.DrawString(FormatCurrency(dblBRPayments, 2), fnt, Brushes.Black, ColLeft + 220, 155, SF)
        ev.Graphics.DrawString("MFL/FCL: ", fnt, Brushes.Black, ColLeft, 170)
        ev.Graphics.DrawString(FormatCurrency(TotalTaxesPD, 2), fnt, Brushes.Black, ColLeft + 220, 170, SF)
        ev.Graphics.DrawString("Lottery Credit Claimed: ", fnt, Brushes.Black, ColLeft, 185)
        ev.Graphics.DrawString(FormatCurrency(PropertyInfo.Fields("LotteryCreditClaimed").Value, 2), fnt, Brushes.Black, ColLeft + 220, 185, SF)
        ev.Graphics.DrawString("Total Tax: ", fnt, Brushes.Black, ColLeft, 200)
        ev.Graphics.DrawString(FormatCurrency(dblPRPaymentTotal, 2), fnt, Brushes.Black, ColLeft + 220, 200, SF)
        ev.Graphics.DrawString("Total Paid: ", fnt, Brushes.Black, ColLeft, 215)
        ' Total Paid is the same total-tax formula minus BalanceDue, recomputed inline. With a
        ' total of 970 and a balance of 200, it shows 770.
        ev.Graphics.DrawString(FormatCurrency(PropertyInfo.Fields("TaxAmount").Value + dblBRPayments + TotalTaxesPD - PropertyInfo.Fields("LotteryCreditClaimed").Value - PropertyInfo.Fields("BalanceDue").Value, 2), fnt, Brushes.Black, ColLeft + 220, 215, SF)
        'Balance due
        ev.Graphics.DrawString("Balance Due: ", fnt, Brushes.Black, ColLeft, 230)
        ev.Graphics.DrawString(FormatCurrency(PropertyInfo.Fields("BalanceDue").Value, 2), fnt, Brushes.Black, ColLeft + 220, 230, SF)
        'Messages
        If PropertyInfo.Fields("PR").Value = "P" Then
            ' The footer message comes from ServerSettings and, like the heading, is picked by the
            ' PR code. Other codes print no message.
            ev.Graphics.DrawString(ServerSettings.PersonalPropertyReceiptMessage, fnt, Brushes.Black, Left, 305)
        ElseIf PropertyInfo.Fields("PR").Value = "R" Then
            ev.Graphics.DrawString(ServerSettings.RealEstateReceiptMessage, fnt, Brushes.Black, Left, 305)
        End If
        ' The receipt always fits on one page, so printing stops after this call.
        ev.HasMorePages = False
        ' Close the recordsets and dispose the drawing objects created at the start, because each
        ' page event makes new ones.
        Municipality.Close()
        PropertyInfo.Close()
        pPayments.Close()
        fnt.Dispose()
        PP.Dispose()
        SF.Dispose()
        SF2.Dispose()
    End Sub

End Module
