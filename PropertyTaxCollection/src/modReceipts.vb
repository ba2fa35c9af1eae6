Imports ADODB
Imports System.Drawing.Printing

Partial Module modReceipts

    ''' <summary>
    ''' ReceiptType picks the page layout. A letter not listed (such as "H") attaches no handler, so
    ''' nothing is drawn on the page.
    ''' </summary>
    Public Sub Receipt(ReceiptType As String, ParcelNumber As String)
        ' The page handlers take only a sender and PrintPageEventArgs, so the parcel number
        ' reaches them through this module-level value. It must be set before pd.Print runs,
        ' because each handler reads it when it queries the parcels and payments.
        fgParcelNumber = ParcelNumber
        Try
            Dim pd As New PrintDocument
            ' On the Mono runtime an extra PrintPage handler is attached first. Handlers run in
            ' the order they were added, so on each page it runs before the receipt layout chosen
            ' below.
            If Type.GetType("Mono.Runtime") IsNot Nothing Then AddHandler pd.PrintPage, AddressOf MonoPrinterUnits
            ' Each listed letter attaches exactly one layout handler. A receipt type without a
            ' handler still sends a page to the printer, but the page is blank.
            Select Case ReceiptType
                Case "A"
                    AddHandler pd.PrintPage, AddressOf ReceiptA
                Case "B"
                    AddHandler pd.PrintPage, AddressOf ReceiptB
                Case "C"
                    AddHandler pd.PrintPage, AddressOf ReceiptC
                Case "D"
                    AddHandler pd.PrintPage, AddressOf ReceiptD
                Case "E"
                    AddHandler pd.PrintPage, AddressOf ReceiptE
                Case "F"
                    AddHandler pd.PrintPage, AddressOf ReceiptF
                Case "G"
                    AddHandler pd.PrintPage, AddressOf ReceiptG
                Case "I"
                    AddHandler pd.PrintPage, AddressOf ReceiptI
                Case "J"
                    AddHandler pd.PrintPage, AddressOf ReceiptJ
            End Select
            'Set the printer name in code if necessary
            If Not LocalSettings.ThePrinter = "Default" Then
                ' "Default" leaves the PrinterSettings on the system default printer. Any other
                ' value must match an installed printer name.
                pd.PrinterSettings.PrinterName = LocalSettings.ThePrinter
            End If
            ' Errors raised while printing, including those from the page handler, are shown here
            ' as a short message. The outer Catch only sees setup errors and shows the full
            ' exception.
            Try
                ' Print raises PrintPage once for each page. Every layout handler attached here
                ' sets HasMorePages to False, so a receipt always prints as a single page.
                pd.Print()
            Catch
                ' Inside a Catch, Visual Basic fills the Err object with the caught exception, so
                ' Err.Description holds that exception's message.
                MsgBox(Err.Description, MsgBoxStyle.Information, "Property Tax Collection")
            End Try
        Catch ex As Exception
            ' ex.ToString shows the exception type, message and stack trace, not just the message.
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Draws the receipt for the parcel in fgParcelNumber. It reads the municipality, parcel and
    ''' payment rows, then derives the tax totals from the parcel fields. Next it draws the header,
    ''' owner, summary and assessment blocks at fixed coordinates, then one three-line entry for
    ''' each payment. Both queries pass the parcel number as a Command parameter instead of building
    ''' it into the SQL text.
    ''' </summary>
    Private Sub ReceiptA(sender As Object, ev As PrintPageEventArgs)

        ' These empty recordsets are replaced by the recordsets that the Execute calls below
        ' return.
        Dim rsInfo As New Recordset
        Dim rsPP As New Recordset
        Dim rsPayments As New Recordset
        ' Left margin shared by the header, labels, payment columns and closing message.
        Dim theIntColumnPosition As Integer
        Dim ThePen As Pen
        Dim TheStrFormat As StringFormat

        Call _controlfp(-5, 8388639)

        Dim headerFont As New Font("Times New Roman", 10, FontStyle.Regular)
        ThePen = New Pen(Brushes.Black, 1)

        TheStrFormat = New StringFormat()
        ' Far alignment makes the x coordinate the right edge of the text, so amounts drawn with
        ' this format line up on their right side.
        TheStrFormat.Alignment = StringAlignment.Far

        Dim sf1 As New StringFormat
        sf1.LineAlignment = StringAlignment.Near

        Dim sql As String
        Dim TheLastY As Integer
        Dim curSpecialAssessment As Double
        Dim curOtherCombined As Double
        Dim curTotalTax As Double

        theIntColumnPosition = 15

        ' Only the current record, the first row returned, is read from MunicipalityInfo.
        sql = "Select * From MunicipalityInfo;"

        'Get Municipality Records
        rsInfo = cnn.Execute(sql)

        'Get ParcelRecords
        sql = "Select * From Parcels Where ParcelNumber = ?;"

        Dim cmdParcel As New Command
        cmdParcel.ActiveConnection = cnn
        ' ADO binds the appended parameter to the single ? placeholder by position, so the
        ' parameter name does not affect matching.
        cmdParcel.CommandText = sql
        ' Appending "" turns a Nothing parcel number into an empty string, so the parameter is
        ' never null.
        cmdParcel.Parameters.Append(cmdParcel.CreateParameter("ParcelNumber", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, 255, fgParcelNumber & ""))
        ' The sums below read the current record directly. If no parcel matches, those field reads
        ' raise an error, which reaches the Catch around pd.Print in Receipt.
        rsPP = cmdParcel.Execute()

        'Get Payments
        sql = "Select * From Payments Where ParcelNumber = ? and PetType = 'N/A';"

        Dim cmdPayments As New Command
        cmdPayments.ActiveConnection = cnn
        cmdPayments.CommandText = sql
        cmdPayments.Parameters.Append(cmdPayments.CreateParameter("ParcelNumber", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, 255, fgParcelNumber & ""))
        rsPayments = cmdPayments.Execute()

        ' All ten fields must hold numbers for this sum to succeed. For example, 100 + 50 with the
        ' other eight at 0 gives 150, shown later as Special Assessments.
        curSpecialAssessment = rsPP.Fields("SpecialAssessmentTax1").Value + rsPP.Fields("SpecialAssessmentTax2").Value + rsPP.Fields("SpecialAssessmentTax3").Value + rsPP.Fields("SpecialAssessmentTax4").Value + rsPP.Fields("SpecialAssessmentTax5").Value + rsPP.Fields("SpecialAssessmentTax6").Value + rsPP.Fields("SpecialAssessmentTax7").Value + rsPP.Fields("SpecialAssessmentTax8").Value + rsPP.Fields("SpecialAssessmentTax9").Value + rsPP.Fields("SpecialAssessmentTax10").Value
        ' The two PWMTax fields are combined and shown under the MFL/FCL label.
        curOtherCombined = rsPP.Fields("PWMTax1").Value + rsPP.Fields("PWMTax2").Value
        ' Total tax is the base tax plus both combined groups, e.g. 1,200 + 150 special + 50
        ' MFL/FCL = 1,400.
        curTotalTax = rsPP.Fields("TaxAmount").Value + curSpecialAssessment + curOtherCombined

        'Display Printing
        If rsPP.Fields("PR").Value = "P" Then
            ' A voided payment replaces the word RECEIPT with gcVoidedPaymentText.
            If glVoidedPayment = True Then
                ev.Graphics.DrawString("PERSONAL PROPERTY PAYMENT " & gcVoidedPaymentText, headerFont, Brushes.Black, 260, 13)
            Else
                ev.Graphics.DrawString("PERSONAL PROPERTY PAYMENT RECEIPT", headerFont, Brushes.Black, 260, 13)
            End If

        ElseIf rsPP.Fields("PR").Value = "R" Then
            If glVoidedPayment = True Then
                ev.Graphics.DrawString("REAL ESTATE PAYMENT " & gcVoidedPaymentText, headerFont, Brushes.Black, 260, 13)
            Else
                ev.Graphics.DrawString("REAL ESTATE PAYMENT RECEIPT", headerFont, Brushes.Black, 260, 13)

            End If
        End If

        ' The county name is drawn at a fixed x, so it is not centred to its own width.
        ev.Graphics.DrawString(rsInfo.Fields("County").Value, headerFont, Brushes.Black, 310, 35)

        ' This is the date the receipt is printed, not the date of any payment.
        ev.Graphics.DrawString(Now.ToShortDateString, headerFont, Brushes.Black, 770, 15, TheStrFormat)
        ev.Graphics.DrawString("TAX YEAR: " & rsPP.Fields("TaxYear").Value, headerFont, Brushes.Black, 770, 35, TheStrFormat)

        ' Municipality lines start at y = 58 and step down 15 units each, on the left margin.
        ev.Graphics.DrawString(rsInfo.Fields("Treasurer").Value, headerFont, Brushes.Black, theIntColumnPosition, 58)
        ev.Graphics.DrawString(rsInfo.Fields("Municipality").Value, headerFont, Brushes.Black, theIntColumnPosition, 73)
        ev.Graphics.DrawString(rsInfo.Fields("Address1").Value, headerFont, Brushes.Black, theIntColumnPosition, 88)
        ' Without a second address line, the city line moves up one 15-unit row so no gap is left.
        If Trim(rsInfo.Fields("Address2").Value) <> "" Then
            ev.Graphics.DrawString(rsInfo.Fields("Address2").Value, headerFont, Brushes.Black, theIntColumnPosition, 103)
            ev.Graphics.DrawString(rsInfo.Fields("City").Value & ", " & rsInfo.Fields("State").Value & " " & rsInfo.Fields("Zip").Value, headerFont, Brushes.Black, theIntColumnPosition, 118)
        Else
            ev.Graphics.DrawString(rsInfo.Fields("City").Value & ", " & rsInfo.Fields("State").Value & " " & rsInfo.Fields("Zip").Value, headerFont, Brushes.Black, theIntColumnPosition, 103)
        End If
        ' Labels sit on the left margin and their values start at x = 130.
        ev.Graphics.DrawString("Parcel Number: ", headerFont, Brushes.Black, theIntColumnPosition, 153)
        ev.Graphics.DrawString(rsPP.Fields("ParcelNumber").Value, headerFont, Brushes.Black, 130, 153)
        ev.Graphics.DrawString("Bill Number: ", headerFont, Brushes.Black, theIntColumnPosition, 168)
        ev.Graphics.DrawString(rsPP.Fields("BillNumber").Value, headerFont, Brushes.Black, 130, 168)
        ev.Graphics.DrawString("Physical Address: ", headerFont, Brushes.Black, theIntColumnPosition, 183)
        ev.Graphics.DrawString(rsPP.Fields("PhysicalAddress").Value, headerFont, Brushes.Black, 130, 183)

        ' Same rule for the owner block: a blank Address2 moves the city line up from 265 to 250.
        If Trim(rsPP.Fields("Address2").Value) <> "" Then
            ' The owner block starts at x = 127. Here the name is not trimmed, so a blank first
            ' name leaves a leading space.
            ev.Graphics.DrawString(rsPP.Fields("FirstName").Value & " " & rsPP.Fields("LastName").Value, headerFont, Brushes.Black, 127, 220)
            ev.Graphics.DrawString(rsPP.Fields("Address1").Value, headerFont, Brushes.Black, 127, 235)
            ev.Graphics.DrawString(rsPP.Fields("Address2").Value, headerFont, Brushes.Black, 127, 250)
            ev.Graphics.DrawString(rsPP.Fields("City").Value & ", " & rsPP.Fields("State").Value & " " & rsPP.Fields("Zip").Value, headerFont, Brushes.Black, 127, 265)
        Else
            ev.Graphics.DrawString(rsPP.Fields("FirstName").Value & " " & rsPP.Fields("LastName").Value, headerFont, Brushes.Black, 127, 220)
            ev.Graphics.DrawString(rsPP.Fields("Address1").Value, headerFont, Brushes.Black, 127, 235)
            ev.Graphics.DrawString(rsPP.Fields("City").Value & ", " & rsPP.Fields("State").Value & " " & rsPP.Fields("Zip").Value, headerFont, Brushes.Black, 127, 250)
        End If

        ' Summary labels start at x = 240, and their amounts are right-aligned to x = 503.
        ev.Graphics.DrawString("Total Tax: ", headerFont, Brushes.Black, 240, 65)
        ' This repeats the curTotalTax sum, so both must change together.
        ev.Graphics.DrawString(FormatCurrency(rsPP.Fields("TaxAmount").Value + curSpecialAssessment + curOtherCombined, 2), headerFont, Brushes.Black, 503, 65, TheStrFormat)
        ev.Graphics.DrawString("Less Lottery Credit Claimed: ", headerFont, Brushes.Black, 240, 80)
        ev.Graphics.DrawString(FormatCurrency(rsPP.Fields("LotteryCreditClaimed").Value, 2), headerFont, Brushes.Black, 503, 80, TheStrFormat)
        ' The "Less Tax Paid" line is derived from the other summary figures, not added up from
        ' the payment rows drawn below.
        ev.Graphics.DrawString("Less Tax Paid: ", headerFont, Brushes.Black, 240, 95)
        ' Tax paid is derived from the balances, not summed from the payment rows. For example,
        ' 1,400 total - 100 lottery credit - 300 balance due = 1,000.
        ev.Graphics.DrawString(FormatCurrency(curTotalTax - rsPP.Fields("LotteryCreditClaimed").Value - rsPP.Fields("BalanceDue").Value, 2), headerFont, Brushes.Black, 503, 95, TheStrFormat)
        ev.Graphics.DrawString("Balance Due: ", headerFont, Brushes.Black, 240, 110)
        ev.Graphics.DrawString(FormatCurrency(rsPP.Fields("BalanceDue").Value, 2), headerFont, Brushes.Black, 503, 110, TheStrFormat)

        ' Five legal-description lines are drawn at x = 590, 15 units apart.
        ev.Graphics.DrawString("Legal Description", headerFont, Brushes.Black, 590, 60)
        ev.Graphics.DrawString(rsPP.Fields("Description1").Value, headerFont, Brushes.Black, 590, 75)
        ev.Graphics.DrawString(rsPP.Fields("Description2").Value, headerFont, Brushes.Black, 590, 90)
        ev.Graphics.DrawString(rsPP.Fields("Description3").Value, headerFont, Brushes.Black, 590, 105)
        ev.Graphics.DrawString(rsPP.Fields("Description4").Value, headerFont, Brushes.Black, 590, 120)
        ev.Graphics.DrawString(rsPP.Fields("Description5").Value, headerFont, Brushes.Black, 590, 135)

        ' Assessment labels start at x = 490, and their values are right-aligned to x = 780.
        ev.Graphics.DrawString("Land Assessment: ", headerFont, Brushes.Black, 490, 170)
        ev.Graphics.DrawString(FormatCurrency(rsPP.Fields("LandAssessment").Value, 2), headerFont, Brushes.Black, 780, 170, TheStrFormat)
        ev.Graphics.DrawString("Improvement Assessment: ", headerFont, Brushes.Black, 490, 185)
        ev.Graphics.DrawString(FormatCurrency(rsPP.Fields("ImprovementAssessment").Value, 2), headerFont, Brushes.Black, 780, 185, TheStrFormat)
        ev.Graphics.DrawString("Total Assessment: ", headerFont, Brushes.Black, 490, 200)
        ' Total assessment is land plus improvement, e.g. 40,000 + 110,000 = 150,000.
        ev.Graphics.DrawString(FormatCurrency(rsPP.Fields("LandAssessment").Value + rsPP.Fields("ImprovementAssessment").Value, 2), headerFont, Brushes.Black, 780, 200, TheStrFormat)
        ev.Graphics.DrawString("EFMV: ", headerFont, Brushes.Black, 490, 215)
        ev.Graphics.DrawString(FormatCurrency(rsPP.Fields("EFMV").Value, 2), headerFont, Brushes.Black, 780, 215, TheStrFormat)
        ev.Graphics.DrawString("Special Assessments: ", headerFont, Brushes.Black, 490, 230)
        ev.Graphics.DrawString(FormatCurrency(curSpecialAssessment, 2), headerFont, Brushes.Black, 780, 230, TheStrFormat)
        ev.Graphics.DrawString("MFL/FCL: ", headerFont, Brushes.Black, 490, 245)
        ev.Graphics.DrawString(FormatCurrency(curOtherCombined, 2), headerFont, Brushes.Black, 780, 245, TheStrFormat)
        ev.Graphics.DrawString("Acreage: ", headerFont, Brushes.Black, 490, 260)
        ' Acreage is drawn as stored, without currency formatting.
        ev.Graphics.DrawString(rsPP.Fields("TotalAcres").Value, headerFont, Brushes.Black, 780, 260, TheStrFormat)


        ' The headings use two rows, matching the two data lines of each payment. Receipt Date and
        ' Operator go on the upper row. The other headings, including Check #, Batch # and the
        ' amounts, go on the lower row, even though those values print on a payment's first line.
        ev.Graphics.DrawString("Receipt Date", headerFont, Brushes.Black, theIntColumnPosition, 305)
        ev.Graphics.DrawString("Receipt Number", headerFont, Brushes.Black, theIntColumnPosition, 320)
        ev.Graphics.DrawString("Paid By", headerFont, Brushes.Black, 120, 320)
        ev.Graphics.DrawString("Check #", headerFont, Brushes.Black, 240, 320)
        ev.Graphics.DrawString("Operator", headerFont, Brushes.Black, 120, 305)
        ev.Graphics.DrawString("Batch #", headerFont, Brushes.Black, 400, 320)

        ' The amount headings are right-aligned to the same x values as the amounts below them, so
        ' the columns line up.
        ev.Graphics.DrawString("Tax Paid", headerFont, Brushes.Black, 540, 320, TheStrFormat)
        ev.Graphics.DrawString("Refund", headerFont, Brushes.Black, 630, 320, TheStrFormat)
        ev.Graphics.DrawString("Other", headerFont, Brushes.Black, 700, 320, TheStrFormat)
        ev.Graphics.DrawString("Total Paid", headerFont, Brushes.Black, 790, 320, TheStrFormat)

        ' Payment rows start at 345, just below the rule drawn at y = 343.
        TheLastY = 345

        ev.Graphics.DrawLine(ThePen, theIntColumnPosition, 343, 800, 343)

        'Print Payments
        While rsPayments.EOF = False

            ' The first line of a payment holds its date, operator, check, batch and the four
            ' amount columns.
            ev.Graphics.DrawString(rsPayments.Fields("ReceiptDate").Value, headerFont, Brushes.Black, theIntColumnPosition, TheLastY)
            ev.Graphics.DrawString(rsPayments.Fields("OperatorInitials").Value, headerFont, Brushes.Black, 120, TheLastY)
            ev.Graphics.DrawString(rsPayments.Fields("CheckNumber").Value, headerFont, Brushes.Black, 240, TheLastY)
            ev.Graphics.DrawString(rsPayments.Fields("BatchNumber").Value, headerFont, Brushes.Black, 400, TheLastY)
            ' The Tax Paid column is the payment less refund and other amounts, e.g. 500 - 20 - 30
            ' = 450. The Total Paid column shows the full 500.
            ev.Graphics.DrawString(FormatCurrency(rsPayments.Fields("AmountPaid").Value - rsPayments.Fields("RefundAmount").Value - rsPayments.Fields("OtherAmount").Value, 2), headerFont, Brushes.Black, 540, TheLastY, TheStrFormat)
            ev.Graphics.DrawString(FormatCurrency(rsPayments.Fields("RefundAmount").Value, 2), headerFont, Brushes.Black, 630, TheLastY, TheStrFormat)
            ev.Graphics.DrawString(FormatCurrency(rsPayments.Fields("OtherAmount").Value, 2), headerFont, Brushes.Black, 700, TheLastY, TheStrFormat)
            ev.Graphics.DrawString(FormatCurrency(rsPayments.Fields("AmountPaid").Value, 2), headerFont, Brushes.Black, 790, TheLastY, TheStrFormat)

            ' Each payment uses 15 + 15 + 20 = 50 units. A payment starting at 345 is followed by
            ' one at 395, then one at 445, and so on. Nothing moves the rows to a new page.
            TheLastY = TheLastY + 15

            ' The second line holds the receipt number and who paid.
            ev.Graphics.DrawString(rsPayments.Fields("ReceiptNumber").Value, headerFont, Brushes.Black, theIntColumnPosition, TheLastY)
            ev.Graphics.DrawString(rsPayments.Fields("PaidBy").Value, headerFont, Brushes.Black, 120, TheLastY)

            TheLastY = TheLastY + 15

            ev.Graphics.DrawString(rsPayments.Fields("ReceiptNote").Value, headerFont, Brushes.Black, theIntColumnPosition, TheLastY)
            ' The field value is converted to Boolean for this test. A true value adds the
            ' December notice on the note line, starting at x = 300.
            If rsPayments.Fields("PostMarkDecember").Value Then
                ev.Graphics.DrawString("This payment was postmarked in December", headerFont, Brushes.Black, 300, TheLastY)
            End If
            ' The extra 5 units separate one payment from the next.
            TheLastY = TheLastY + 20

            rsPayments.MoveNext()
        End While

        ' The closing message sits 15 units below the last payment row.
        TheLastY = TheLastY + 15

        ' The closing text comes from ServerSettings and is chosen by the same PR value as the
        ' heading.
        If rsPP.Fields("PR").Value = "P" Then
            ev.Graphics.DrawString(ServerSettings.PersonalPropertyReceiptMessage, headerFont, Brushes.Black, theIntColumnPosition, TheLastY)

        ElseIf rsPP.Fields("PR").Value = "R" Then
            ev.Graphics.DrawString(ServerSettings.RealEstateReceiptMessage, headerFont, Brushes.Black, theIntColumnPosition, TheLastY)
        End If

        ' The recordsets are closed and the drawing objects disposed only after all drawing is
        ' finished, because every block above reads from them.
        rsInfo.Close()
        rsPP.Close()
        rsPayments.Close()
        headerFont.Dispose()
        ThePen.Dispose()
        TheStrFormat.Dispose()
        sf1.Dispose()

        'tell the PrintPageEvent if more lines are to be printed
        ev.HasMorePages = False

    End Sub

End Module
