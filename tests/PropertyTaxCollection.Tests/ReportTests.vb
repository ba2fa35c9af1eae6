Imports System.Windows.Forms
Imports PropertyTaxCollection
Imports PropertyTaxCollection.modMain
Imports PropertyTaxCollection.modReports
Imports PropertyTaxCollection.modSpecialCodesReport

''' <summary>
''' The reports whose figures the program computes into a work table, run through the routines the
''' Reports and Batch Options items call. Reports are previewed (LocalSettings.PreviewReports): the
''' preview's report is kept as the Crystal stand-in renders it (the same text it prints) and closed,
''' so no printer is needed.
''' </summary>
Public Class ReportTests

    ''' <summary>
    ''' Parcels as the county import leaves them, and payments in three batches:
    ''' 001-0001 R SMITH JOHN 1000: woodland MFL 100 and FCL 50, specials 3 SIDEWALK 200 and W WATER 80,
    ''' lottery credit 100, 430 due; 001-0002 R JONES MARY 500, 5 Oak Ave 53170: special 12 STREET LIGHT 60;
    ''' 001-0003 R SMITH JOHN 300, the label of 001-0001; 002-0001 P ACME 400, 9 Mill Rd Kenosha 53201, 100 due.
    ''' Batch 1 (1/10-1/11): 001-0001 500 check 1001, 001-0002 100 cash, 002-0001 300 credit, a dog licence 10 cash.
    ''' Batch 2 (2/15-2/16): 001-0002 40 and 001-0003 60 on check 2002, 001-0001 100 check 3003 less a 20 check refund.
    ''' Batch 3 (3/20): 001-0002 50 cash less a 5 cash refund and 15 other.
    ''' </summary>
    Private Shared Sub Desk()
        OpenNewDatabase()
        AddParcel("001-0001", "R", "SMITH", "JOHN", 1000)
        AddParcel("001-0002", "R", "JONES", "MARY", 500)
        AddParcel("001-0003", "R", "SMITH", "JOHN", 300)
        AddParcel("002-0001", "P", "ACME", "", 400)
        Execute("Update Parcels Set " & String.Join(", ", Enumerable.Range(1, 10).Select(Function(i) $"SpecialAssessmentCode{i} = '', SpecialAssessmentDesc{i} = ''")))
        Execute("Update Parcels Set PWMCode1 = 'MFL', PWMDesc1 = 'MFL OPEN', PWMTax1 = 100, PWMCode2 = 'FCL', PWMDesc2 = 'FCL CLOSED', PWMTax2 = 50, " &
                "SpecialAssessmentCode1 = '3', SpecialAssessmentDesc1 = 'SIDEWALK', SpecialAssessmentTax1 = 200, SpecialAssessmentCode2 = 'W', SpecialAssessmentDesc2 = 'WATER', SpecialAssessmentTax2 = 80, " &
                "LotteryCreditClaimed = 100, BalanceDue = 430 Where ParcelNumber = '001-0001'")
        Execute("Update Parcels Set SpecialAssessmentCode1 = '12', SpecialAssessmentDesc1 = 'STREET LIGHT', SpecialAssessmentTax1 = 60, Address1 = '5 Oak Ave', Zip = '53170' Where ParcelNumber = '001-0002'")
        Execute("Update Parcels Set Address1 = '9 Mill Rd', City = 'Kenosha', Zip = '53201', BalanceDue = 100 Where ParcelNumber = '002-0001'")
        CreatePayment("001-0001", "John Smith", "1001", 500, 1, 1, #1/10/2024#, #1/10/2024#, "N/A", "AB", 0, "", 0, "", False, "")
        CreatePayment("001-0002", "Mary Jones", "CASH", 100, 1, 2, #1/10/2024#, #1/10/2024#, "N/A", "AB", 0, "", 0, "", False, "")
        CreatePayment("002-0001", "Acme", "CREDIT", 300, 1, 3, #1/11/2024#, #1/11/2024#, "N/A", "AB", 0, "", 0, "", False, "")
        CreatePayment("-999999", "Pet Owner", "CASH", 10, 1, 4, #1/11/2024#, #1/11/2024#, "DOG", "AB", 0, "", 0, "", False, "")
        CreatePayment("001-0002", "Mary Jones", "2002", 40, 2, 5, #2/15/2024#, #2/15/2024#, "N/A", "CD", 0, "", 0, "", False, "")
        CreatePayment("001-0003", "Mary Jones", "2002", 60, 2, 6, #2/15/2024#, #2/15/2024#, "N/A", "CD", 0, "", 0, "", False, "")
        CreatePayment("001-0001", "John Smith", "3003", 100, 2, 7, #2/16/2024#, #2/16/2024#, "N/A", "CD", 20, "CHECK", 0, "", False, "")
        CreatePayment("001-0002", "Mary Jones", "CASH", 50, 3, 8, #3/20/2024#, #3/20/2024#, "N/A", "AB", 5, "CASH", 15, "DOG TAG", False, "")
    End Sub

    ''' <summary>
    ''' Runs a report routine while a timer answers its modal forms in turn: a preview is kept (its
    ''' report's plain rendering) and closed, any other form gets the next answer. A form left without an
    ''' answer is closed and fails the test. Returns the previews' renderings.
    ''' </summary>
    Private Shared Function Run(ByVal report As Action, ByVal ParamArray answers() As Action(Of Form)) As List(Of String)
        Dim shown As New List(Of String), stray As New List(Of String)
        Dim pending As New Queue(Of Action(Of Form))(answers)
        Dim busy As Boolean
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick,
                Sub()
                    Dim top As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso f.DialogResult = DialogResult.None)
                    If busy OrElse top Is Nothing Then Return
                    busy = True
                    ' Answered from the form's own message loop, so a message box the answer raises gets its turn.
                    top.BeginInvoke(Sub()
                                        busy = False
                                        If TypeOf top Is frmReports Then
                                            shown.Add(CType(top, frmReports).Report.RenderText())
                                            top.Close()
                                        ElseIf pending.Count > 0 Then
                                            pending.Dequeue()(top)
                                        Else
                                            stray.Add(top.GetType().Name)
                                            top.Close()
                                        End If
                                    End Sub)
                End Sub
            Dim preview As Boolean = LocalSettings.PreviewReports
            LocalSettings.PreviewReports = True
            timer.Start()
            Try
                report()
            Finally
                LocalSettings.PreviewReports = preview
            End Try
        End Using
        Assert.Empty(stray)
        Assert.Empty(pending)
        Return shown
    End Function

    Private Shared Sub Click(ByVal f As Form, ByVal caption As String)
        f.Controls.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = caption).PerformClick()
    End Sub

    Private Shared Function Dates(ByVal from As Date, ByVal [to] As Date) As Action(Of Form)
        Return Sub(f)
                   Dim d As frmDateRange = CType(f, frmDateRange)
                   d.dtpFromDate.Value = from
                   d.dtpToDate.Value = [to]
                   d.btnOK.PerformClick()
               End Sub
    End Function

    ''' <summary>The rows of a table's columns (a comma list), each as its fields joined by "|" (Null as empty).</summary>
    Private Shared Function Rows(ByVal table As String, ByVal columns As String, Optional ByVal order As String = "") As String()
        Dim rs As ADODB.Recordset = cnn.Execute("Select " & columns & " From " & table & order)
        Dim names As String() = columns.Split(","c).Select(Function(c) c.Trim().Trim("["c, "]"c)).ToArray()
        Dim list As New List(Of String)
        Do Until rs.EOF
            list.Add(String.Join("|", names.Select(Function(n) CStr(If(IsDBNull(rs.Fields(n).Value), "", rs.Fields(n).Value)))))
            rs.MoveNext()
        Loop
        Return list.ToArray()
    End Function

    Private Shared Sub AssertRendered(ByVal report As String, ByVal shown As List(Of String), ByVal ParamArray lines() As String)
        Dim rendered As String() = shown.Single().Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
        Assert.Contains("Report: " & report, rendered)
        For Each line As String In lines
            Assert.Contains(line, rendered)
        Next
    End Sub

    Private Const Totals As String = "RealEstate, PersonalProperty, DogLicenses, Other, RESpecialAssessments, PFCWoodland, TotalPaymentsPosted, CashTotal, CheckTotal, TotalDeposit, [From], [To], Extra1, Extra2, Extra3, Extra4"

    <Fact>
    Public Sub TotalTaxCollectedByDateRangeRejectsAReversedRangeThenTotalsTheRange()
        Desk()
        ' A From date after the To date is refused with a message and the dialog stays open.
        Dim shown = Run(AddressOf TotalTaxCollectedReport,
                        Dates(#2/15/2024#, #1/1/2024#), Sub(f) Click(f, "OK"), Dates(#1/1/2024#, #2/15/2024#))

        AssertRendered("TotalTaxCollected", shown)
        ' Real estate 700 less specials 340 (200 + 80 + 60) and woodland 150; the 2/16 and 3/20 payments are outside.
        ' Extra1-3: check refunds, cash refunds, credit.
        Assert.Equal({"210|300|10|0|340|150|1000|110|600|1010|01/01/2024|02/15/2024|0|0|300|"}, Rows("TotalTaxCollectedReport", Totals))
    End Sub

    <Fact>
    Public Sub TotalTaxCollectedByBatchTotalsTheChosenBatch()
        Desk()
        Dim shown = Run(Sub() TotalTaxCollectedReportByBatch("2"))

        AssertRendered("TotalTaxCollectedByBatch", shown)
        ' 001-0001's 80 goes to its woodland, 001-0002's 40 to its special; Extra1-4: batch, cash refunds, check refunds, credit.
        Assert.Equal({"60|0|0|0|40|80|180|0|200|200|||2|0|20|0"}, Rows("TotalTaxCollectedReport", Totals))
    End Sub

    <Fact>
    Public Sub TotalTaxCollectedByBatchRangeTotalsTheRange()
        Desk()
        Dim shown = Run(Sub() TotalTaxCollectedReportByBatchRange("2", "3"))

        AssertRendered("TotalTaxCollectedByBatchRange", shown)
        ' Cash 50 less the 5 cash refund; Extra2-4: cash refunds, check refunds, credit.
        Assert.Equal({"70|0|0|15|60|80|210|45|200|245|2|3||5|20|0"}, Rows("TotalTaxCollectedReport", Totals))
    End Sub

    <Fact>
    Public Sub TotalTaxCollected50PercentCountsHalfOfSpecialCodes1To10()
        Desk()
        Dim shown = Run(AddressOf TotalTaxCollected50PercentReport, Dates(#1/1/2024#, #12/31/2024#))

        AssertRendered("TotalTaxCollected50PercentReport", shown)
        ' Specials: half of code 3's 200, all of code W's 80 and code 12's 60; Extra1 is the credit total.
        Assert.Equal({"420|300|10|15|240|150|1110|155|700|1155|01/01/2024|12/31/2024|300|||"}, Rows("TotalTaxCollectedReport", Totals))
    End Sub

    <Fact>
    Public Sub DepositListJoinsConsecutivePaymentsOnOneCheck()
        Desk()
        Dim shown = Run(Sub() DepositReport("2"))

        AssertRendered("Deposit", shown)
        Assert.Equal({"Mary Jones|2002|100|5|2|0|", "John Smith|3003|100|7|2|20|CHECK"},
                     Rows("DepositList", "PaidBy, CheckNumber, AmountPaid, ReceiptNumber, BatchNumber, RefundAmount, RefundType", " Order By ReceiptNumber"))

        ' A payment without a check number gets its own line, as a blank one does.
        Execute("Update Payments Set CheckNumber = Null Where ReceiptNumber = 7")
        Run(Sub() DepositReport("2"))
        Assert.Equal({"Mary Jones|2002|100|5", "John Smith||100|7"}, Rows("DepositList", "PaidBy, CheckNumber, AmountPaid, ReceiptNumber", " Order By ReceiptNumber"))
    End Sub

    <Fact>
    Public Sub SpecialAssessmentCodesPaidSplitsThePaymentsOverTheCodes()
        Desk()
        Const Paid As String = "SpecialCode, SpecialDesc, Name, ParcelNumber, TaxPaid, Misc1"
        ' Batch 2: 001-0001's 80 is taken by its woodland first.
        AssertRendered("SpecialAssessmentCodesPaid", Run(Sub() SpecialCodesReport("BATCH", "2", "", "", False)))
        Assert.Equal({"3|SIDEWALK|SMITH, JOHN|001-0001|0|Batch: 2", "W|WATER|SMITH, JOHN|001-0001|0|Batch: 2", "12|STREET LIGHT|JONES, MARY|001-0002|40|Batch: 2"}, Rows("SpecialCodesReport", Paid))

        ' Detail by date range, one code chosen.
        Dim shown = Run(Sub() SpecialCodesReport("DATERANGE", "", "01/01/2024", "02/15/2024", True, "W"))
        AssertRendered("SpecialAssessmentCodesPaidDetail", shown, "Selection: {SpecialCodesReport.SpecialCode} = 'W'")
        Assert.Equal({"3|SIDEWALK|SMITH, JOHN|001-0001|200|From: 01/01/2024 to 02/15/2024", "W|WATER|SMITH, JOHN|001-0001|80|From: 01/01/2024 to 02/15/2024", "12|STREET LIGHT|JONES, MARY|001-0002|60|From: 01/01/2024 to 02/15/2024"}, Rows("SpecialCodesReport", Paid))
    End Sub

    <Fact>
    Public Sub MFLFCLCodesPaidSplitsThePaymentsOverTheWoodlandCodes()
        Desk()
        Const Paid As String = "SpecialCode, SpecialDesc, Name, ParcelNumber, TaxPaid, Misc1"
        AssertRendered("MFLFCLCodesPaid", Run(Sub() MFLFCLCodesReport("BATCH", "2", "", "", False)))
        Assert.Equal({"MFL|MFL OPEN|SMITH, JOHN|001-0001|80|Batch: 2", "FCL|FCL CLOSED|SMITH, JOHN|001-0001|0|Batch: 2"}, Rows("SpecialCodesReport", Paid))

        AssertRendered("MFLFCLCodesPaid", Run(Sub() MFLFCLCodesReport("DATERANGE", "", "01/01/2024", "02/15/2024", False)))
        Assert.Equal({"MFL|MFL OPEN|SMITH, JOHN|001-0001|100|From: 01/01/2024 to 02/15/2024", "FCL|FCL CLOSED|SMITH, JOHN|001-0001|50|From: 01/01/2024 to 02/15/2024"}, Rows("SpecialCodesReport", Paid))
    End Sub

    <Fact>
    Public Sub TaxEscrowListNetsTheTaxOfTheSelectedParcels()
        Desk()
        Dim selected As New ListBox
        selected.Items.AddRange({"001-0001", "002-0001"})
        Dim shown = Run(Sub() TaxEscrowListBySelectedParcelsReport(selected))

        AssertRendered("TaxEscrowListBySelectedParcels", shown)
        ' Net tax 1000 + 100 + 50 + 200 + 80 less the 100 lottery credit.
        Assert.Equal({"001-0001|B-001-0001|JOHN SMITH|500|1330|900|430", "002-0001|B-002-0001| ACME|200|400|300|100"},
                     Rows("TaxEscrowListBySelectedParcelsReport", "ParcelNumber, BillNumber, Name, FirstInstallment, NetTax, TaxPaid, BalanceDue"))
    End Sub

    <Fact>
    Public Sub MailingLabelsBySelectedParcelsPropertyTypeZipRangeAndAddress()
        Desk()
        Const Labels As String = "Name, Address1, Address2, CityStateZip"
        Dim selected As New ListBox
        selected.Items.AddRange({"001-0001", "001-0003"})
        ' Selected parcels each get a label, the same one twice here.
        AssertRendered("MailingLabels", Run(Sub() MailingLabelsBySelectedParcelsReport(selected)))
        Assert.Equal({"SMITH, JOHN|1 Main St||Salem, WI 53168", "SMITH, JOHN|1 Main St||Salem, WI 53168"}, Rows("MailingLabelsReport", Labels))

        AssertRendered("MailingLabels", Run(AddressOf MailingLabelsByProperyTypeReport,
                                            Sub(f)
                                                CType(f, frmSelectPropertyType).cboPropertyType.SelectedIndex = 0
                                                Click(f, "OK")
                                            End Sub))
        Assert.Equal({"ACME|9 Mill Rd||Kenosha, WI 53201"}, Rows("MailingLabelsReport", Labels))

        ' An empty zip range is refused with a message; the repeated label of 001-0003 is left out.
        AssertRendered("MailingLabels", Run(AddressOf MailingLabelsByZipRange,
                                            Sub(f) Click(f, "OK"), Sub(f) Click(f, "OK"),
                                            Sub(f)
                                                CType(f, frmZipRange).txtZipStart.Text = "53100"
                                                CType(f, frmZipRange).txtZipEnd.Text = "53199"
                                                Click(f, "OK")
                                            End Sub))
        Assert.Equal({"JONES, MARY|5 Oak Ave||Salem, WI 53170", "SMITH, JOHN|1 Main St||Salem, WI 53168"}, Rows("MailingLabelsReport", Labels))

        AssertRendered("MailingLabels", Run(AddressOf MailingLabelsByAddress1Report,
                                            Sub(f)
                                                f.Controls.OfType(Of TextBox)().First().Text = "OAK"
                                                Click(f, "OK")
                                            End Sub))
        Assert.Equal({"JONES, MARY|5 Oak Ave||Salem, WI 53170"}, Rows("MailingLabelsReport", Labels))
    End Sub

End Class
