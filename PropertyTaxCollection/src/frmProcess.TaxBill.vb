Option Explicit On

Partial Public Class frmProcess
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each label read here must hold text CDbl can convert, such as the FormatCurrency output
    ''' written by this form. Example: levied $2,000.00, lottery credit $150.00, special assessments
    ''' $100.00 and woodland tax $50.00 give a total bill of $2,000.00. With $500.00 paid, the
    ''' balance due is $1,500.00.
    ''' </summary>
    Private Function CalculateTotalTaxBillAndBalanceDue() As Double
        'This Function will calculate the total tax bill and the balance due.  The result
        'will be stored in the appropriate label captions.  This function expects all
        'appropraite information is already in the appropraite label boxes that will be used
        'in the calculations. 
        'This function will also return the total tax bill amount as a double so that
        'the calling function may calculate what the first pay amount should be and
        'put that hopefully right amount in the text box. 

        'Calculate total tax bill.
        lblTotalTaxBill.Text = FormatCurrency(CDbl(lblTaxesLevied.Text) - CDbl(lblLotteryCreditClaimed.Text) + CDbl(lblTotalSpecialAssessments.Text) + CDbl(lblTotalPFCWoodlandTax.Text), 2)
        'Calculate balance due.
        Me.lblBalanceDue.Text = FormatCurrency(CDbl(Me.lblTaxesLevied.Text) - CDbl(Me.lblLotteryCreditClaimed.Text) + CDbl(Me.lblTotalSpecialAssessments.Text) + CDbl(Me.lblTotalPFCWoodlandTax.Text) - CDbl(Me.lblTotalPaid.Text), 2)
        'Copy balance due to Pay Balance Box.
        Me.lblPayBalance.Text = Me.lblBalanceDue.Text
        If Me.optBalance.Checked = True Then
            'Copy balance due to transaction amount.
            Me.txtAmountPaid.Text = Me.lblPayBalance.Text
        ElseIf Me.optFirstInstallment.Checked = True Then
            'Copy first pay to transaction amount.
            Me.txtAmountPaid.Text = Me.lblPayFirstInstallment.Text
        ElseIf Me.optSecondInstallment.Checked = True Then
            'Copy 2nd pay to transaction amount.
            Me.txtAmountPaid.Text = Me.lblPaySecondInstallment.Text
        ElseIf Me.optThirdInstallment.Checked = True Then
            'Copy 3rd pay to transaction amount.
            Me.txtAmountPaid.Text = Me.lblPayThirdInstallment.Text
        ElseIf Me.optFourthInstallment.Checked = True Then
            'Copy 4th pay to transaction amount.
            Me.txtAmountPaid.Text = Me.lblPayFourthInstallment.Text
        ElseIf Me.optFifthInstallment.Checked = True Then
            'Copy 5th pay to transaction amount.
            Me.txtAmountPaid.Text = Me.lblPayFifthInstallment.Text
        ElseIf Me.optSixthInstallment.Checked = True Then
            'Copy 6th pay to transaction amount.
            Me.txtAmountPaid.Text = Me.lblPaySixthInstallment.Text
        End If
        ' This re-reads the formatted label, so the returned total is already rounded to 2
        ' decimals.
        CalculateTotalTaxBillAndBalanceDue = CDbl(Me.lblTotalTaxBill.Text)
    End Function
    ''' <summary>
    ''' Lists up to ten special assessment slots. A slot is shown only when its code is not blank,
    ''' and each row shows code, tax and description.
    ''' </summary>
    Private Function LoadSpecialAssessments(rs As ADODB.Recordset) As double
        Dim sAddAssessmenttToTotal as Double = 0
        Dim ssc As String
        Dim litem As ListViewItem

        ' The list is cleared first so that reloading replaces the rows instead of adding to them.
        lstSpecialAssessments.Items.Clear()
        lstSpecialAssessments.BeginUpdate()
        If CustumFunctions.NoNull(rs.Fields("SpecialAssessmentCode1").Value) <> "" Then

            ssc = CStr(rs.Fields("SpecialAssessmentCode1").Value)
            litem = New ListViewItem(ssc)
            litem.SubItems.Add(FormatCurrency(rs.Fields("SpecialAssessmentTax1").Value, 2))
            litem.SubItems.Add(CustumFunctions.NoNull(rs.Fields("SpecialAssessmentDesc1").Value))
            lstSpecialAssessments.Items.Add(litem)

        End If
        If Trim(CustumFunctions.NoNull(rs.Fields("SpecialAssessmentCode2").Value)) <> "" Then

            ssc = CStr(rs.Fields("SpecialAssessmentCode2").Value)
            litem = New ListViewItem(ssc)
            litem.SubItems.Add(FormatCurrency(rs.Fields("SpecialAssessmentTax2").Value, 2))
            litem.SubItems.Add(CustumFunctions.NoNull(rs.Fields("SpecialAssessmentDesc2").Value))
            lstSpecialAssessments.Items.Add(litem)

        End If
        If Trim(CustumFunctions.NoNull(rs.Fields("SpecialAssessmentCode3").Value)) <> "" Then

            ssc = CStr(rs.Fields("SpecialAssessmentCode3").Value)
            litem = New ListViewItem(ssc)
            litem.SubItems.Add(FormatCurrency(rs.Fields("SpecialAssessmentTax3").Value, 2))
            litem.SubItems.Add(CustumFunctions.NoNull(rs.Fields("SpecialAssessmentDesc3").Value))
            lstSpecialAssessments.Items.Add(litem)

        End If
        If Trim(CustumFunctions.NoNull(rs.Fields("SpecialAssessmentCode4").Value)) <> "" Then

            ssc = CStr(rs.Fields("SpecialAssessmentCode4").Value)
            litem = New ListViewItem(ssc)
            litem.SubItems.Add(FormatCurrency(rs.Fields("SpecialAssessmentTax4").Value, 2))
            litem.SubItems.Add(CustumFunctions.NoNull(rs.Fields("SpecialAssessmentDesc4").Value))
            lstSpecialAssessments.Items.Add(litem)

        End If
        If Trim(CustumFunctions.NoNull(rs.Fields("SpecialAssessmentCode5").Value)) <> "" Then

            ssc = CStr(rs.Fields("SpecialAssessmentCode5").Value)
            litem = New ListViewItem(ssc)
            litem.SubItems.Add(FormatCurrency(rs.Fields("SpecialAssessmentTax5").Value, 2))
            litem.SubItems.Add(CustumFunctions.NoNull(rs.Fields("SpecialAssessmentDesc5").Value))
            lstSpecialAssessments.Items.Add(litem)

        End If
        If Trim(CustumFunctions.NoNull(rs.Fields("SpecialAssessmentCode6").Value)) <> "" Then

            ssc = CStr(rs.Fields("SpecialAssessmentCode6").Value)
            litem = New ListViewItem(ssc)
            litem.SubItems.Add(FormatCurrency(rs.Fields("SpecialAssessmentTax6").Value, 2))
            litem.SubItems.Add(CustumFunctions.NoNull(rs.Fields("SpecialAssessmentDesc6").Value))
            lstSpecialAssessments.Items.Add(litem)

        End If
        If Trim(CustumFunctions.NoNull(rs.Fields("SpecialAssessmentCode7").Value)) <> "" Then

            ssc = CStr(rs.Fields("SpecialAssessmentCode7").Value)
            litem = New ListViewItem(ssc)
            litem.SubItems.Add(FormatCurrency(rs.Fields("SpecialAssessmentTax7").Value, 2))
            litem.SubItems.Add(CustumFunctions.NoNull(rs.Fields("SpecialAssessmentDesc7").Value))
            lstSpecialAssessments.Items.Add(litem)

        End If
        If Trim(CustumFunctions.NoNull(rs.Fields("SpecialAssessmentCode8").Value)) <> "" Then

            ssc = CStr(rs.Fields("SpecialAssessmentCode8").Value)
            litem = New ListViewItem(ssc)
            litem.SubItems.Add(FormatCurrency(rs.Fields("SpecialAssessmentTax8").Value, 2))
            litem.SubItems.Add(CustumFunctions.NoNull(rs.Fields("SpecialAssessmentDesc8").Value))
            lstSpecialAssessments.Items.Add(litem)

        End If
        If Trim(CustumFunctions.NoNull(rs.Fields("SpecialAssessmentCode9").Value)) <> "" Then

            ssc = CStr(rs.Fields("SpecialAssessmentCode9").Value)
            litem = New ListViewItem(ssc)
            litem.SubItems.Add(FormatCurrency(rs.Fields("SpecialAssessmentTax9").Value, 2))
            litem.SubItems.Add(CustumFunctions.NoNull(rs.Fields("SpecialAssessmentDesc9").Value))
            lstSpecialAssessments.Items.Add(litem)

        End If
        If Trim(CustumFunctions.NoNull(rs.Fields("SpecialAssessmentCode10").Value)) <> "" Then

            ssc = CStr(rs.Fields("SpecialAssessmentCode10").Value)
            litem = New ListViewItem(ssc)
            litem.SubItems.Add(FormatCurrency(rs.Fields("SpecialAssessmentTax10").Value, 2))
            litem.SubItems.Add(CustumFunctions.NoNull(rs.Fields("SpecialAssessmentDesc10").Value))
            lstSpecialAssessments.Items.Add(litem)

        End If
        'Add Total Line.
        ssc = "Total:"
        ' The total row comes from lblTotalSpecialAssessments, not from adding up the rows above,
        ' so that label must be filled before this is called. Yellow sets it apart from the
        ' assessment rows.
        litem = New ListViewItem(ssc)
        litem.SubItems.Add(FormatCurrency(Me.lblTotalSpecialAssessments.Text, 2))
        litem.BackColor = Color.Yellow
        lstSpecialAssessments.Items.Add(litem)
        lstSpecialAssessments.EndUpdate()
        LoadSpecialAssessments = sAddAssessmenttToTotal
    End Function

    ''' <summary>
    ''' Lists the two forest-crop woodland slots. Each row shows code, tax, acres, value and
    ''' description, and a slot is skipped when its code is blank.
    ''' </summary>
    Private Sub LoadPFCWoodlandTax(Rs As ADODB.Recordset)
        Dim pwc As String
        Dim litem As ListViewItem


        lstPFCWoodlandTax.Items.Clear()
        lstPFCWoodlandTax.BeginUpdate()
        If Trim(CustumFunctions.NoNull(Rs.Fields("PWMCode1").Value)) <> "" Then
            pwc = CStr(Rs.Fields("PWMCode1").Value)
            litem = New ListViewItem(pwc)
            litem.SubItems.Add(FormatCurrency(Rs.Fields("PWMTax1").Value, 2))
            ' Acres are added as they come from the field, without any currency formatting.
            litem.SubItems.Add(Rs.Fields("PWMAcres1").Value)
            litem.SubItems.Add(FormatCurrency(Rs.Fields("PWMValue1").Value, 2))
            litem.SubItems.Add(CustumFunctions.NoNull(Rs.Fields("PWMDesc1").Value))
            lstPFCWoodlandTax.Items.Add(litem)
        End If

        If Trim(CustumFunctions.NoNull(Rs.Fields("PWMCode2").Value)) <> "" Then
            pwc = CStr(Rs.Fields("PWMCode2").Value)
            litem = New ListViewItem(pwc)
            litem.SubItems.Add(FormatCurrency(Rs.Fields("PWMTax2").Value, 2))
            litem.SubItems.Add(Rs.Fields("PWMAcres2").Value)
            litem.SubItems.Add(FormatCurrency(Rs.Fields("PWMValue2").Value, 2))
            litem.SubItems.Add(CustumFunctions.NoNull(Rs.Fields("PWMDesc2").Value))
            lstPFCWoodlandTax.Items.Add(litem)
        End If

        'Add Total Line.
        pwc = "Total:"
        ' As with special assessments, the total is read from lblTotalPFCWoodlandTax, so that
        ' label must be set before this runs.
        litem = New ListViewItem(pwc)
        litem.SubItems.Add(FormatCurrency(Me.lblTotalPFCWoodlandTax.Text, 2))
        litem.BackColor = Color.Yellow
        lstPFCWoodlandTax.Items.Add(litem)
        lstPFCWoodlandTax.EndUpdate()

    End Sub

    Private Sub btnCancelParcel_Click(sender As Object, e As EventArgs) Handles btnCancelParcel.Click
        'The user will not be allowed to facilitate this parcel at this time.
        modMain.glReturnToParcel = False
        ' Cancel lets the caller tell leaving this parcel apart from going back to search, which
        ' uses Abort.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub btnReturnToSearch_Click(sender As Object, e As EventArgs) Handles btnReturnToSearch.Click
        'The user will not be allowed to facilitate this parcel at this time.
        modMain.glReturnToParcel = False
        ' Abort tells the caller to go back to the search screen. Like Cancel, it clears
        ' glReturnToParcel.
        Me.DialogResult = DialogResult.Abort
        Me.Close()
    End Sub

    ''' <summary>
    ''' Sets the starting pay option, receipt, operator and batch defaults for this parcel. The
    ''' installment and balance labels must already be filled, because the amounts are compared near
    ''' the end.
    ''' </summary>
    Private Sub FigureOutPaymentTypeAndOtherOptions()
        Dim sPayType As String
        'During the process with multiple entry screens and periods of time where many parcels are entered into one data entry
        'session certain properites may be changed by the user for the convienience of repeatedly entering the same data for
        'years and check numbers.  If the user changed this information then it is stored as a global variable (gc always means global)
        'That variable is then able to be read whenever it is needed
        'The DataFromMultipleSelectedParcelScreen in a way replaces the global variables made above.

        If modMain.ServerSettings.PrintReceiptByDefault = "Y" Then
            Me.chkPrintReceipt.Checked = True
        Else
            Me.chkPrintReceipt.Checked = False
        End If

        Dim dAmountLeftToPost As Double
        If modMain.DataFromMultipleSelectedParcelScreen.MultipleParcel = True Then
            'Use Payment Type Saved last time (if any).
            sPayType = modMain.DataFromMultipleSelectedParcelScreen.PaymentType
            'copy last check number and date to text boxes 
            txtCheckNumber.Text = modMain.DataFromMultipleSelectedParcelScreen.CheckNumber
            ' The batch keeps one receipt date, which is copied into the picker for every parcel.
            dtReceiptDate.Text = modMain.DataFromMultipleSelectedParcelScreen.ReceiptDate
            ' Post and Return is turned off while a batch of parcels is being posted.
            btnPostAndReturn.Enabled = False

            ' Later parcels in a batch reuse the paid-by, print receipt and receipt note values
            ' kept from the first parcel. Saved values that are empty leave the text boxes as they
            ' are.
            If modMain.gcCurrentParcel > 1 Then
                If Not modMain.gcPaidBy = "" Then
                    txtPaidBy.Text = modMain.gcPaidBy
                End If
                ' This replaces the server default set at the top of this sub, but only for later
                ' parcels of a batch.
                chkPrintReceipt.Checked = modMain.glPrintReceipt
                'If we are working on other than the first parcel then many of the other screen options may have been saved so we will display the contents of those options from the first parcel.
                If Not gcReceiptNote = "" Then
                    txtReceiptNote.Text = modMain.gcReceiptNote
                End If

            End If

            'Show last payment type used. (if any).
        Else
            ' For a single parcel the pay type comes from the server default. The receipt date is
            ' only replaced when a saved date exists.
            sPayType = modMain.ServerSettings.PaymentTypeDefault
            If modMain.gcReceiptDate <> "" Then
                dtReceiptDate.Text = modMain.gcReceiptDate
            End If
        End If

        ' Saved operator initials win over the local setting. Initials made only of spaces count
        ' as blank.
        If Trim(gcOperatorInitials) <> "" Then
            txtOperatorInitials.Text = modMain.gcOperatorInitials
        Else
            txtOperatorInitials.Text = modMain.LocalSettings.OperatorInitials
        End If


        chkPostMarkDecember.Checked = modMain.glPMW

        ' UCase makes the match case-insensitive. A value not listed here leaves the radio buttons
        ' as they are.
        Select Case UCase(sPayType)
            Case "BALANCE"
                optBalance.Checked = True
            Case "FIRST"
                optFirstInstallment.Checked = True
            Case "SECOND"
                optSecondInstallment.Checked = True
            Case "THIRD"
                optThirdInstallment.Checked = True
            Case "FOURTH"
                optFourthInstallment.Checked = True
            Case "FIFTH"
                optFifthInstallment.Checked = True
            Case "SIXTH"
                optSixthInstallment.Checked = True
        End Select

        dAmountLeftToPost = 999999999999.0#
        If CDbl(Me.lblPayFirstInstallment.Text) < dAmountLeftToPost Then dAmountLeftToPost = CDbl(Me.lblPayFirstInstallment.Text)
        If CDbl(Me.lblPaySecondInstallment.Text) < dAmountLeftToPost Then dAmountLeftToPost = CDbl(Me.lblPaySecondInstallment.Text)
        If CDbl(Me.lblPayThirdInstallment.Text) < dAmountLeftToPost Then dAmountLeftToPost = CDbl(Me.lblPayThirdInstallment.Text)
        If CDbl(Me.lblPayFourthInstallment.Text) < dAmountLeftToPost Then dAmountLeftToPost = CDbl(Me.lblPayFourthInstallment.Text)
        If CDbl(Me.lblPayFifthInstallment.Text) < dAmountLeftToPost Then dAmountLeftToPost = CDbl(Me.lblPayFifthInstallment.Text)
        If CDbl(Me.lblPaySixthInstallment.Text) < dAmountLeftToPost Then dAmountLeftToPost = CDbl(Me.lblPaySixthInstallment.Text)
        ' Example: smallest installment $400.00 and balance due $350.00 means only the balance can
        ' be paid, so the installment options are turned off. The test is strictly less than, so a
        ' balance equal to the smallest installment keeps the installments open. This runs after
        ' the Select Case and overrides whatever pay type was restored there.
        If CDbl(Me.lblBalanceDue.Text) < dAmountLeftToPost Then
            Me.optBalance.Checked = True
            Me.optFirstInstallment.Enabled = False
            Me.optSecondInstallment.Enabled = False
            Me.optThirdInstallment.Enabled = False
            Me.optFourthInstallment.Enabled = False
            Me.optFifthInstallment.Enabled = False
            Me.optSixthInstallment.Enabled = False
        End If
        ' On the last parcel of a batch every option is locked and the amount is set to whatever
        ' is left of the batch. This must stay last because it overrides the pay option and the
        ' amount chosen above.
        If glLastParcelInMultiParcel And DataFromMultipleSelectedParcelScreen.MultipleParcel Then
            Me.optBalance.Enabled = False
            Me.optFirstInstallment.Enabled = False
            Me.optSecondInstallment.Enabled = False
            Me.optThirdInstallment.Enabled = False
            Me.optFourthInstallment.Enabled = False
            Me.optFifthInstallment.Enabled = False
            Me.optSixthInstallment.Enabled = False
            Me.optOtherAmount.Enabled = False
            Me.txtAmountPaid.Enabled = False
            Me.txtAmountPaid.Text = FormatCurrency(DataFromMultipleSelectedParcelScreen.AmountLeftToPost, 2)

        End If
    End Sub

End Class
