' Fills the payment-processing form for one parcel and keeps the amount to pay in step with the
' chosen payment option. On load, the form picks the batch to post to, fills the status bar, calls
' LoadParcelToScreen, and then applies the option and mode settings that depend on the filled
' labels. LoadParcelToScreen reads the parcel row and its nonzero payments with parameterized ADO
' commands. It passes the payment recordset to LoadPaymentHistory, which builds the history list
' and returns the net tax paid, and it uses the two sum helpers for the assessment and woodland
' totals. The installment labels it fills are the values the option handlers later copy into
' txtAmountPaid.
Option Explicit On

Imports System.Data.SqlClient
Imports DevExpress.XtraReports.UI

Partial Public Class frmProcess
    Inherits System.Windows.Forms.Form
    Private Sub optBalance_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBalance.CheckedChanged

        ' CheckedChanged fires both when a button is checked and when it is unchecked, so this
        ' test keeps the option losing selection from overwriting the amount; focus returns to the
        ' check number field either way.
        If optBalance.Checked = True Then
            ' Copies the balance label into the amount box, reformatted to two decimals, e.g.
            ' "1234.5" becomes "$1,234.50" under a US culture.
            txtAmountPaid.Text = FormatCurrency(lblPayBalance.Text, 2)
        End If
        'Make sure the screen reflects the cursor in the proper location.
        txtCheckNumber.Select()
    End Sub

    Private Sub optFirstInstallment_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optFirstInstallment.CheckedChanged

        ' Same pattern as the balance option, using the first installment label filled by
        ' LoadParcelToScreen.
        If optFirstInstallment.Checked = True Then
            txtAmountPaid.Text = FormatCurrency(lblPayFirstInstallment.Text, 2)
        End If
        'Make sure the screen reflects the cursor in the proper location.
        txtCheckNumber.Select()
    End Sub

    Private Sub optSecondInstallment_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSecondInstallment.CheckedChanged

        ' Same pattern, using the second installment label.
        If optSecondInstallment.Checked = True Then
            txtAmountPaid.Text = FormatCurrency(lblPaySecondInstallment.Text, 2)
        End If
        'Make sure the screen reflects the cursor in the proper location.
        txtCheckNumber.Select()
    End Sub

    Private Sub optThirdInstallment_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optThirdInstallment.CheckedChanged

        ' Same pattern, using the third installment label.
        If optThirdInstallment.Checked = True Then
            txtAmountPaid.Text = FormatCurrency(lblPayThirdInstallment.Text, 2)
        End If
        'Make sure the screen reflects the cursor in the proper location.
        txtCheckNumber.Select()
    End Sub

    Private Sub optOtherAmount_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optOtherAmount.CheckedChanged

        ' Clears the amount to $0.00 so the operator types the figure.
        txtAmountPaid.Text = "$0.00"

        txtCheckNumber.Select()
        ' Selecting all the check number text lets new typing replace what is already there.
        txtCheckNumber.SelectAll()
    End Sub

    ''' <summary>
    ''' Order matters here: the batch must be known before the status bar shows it, and the parcel
    ''' labels must be filled before FigureOutPaymentTypeAndOtherOptions runs.
    ''' </summary>
    Private Sub frmProcess_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Only the exact setting "Y" shows the force-overpayment button; any other value hides it.
        If ServerSettings.DisplayForceOverpaymentButton = "Y" Then
            btnForceOverpayment.Visible = True
        Else
            btnForceOverpayment.Visible = False
        End If


        ' A batch chosen elsewhere takes priority; otherwise the server settings are reloaded so
        ' the batch number read next is current.
        If glUseOtherBatch = True Then
            BatchToPostTo = gnSelectedBatchNumber
        Else
            LoadServerSettings()
            BatchToPostTo = CInt(ServerSettings.BatchNumber.ToString)
        End If

        StatusBar1.Panels(1).Text = gcParcelXofY

        ' For a multiple-parcel payment, panel 2 shows the money still left to assign; for a
        ' single parcel it is blanked.
        If DataFromMultipleSelectedParcelScreen.MultipleParcel = True Then
            StatusBar1.Panels(2).Text = "Amount Left To Post: " & FormatCurrency(DataFromMultipleSelectedParcelScreen.AmountLeftToPost, 2)
        Else
            StatusBar1.Panels(2).Text = ""
        End If

        'Load the parcel information into the front screen.
        LoadParcelToScreen()

        FigureOutPaymentTypeAndOtherOptions()

        StatusBar1.Panels(0).Text = "Current Batch: " & BatchToPostTo

        ' Runs after LoadParcelToScreen, so previous-year mode disables posting even where that
        ' method has just enabled the post buttons.
        If glPreviousYearMode = True Then
            Me.Text = "Process - PREVIOUS YEAR MODE"
            btnClaimAdjustLotteryCredit.Enabled = False
            btnPost.Enabled = False
            btnPostAndReturn.Enabled = False
            btnReprintReceipt.Enabled = False

        End If

        'Only enable this during January.
        chkPostMarkDecember.Enabled = (Date.Now.Month = 1)

        Me.BringToFront()

    End Sub

    ''' <summary>
    ''' Reads the parcel and its payments, fills every tab of the form, and sets the status message;
    ''' no result value is assigned.
    ''' </summary>
    Private Function LoadParcelToScreen() As Char
        'There should always be a parcel number to pull up
        Dim Parcel As ADODB.Recordset
        Dim PaymentHistory As ADODB.Recordset
        Dim SQL As String
        Dim TotalPaid As Double = 0
        Dim CrLf As String
        Dim Cmd As ADODB.Command
        ' Concatenating with "" turns a Nothing parcel number into an empty string.
        Dim ParcelKey As String = gcParcelToProcess & ""

        Parcel = New ADODB.Recordset

        'Load the parcel record into the screen.
        SQL = "Select * From Parcels P Where ParcelNumber = ?;"
        Cmd = New ADODB.Command
        Cmd.ActiveConnection = cnn
        Cmd.CommandText = SQL
        ' The size is held to at least 1 so an empty key still gives the parameter a positive
        ' length.
        Cmd.Parameters.Append(Cmd.CreateParameter("ParcelNumber", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(ParcelKey)), ParcelKey))
        Parcel = Cmd.Execute()


        PaymentHistory = New ADODB.Recordset

        ' Zero-amount payments are left out, and ordering by batch, receipt and payer fixes the
        ' row order of the history list.
        SQL = "Select * From Payments P Where ParcelNumber = ? AND AmountPaid<>0 Order By BatchNumber, ReceiptNumber, PaidBy;"
        Cmd = New ADODB.Command
        Cmd.ActiveConnection = cnn
        Cmd.CommandText = SQL
        Cmd.Parameters.Append(Cmd.CreateParameter("ParcelNumber", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(ParcelKey)), ParcelKey))
        PaymentHistory = Cmd.Execute()

        'Load recordset data to the screen.
        With Me
            .lblParcel.Text = CStr(Parcel.Fields("ParcelNumber").Value)
            .lblBill.Text = NoNull(Parcel.Fields("BillNumber").Value)
            .txtLastName.Text = NoNull(Parcel.Fields("LastName").Value)
            .txtFirstName.Text = NoNull(Parcel.Fields("FirstName").Value)
            .txtAddress1.Text = NoNull(Parcel.Fields("Address1").Value)
            .txtAddress2.Text = NoNull(Parcel.Fields("Address2").Value)
            .txtCity.Text = CStr(Parcel.Fields("City").Value)
            .txtState.Text = CStr(Parcel.Fields("State").Value)
            .txtZip.Text = CStr(Parcel.Fields("Zip").Value)
            .txtPhysicalAddress.Text = NoNull(Parcel.Fields("PhysicalAddress").Value)

            ' The value returned is the net tax paid, not the gross sum of payments, so
            ' lblTotalPaid shows tax only.
            TotalPaid = LoadPaymentHistory(PaymentHistory)

            .lblTaxesLevied.Text = FormatCurrency(Parcel.Fields("TaxAmount").Value, 2)
            .lblLotteryCreditClaimed.Text = FormatCurrency(Parcel.Fields("LotteryCreditClaimed").Value, 2)
            .lblTotalSpecialAssessments.Text = FormatCurrency(SumOfSpecialAssessments(Parcel), 2)
            .lblTotalPFCWoodlandTax.Text = FormatCurrency(SumOfWoodlandTax(Parcel), 2)
            .lblTotalPaid.Text = FormatCurrency(TotalPaid, 2)
            ' Called only after taxes levied, credit claimed, assessments, woodland tax and the
            ' paid amount are on screen.
            .lblTotalTaxBill.Text = FormatCurrency(CalculateTotalTaxBillAndBalanceDue(), 2)

            ' Any PR code other than R or P leaves the parcel type label as it was.
            If Parcel.Fields("PR").Value = "R" Then
                .lblParcelType.Text = "Real Estate"
            ElseIf Parcel.Fields("PR").Value = "P" Then
                .lblParcelType.Text = "Personal Property"
            End If

            .lblLandAssessment.Text = FormatCurrency(Parcel.Fields("LandAssessment").Value, 2)
            .lblImprovementAssessment.Text = FormatCurrency(Parcel.Fields("ImprovementAssessment").Value, 2)
            ' Example: a land value of 20000 plus improvements of 80000 shows $100,000.00.
            .lblTotalAssessment.Text = FormatCurrency(Parcel.Fields("LandAssessment").Value + Parcel.Fields("ImprovementAssessment").Value, 2)
            .lblEqualizedValue.Text = FormatCurrency(Parcel.Fields("EFMV").Value, 2)
            .lblPFCWoodlandTaxEqualizedValue.Text = FormatCurrency(Parcel.Fields("PWMValue1").Value + Parcel.Fields("PWMValue2").Value, 2)
            .lblTotalAcreage.Text = CStr(Parcel.Fields("TotalAcres").Value)

            CrLf = vbCrLf
            ' The five description lines are joined with CRLF, with no trailing break, and are
            ' held in fgLegalDesc rather than shown here.
            fgLegalDesc = Parcel.Fields("Description1").Value & CrLf _
            & Parcel.Fields("Description2").Value & CrLf _
            & Parcel.Fields("Description3").Value & CrLf _
            & Parcel.Fields("Description4").Value & CrLf _
            & Parcel.Fields("Description5").Value

            .lblPayFirstInstallment.Text = FormatCurrency(Parcel.Fields("FirstPayment").Value, 2)
            .lblPaySecondInstallment.Text = FormatCurrency(Parcel.Fields("SecondPayment").Value, 2)
            .lblPayThirdInstallment.Text = FormatCurrency(Parcel.Fields("ThirdPayment").Value, 2)

            ' Installments four to six pass through NoNull with "N" so that a null column is
            ' formatted as a number; the first three are formatted as stored.
            .lblPayFourthInstallment.Text = FormatCurrency(NoNull(Parcel.Fields("FourthPayment").Value, "N"), 2)
            .lblPayFifthInstallment.Text = FormatCurrency(NoNull(Parcel.Fields("FifthPayment").Value, "N"), 2)
            .lblPaySixthInstallment.Text = FormatCurrency(NoNull(Parcel.Fields("SixthPayment").Value, "N"), 2)

            LoadSpecialAssessments(Parcel)

            LoadPFCWoodlandTax(Parcel)

            lblLotteryCreditCalculated.Text = FormatCurrency(Parcel.Fields("LotteryCreditCalculated").Value, 2)
            lblLotteryCreditClaimedOnLotteryCreditTab.Text = FormatCurrency(Parcel.Fields("LotteryCreditClaimed").Value, 2)

            ' The inner trims clean each name and the outer trim drops the space when one name is
            ' blank, e.g. first "Ann " and last "Lee" gives "Ann Lee", while a blank first name
            ' gives "Lee".
            txtPaidBy.Text = Trim(Trim(NoNull(Parcel.Fields("FirstName").Value)) & " " & Trim(NoNull(Parcel.Fields("LastName").Value)))

            If glViewParcelOnly = True Or glPreviousYearMode = True Then
                btnPost.Enabled = False
                btnPostAndReturn.Enabled = False
            Else
                btnPost.Enabled = True
                btnPostAndReturn.Enabled = True
            End If
            ' lblBalanceDue is parsed back from its currency text, so "$0.00" counts as zero.
            If CDbl(lblBalanceDue.Text) = 0 Then
                lblParcelMessage.Text = "Full Payment Posted"
                Timer1.Enabled = True
            End If
            If Trim(CStr(Parcel.Fields("DelinquentCode").Value)) = "D" Then
                lblParcelMessage.Text = "Delinquent"
                Timer1.Enabled = True
            End If
            ' Checked last so that a paid and delinquent parcel ends with the combined message,
            ' overriding the two messages above.
            If CDbl(lblBalanceDue.Text) = 0 And Trim(CStr(Parcel.Fields("DelinquentCode").Value)) = "D" Then
                lblParcelMessage.Text = "Full Payment Posted/Delinquent"
                Timer1.Enabled = True
            End If

        End With

        ' Both recordsets are closed here; LoadPaymentHistory only reads its recordset through to
        ' EOF.
        PaymentHistory.Close()
        Parcel.Close()

        Parcel = Nothing
        PaymentHistory = Nothing

    End Function

    ''' <summary>
    ''' Rebuilds the payment history list from rs, one row per payment, then appends two yellow
    ''' summary rows; it returns the net tax total, not the gross total shown first.
    ''' </summary>
    Private Function LoadPaymentHistory(ByVal rs As ADODB.Recordset) As Double
        Dim lTotalPaid As Double = 0
        Dim sPaidType As String
        Dim sPetType As String
        Dim lItem As ListViewItem
        Dim TotalTaxPaid As Double = 0 'This is a separated number of just how much taxes has been paid. 
        ' As one can pay other amounts under the main window, It was becoming confusing

        lstPaymentHistory.Items.Clear()
        ' BeginUpdate stops the list from redrawing for each added row until EndUpdate below.
        lstPaymentHistory.BeginUpdate()


        Do While Not rs.EOF
            sPaidType = CStr(rs.Fields("PaidBy").Value)
            lItem = New ListViewItem(sPaidType)
            ' The subitem order must match the list view columns: check, receipt date, amount,
            ' refund, refund type, other amount, other description, receipt, batch, operator, pet
            ' type and December postmark.
            lItem.SubItems.Add(CStr(NoNull(NoNull(rs.Fields("CheckNumber").Value))))
            lItem.SubItems.Add(CStr(NoNull(rs.Fields("ReceiptDate").Value)))

            lItem.SubItems.Add(FormatCurrency(NoNull(rs.Fields("AmountPaid").Value, "N"), 2))
            lItem.SubItems.Add(FormatCurrency(NoNull(rs.Fields("RefundAmount").Value, "N"), 2))
            lItem.SubItems.Add(CStr(NoNull(NoNull(rs.Fields("RefundType").Value))))
            lItem.SubItems.Add(FormatCurrency(NoNull(rs.Fields("OtherAmount").Value, "N"), 2))
            lItem.SubItems.Add(CStr(NoNull(NoNull(rs.Fields("OtherDescription").Value))))

            lItem.SubItems.Add(CStr(NoNull(rs.Fields("ReceiptNumber").Value)))
            lItem.SubItems.Add(CStr(NoNull(rs.Fields("BatchNumber").Value)))
            lItem.SubItems.Add(CStr(NoNull(rs.Fields("OperatorInitials").Value)))

            sPetType = CStr(NoNull(rs.Fields("PetType").Value))

            ' The stored codes DOG, CAT and KENNEL get display names; every other value shows as
            ' N/A.
            Select Case sPetType
                Case "DOG"
                    lItem.SubItems.Add("Dog")
                Case "CAT"
                    lItem.SubItems.Add("Cat")
                Case "KENNEL"
                    lItem.SubItems.Add("Kennel")
                Case Else
                    lItem.SubItems.Add("N/A")

            End Select


            ' A true PostMarkDecember value shows "Yes"; anything else shows "No".
            If CBool(NoNull(rs.Fields("PostMarkDecember").Value)) = True Then
                lItem.SubItems.Add("Yes")
            Else
                lItem.SubItems.Add("No")
            End If

            lstPaymentHistory.Items.Add(lItem)

            ' The gross total adds every AmountPaid with no deductions.
            lTotalPaid += CDbl(NoNull(rs.Fields("AmountPaid").Value, "N"))

            ' This tests the stored PetType, not the displayed text, so only rows whose column
            ' holds exactly "N/A" count toward tax. Example: an amount of 500 with a refund of 20
            ' and an other amount of 30 adds 450 here, while the gross total gets 500.
            If sPetType = "N/A" Then
                TotalTaxPaid += CDbl(NoNull(rs.Fields("AmountPaid").Value, "N")) - CDbl(NoNull(rs.Fields("RefundAmount").Value, "N")) - CDbl(NoNull(rs.Fields("OtherAmount").Value, "N"))
            End If


            rs.MoveNext()
        Loop

        'Add the total
        sPaidType = "Total Amount Paid:"
        Dim lPaidToatl As New ListViewItem(sPaidType)

        lPaidToatl.SubItems.Add(FormatCurrency(lTotalPaid, 2))
        lPaidToatl.BackColor = Color.Yellow
        lstPaymentHistory.Items.Add(lPaidToatl)

        'Add the total TAXES paid line.
        sPaidType = "Total Tax Paid:"
        Dim lTaxesToatl As New ListViewItem(sPaidType)

        lTaxesToatl.SubItems.Add(FormatCurrency(TotalTaxPaid, 2))
        lTaxesToatl.BackColor = Color.Yellow
        lstPaymentHistory.Items.Add(lTaxesToatl)

        lstPaymentHistory.EndUpdate()

        ' The caller shows this net figure as the parcel's total paid.
        Return TotalTaxPaid

    End Function

    ''' <summary>
    ''' Adds the ten special assessment columns of the current parcel row, each passed through
    ''' NoNull with "N" so that a null column converts as a number.
    ''' </summary>
    Private Function SumOfSpecialAssessments(ByVal rs As ADODB.Recordset) As Double
        Dim SpecialAssessmentAmount As Double
        SpecialAssessmentAmount = CDbl(NoNull(rs.Fields("SpecialAssessmentTax1").Value, "N"))
        SpecialAssessmentAmount += CDbl(NoNull(rs.Fields("SpecialAssessmentTax2").Value, "N"))
        SpecialAssessmentAmount += CDbl(NoNull(rs.Fields("SpecialAssessmentTax3").Value, "N"))
        SpecialAssessmentAmount += CDbl(NoNull(rs.Fields("SpecialAssessmentTax4").Value, "N"))
        SpecialAssessmentAmount += CDbl(NoNull(rs.Fields("SpecialAssessmentTax5").Value, "N"))
        SpecialAssessmentAmount += CDbl(NoNull(rs.Fields("SpecialAssessmentTax6").Value, "N"))
        SpecialAssessmentAmount += CDbl(NoNull(rs.Fields("SpecialAssessmentTax7").Value, "N"))
        SpecialAssessmentAmount += CDbl(NoNull(rs.Fields("SpecialAssessmentTax8").Value, "N"))
        SpecialAssessmentAmount += CDbl(NoNull(rs.Fields("SpecialAssessmentTax9").Value, "N"))
        SpecialAssessmentAmount += CDbl(NoNull(rs.Fields("SpecialAssessmentTax10").Value, "N"))

        Return SpecialAssessmentAmount

    End Function

    ''' <summary>
    ''' Adds the two woodland tax columns of the current row, with the same NoNull handling.
    ''' </summary>
    Private Function SumOfWoodlandTax(ByVal rs As ADODB.Recordset) As Double
        Dim WoodlandTax As Double
        WoodlandTax = CDbl(NoNull(rs.Fields("PWMTax1").Value, "N"))
        WoodlandTax += CDbl(NoNull(rs.Fields("PWMTax2").Value, "N"))

        Return WoodlandTax

    End Function

End Class
