' Posts payments and adjusts lottery credits for the parcel in gcParcelToProcess, and also saves
' address changes, prints receipts and handles the form's function keys. A post click runs Post,
' which calls AllFieldsAreValid, may open frmOverpayment, then takes a receipt number, writes the
' payment rows through CreatePayment, recalculates the balance and closes the form with OK. A
' lottery credit change runs SaveLotteryCredit, AdjustFirstInstallment,
' CalculateTotalTaxBillAndBalanceDue and SetBalanceDue in that order. AdjustFirstInstallment
' depends on fgLotteryCreditClaimedOldValue being set first. Shared variables carry state between
' these steps and on to the next parcel: BatchToPostTo, ReceiptNumberStorage, OverPayment,
' TransDate and the gc/gl globals.
Option Explicit On

Imports ADODB

Partial Public Class frmProcess
    Inherits System.Windows.Forms.Form

    Private Sub btnClaimAdjustLotteryCredit_Click(sender As Object, e As EventArgs) Handles btnClaimAdjustLotteryCredit.Click

        ' The old value must be captured before any label changes, because AdjustFirstInstallment
        ' later compares the new label value against it to shift the first installment.
        fgLotteryCreditClaimedOldValue = CDbl(lblLotteryCreditClaimed.Text)

        Dim dblDefaultLotteryCreditAmount As Double

        'get the right number for the CINPUTBOX.  If we are come in from one of the readjust scenarios, we use the number
        'on the lottery credit claimed tab to set as the value for the INPUTBOX
        If CDbl(lblLotteryCreditClaimedOnLotteryCreditTab.Text) = 0 Then
            ' When no credit has been claimed yet, the calculated credit is offered; otherwise the
            ' claimed amount is offered, so a readjustment starts from what is already on file.
            dblDefaultLotteryCreditAmount = CDbl(lblLotteryCreditCalculated.Text)
        Else
            dblDefaultLotteryCreditAmount = CDbl(lblLotteryCreditClaimedOnLotteryCreditTab.Text)
        End If

        ' The FormatCurrency/CDbl round trip rounds to two places, so a calculated 123.456 is
        ' offered as 123.46.
        dblDefaultLotteryCreditAmount = CDbl(FormatCurrency(dblDefaultLotteryCreditAmount, 2))

        ' InputBox returns an empty string when the user cancels, so the Trim test below treats
        ' cancel and a blank entry alike and does nothing.
        Dim strValue As String = InputBox("Enter the amount for the lottery credit", "Lottery credit value", CStr(dblDefaultLotteryCreditAmount))

        If Trim(strValue) <> "" Then

            If IsNumeric(strValue) Then
                'Now determine if it is 0 or >0
                If CDbl(strValue) >= 0 Then

                    'OK, so now we determine if the value is the same as the current lottery credit called or different.
                    'If different, we update.  If not, we do nothing
                    If CDbl(strValue) <> fgLotteryCreditClaimedOldValue Then
                        'Only adjust if the new value does not cause the balance due to drop below 0.
                        'Otherwise, we inform the user to tell the county, and we do not change the screen.
                        If ((CDbl(lblBalanceDue.Text) - CDbl(strValue)) >= 0) Or CDbl(lblBalanceDue.Text) < 0 Then

                            lblLotteryCreditClaimedOnLotteryCreditTab.Text = FormatCurrency(strValue, 2)
                            lblLotteryCreditClaimed.Text = FormatCurrency(strValue, 2)

                            ' Order matters here. SaveLotteryCredit stores the label value,
                            ' AdjustFirstInstallment compares that label with the old value, and
                            ' the recalculation must update lblBalanceDue before SetBalanceDue
                            ' writes that label to the database.
                            SaveLotteryCredit()
                            AdjustFirstInstallment()
                            CalculateTotalTaxBillAndBalanceDue()
                            SetBalanceDue(gcParcelToProcess, CDbl(lblBalanceDue.Text))
                            TabControl1.SelectedTab = TabControl1.TabPages(0)

                        ElseIf CDbl(lblBalanceDue.Text) = 0 Then ' If we can credit the balance due

                            ' This branch is reached only when the balance is exactly zero and the
                            ' new credit is positive. The refund can be created only when the
                            ' server setting is "Y"; otherwise the user is just told to inform the
                            ' county.
                            If ServerSettings.CreateRefundLotteryCredit = "Y" Then

                                gnRetVal = CInt(MsgBox("It is recommended that you click NO, exit the parcel, delete the payment, come back here to claim the lottery credit, and then reenter the payment.  If you choose yes, a refund payment of " & FormatCurrency(Math.Abs(CDbl(lblBalanceDue.Text) - CDbl(strValue)), 2) & " will be created. Create the refund?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Property Tax Collection"))

                                If gnRetVal = vbYes Then
                                    lblLotteryCreditClaimedOnLotteryCreditTab.Text = FormatCurrency(strValue, 2)
                                    lblLotteryCreditClaimed.Text = FormatCurrency(strValue, 2)
                                    SaveLotteryCredit()
                                    ' Settings are reloaded before the receipt number is taken, so
                                    ' the refund uses current server values.
                                    LoadServerSettings()
                                    ReceiptNumberStorage = IncrementReceiptNumberAndReturnReceiptNumber()

                                    ' --- CREATE REFUND PAYMENT ---
                                    TransDate = PostDateFor(Date.Today, False)
                                    ' The refund row has an amount paid of 0 and carries the whole
                                    ' new credit as its refund amount, paid by CHECK. It uses
                                    ' BatchToPostTo as it stands and does not reread the batch
                                    ' number as Post does.
                                    CreatePayment(gcParcelToProcess, "", "", 0, BatchToPostTo, ReceiptNumberStorage, Now.ToShortDateString, TransDate, "N/A", LocalSettings.OperatorInitials, CDbl(strValue), "CHECK", 0, "", False, "")
                                    TabControl1.SelectedTab = TabControl1.TabPages(0)
                                End If
                            Else
                                gnRetVal = CInt(MsgBox("This would create a negative balance, please inform county of lottery credit change.  Give refund of lottery credit amount to Parcel owner.", MsgBoxStyle.Exclamation, "Property Tax Collection"))
                            End If
                        Else
                            gnRetVal = CInt(MsgBox("This would create a negative balance, please inform county of lottery credit change.  Give refund of lottery credit amount to Parcel owner.", MsgBoxStyle.Exclamation, "Property Tax Collection"))
                        End If
                    Else
                        gnRetVal = CInt(MsgBox("The value is the same, no change noted.", MsgBoxStyle.Information, "Property Tax Collection"))
                    End If
                Else
                    gnRetVal = CInt(MsgBox("The value must be >= 0", MsgBoxStyle.Information, "Property Tax Collection"))
                End If
            Else
                gnRetVal = CInt(MsgBox("The value must be numeric", MsgBoxStyle.Information, "Property Tax Collection"))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the claimed credit to the parcel and flags it as changed. It then adds a Payments row
    ''' holding only the parcel, the batch and today's date, so the change shows up in that batch.
    ''' </summary>
    Private Sub SaveLotteryCredit()
        Dim sql As String

        ' Doubling single quotes keeps a parcel number that contains an apostrophe inside its SQL
        ' string literal.
        sql = "Update Parcels Set LotteryCreditChanged = " & CBool(True) & ", LotteryCreditClaimed = " & CDbl(lblLotteryCreditClaimed.Text) & " Where ParcelNumber = '" & Replace(gcParcelToProcess, "'", "''") & "';"
        cnn.Execute(sql, , CommandTypeEnum.adCmdText + ExecuteOptionEnum.adExecuteNoRecords)

        ' Now create the payment row
        sql = ""
        sql = "Insert Into Payments (ParcelNumber, BatchNumber, TransactionDate) Values "
        sql = sql & "("
        sql = sql & "'" & Replace(gcParcelToProcess, "'", "''") & "', "
        sql = sql & CStr(BatchToPostTo) & ", "
        ' The #yyyy-MM-dd# form is the date literal syntax of Access SQL.
        sql = sql & "#" & Date.Now.ToString("yyyy-MM-dd") & "#"
        sql = sql & ");"
        cnn.Execute(sql, , CommandTypeEnum.adCmdText + ExecuteOptionEnum.adExecuteNoRecords)
    End Sub

    ''' <summary>
    ''' Stores the parcel's balance due, as recalculated on the screen after a lottery credit change.
    ''' </summary>
    Private Sub SetBalanceDue(ByVal ParcelNumber As String, ByVal BalanceDue As Double)
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = cnn
        ' ADO binds the ? markers by position, so the parameters must be appended in this order:
        ' balance first, then parcel number.
        cmd.CommandText = "Update Parcels Set BalanceDue = ? Where ParcelNumber = ?;"
        cmd.Parameters.Append(cmd.CreateParameter("BalanceDue", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, BalanceDue))
        ' A variable-length ADO parameter needs a nonzero size, so Math.Max keeps it at least 1,
        ' even for an empty parcel number.
        cmd.Parameters.Append(cmd.CreateParameter("ParcelNumber", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, Math.Max(1, Len(ParcelNumber)), ParcelNumber))
        cmd.Execute(, , ExecuteOptionEnum.adExecuteNoRecords)
    End Sub

    ''' <summary>
    ''' Moves the first installment by the change in lottery credit and stores the result as the
    ''' parcel's FirstPayment. Both branches compute installment + old credit - new credit. For
    ''' example, an installment of 500 with the credit going from 100 to 60 becomes 540. An
    ''' installment of 30 with the credit going from 60 to 100 gives -10 and is clamped to 0.
    ''' </summary>
    Private Sub AdjustFirstInstallment()
        Dim dblNewFirstInstallment As Double
        Dim sql As String

        ' The caller only gets here after checking that the new credit differs from the old one.
        If fgLotteryCreditClaimedOldValue <> CDbl(lblLotteryCreditClaimed.Text) Then
            If fgLotteryCreditClaimedOldValue > CDbl(lblLotteryCreditClaimed.Text) Then
                dblNewFirstInstallment = CDbl(lblPayFirstInstallment.Text) + fgLotteryCreditClaimedOldValue - CDbl(lblLotteryCreditClaimed.Text)

                If dblNewFirstInstallment >= 0 Then
                    lblPayFirstInstallment.Text = FormatCurrency(dblNewFirstInstallment, 2)
                Else
                    lblPayFirstInstallment.Text = "$0.00"
                    dblNewFirstInstallment = 0
                End If
            Else
                dblNewFirstInstallment = CDbl(lblPayFirstInstallment.Text) - (CDbl(lblLotteryCreditClaimed.Text) - fgLotteryCreditClaimedOldValue)
                If dblNewFirstInstallment >= 0 Then
                    lblPayFirstInstallment.Text = FormatCurrency(dblNewFirstInstallment, 2)
                Else
                    lblPayFirstInstallment.Text = "$0.00"
                    dblNewFirstInstallment = 0
                End If
            End If
        End If

        ' The clamped value is what gets stored, so the database and the label agree on 0 rather
        ' than on a negative amount.
        sql = "Update Parcels Set FirstPayment = " & dblNewFirstInstallment & " Where ParcelNumber = '" & Replace(gcParcelToProcess, "'", "''") & "';"
        cnn.Execute(sql, , CommandTypeEnum.adCmdText + ExecuteOptionEnum.adExecuteNoRecords)

    End Sub

    ''' <summary>
    ''' Each tick toggles the label's visibility, so it blinks at the timer's interval; Flip carries
    ''' the state from one tick to the next.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick

        lblParcelMessage.Visible = Flip

        Flip = Not Flip

    End Sub

    ''' <summary>
    ''' Posts under the multi-parcel limit or as a single parcel. While posting, every action button
    ''' is disabled to block a second click, and only those that were enabled beforehand are
    ''' re-enabled.
    ''' </summary>
    Private Sub btnPost_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPost.Click

        Dim bAllowPost As Boolean
        Dim bAllowPostAndReturn As Boolean
        Dim bAllowDoneReceipt As Boolean
        Dim bAllowCancel As Boolean
        Dim bAllowReturn As Boolean

        bAllowPost = btnPost.Enabled
        bAllowPostAndReturn = btnPostAndReturn.Enabled
        bAllowDoneReceipt = btnReprintReceipt.Enabled
        bAllowCancel = btnCancelParcel.Enabled
        bAllowReturn = btnReturnToSearch.Enabled

        btnPost.Enabled = False
        btnPostAndReturn.Enabled = False
        btnReprintReceipt.Enabled = False
        btnCancelParcel.Enabled = False
        btnReturnToSearch.Enabled = False

        If DataFromMultipleSelectedParcelScreen.MultipleParcel Then ' Screen A processing

            ' These are copied into globals before posting so the next parcel in the multi-parcel
            ' selection can reuse them.
            gcPaidBy = Me.txtPaidBy.Text
            glPrintReceipt = Me.chkPrintReceipt.Checked

            If Not AllFieldsAreValid() Then
                ' AllFieldsAreValid has already shown the message and focused the field.
            ElseIf (DataFromMultipleSelectedParcelScreen.AmountLeftToPost - CDbl(txtAmountPaid.Text)) >= 0 Then

                Dim lAttempPost As Boolean

                lAttempPost = False

                ' Post returns False on failed validation, on a cancelled overpayment dialog or in
                ' view-only modes. The remaining amount is reduced only when Post succeeds.
                lAttempPost = Post(False, False)

                If lAttempPost Then

                    ' Rounding to cents stops floating-point drift across several posts. For
                    ' example, 300.00 left minus a 120.00 payment leaves 180.00.
                    DataFromMultipleSelectedParcelScreen.AmountLeftToPost = Math.Round(DataFromMultipleSelectedParcelScreen.AmountLeftToPost - CDbl(txtAmountPaid.Text), 2)

                End If

            Else
                ' This branch is reached only after validation has passed, so the amount text is
                ' known to be numeric when the subtraction above converts it.
                gnRetVal = CInt(MsgBox("The amount you are trying to post is more than what is left in the amount paid for all the parcels you have selected.  Either change the amount you are trying to post in this payment, or delete all the payments you have made in this multi-parcel selection and start over.", MsgBoxStyle.Exclamation, "Property Tax Collection"))
            End If
        Else
            ' Post sets glReturnToParcel again on success; clearing it here also covers a post
            ' that fails.
            glReturnToParcel = False
            Post(False, False)
        End If

        If bAllowPost = True Then btnPost.Enabled = True
        If bAllowPostAndReturn = True Then btnPostAndReturn.Enabled = True
        If bAllowDoneReceipt = True Then btnReprintReceipt.Enabled = True
        If bAllowCancel = True Then btnCancelParcel.Enabled = True
        If bAllowReturn = True Then btnReturnToSearch.Enabled = True


    End Sub

    Private Sub btnPostAndReturn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPostAndReturn.Click

        ' The flag is set before Post so it is already True when Post stores it and frmMain
        ' reopens the parcel.
        glReturnToParcel = True
        If Post(True, False) Then
            gnRetVal = CInt(MsgBox("Your payment was posted", MsgBoxStyle.Information, "Property Tax Collection"))
        End If

    End Sub

    ''' <summary>
    ''' Posts the amount on the screen to the parcel and closes the form with OK; False leaves the
    ''' form open. An amount above the balance due, or any amount when forced, is first split in
    ''' frmOverpayment into refund, pet and other amounts. The tax row keeps the amount less the pet
    ''' (its refund and other amount come off the taxes paid); a pet gets its own row under the same
    ''' receipt. ReturnToParcel tells frmMain to open the parcel again.
    ''' </summary>
    Private Function Post(ByVal ReturnToParcel As Boolean, ByVal ForceOverpayment As Boolean) As Boolean
        Dim dAmountPaid As Double

        ' View-only and previous-year modes refuse to post without any message; invalid fields
        ' have already shown their own message inside AllFieldsAreValid.
        If glViewParcelOnly Or glPreviousYearMode Or Not AllFieldsAreValid() Then Return False
        dAmountPaid = Math.Round(CDbl(txtAmountPaid.Text), 2)

        ' A fresh OverPayment is built on every post so amounts from an earlier post cannot carry
        ' over. The amounts left unset keep their defaults unless the dialog fills them.
        OverPayment = New OverPaymentType With {.CheckOrCash = "", .PetType = "N/A", .OtherDescription = ""}
        ' A negative value means the payment exceeds the balance. For example, a balance of 250.00
        ' and a payment of 300.00 give -50.00, which opens the dialog.
        OverPayment.Overpayment = Math.Round(CDbl(lblBalanceDue.Text) - dAmountPaid, 2)
        If ForceOverpayment Or OverPayment.Overpayment < 0 Then
            Dim dlgOverpayment As New frmOverpayment
            If dlgOverpayment.ShowDialog() <> DialogResult.OK Then Return False
        End If

        ' The receipt number is taken now; reading it reloads the settings, so the current batch is
        ' the one open at this moment unless a batch was chosen in Edit a Batch.
        ReceiptNumberStorage = IncrementReceiptNumberAndReturnReceiptNumber()
        If Not glUseOtherBatch Then BatchToPostTo = ServerSettings.BatchNumber
        ' TransDate is shared with the refund path in btnClaimAdjustLotteryCredit_Click and is
        ' passed to both payment rows below.
        TransDate = PostDateFor(dtReceiptDate.Value.Date, chkPostMarkDecember.Checked)

        ' The tax row gets the amount paid less the pet amount. For example, 300 paid with a 20
        ' pet amount gives a 280 tax row and a 20 pet row, both under the same receipt number.
        CreatePayment(gcParcelToProcess, Trim(txtPaidBy.Text), Trim(txtCheckNumber.Text), dAmountPaid - OverPayment.PetAmount, BatchToPostTo, ReceiptNumberStorage, dtReceiptDate.Value.Date, TransDate, "N/A", Trim(txtOperatorInitials.Text), OverPayment.RefundAmount, OverPayment.CheckOrCash, OverPayment.OtherAmount, OverPayment.OtherDescription, chkPostMarkDecember.Checked, Trim(txtReceiptNote.Text))
        If OverPayment.AddPet Then CreatePayment(gcParcelToProcess, Trim(txtPaidBy.Text), Trim(txtCheckNumber.Text), OverPayment.PetAmount, BatchToPostTo, ReceiptNumberStorage, dtReceiptDate.Value.Date, TransDate, OverPayment.PetType, Trim(txtOperatorInitials.Text), 0, "", 0, "", chkPostMarkDecember.Checked, Trim(txtReceiptNote.Text))
        ' The balance is recalculated only after both rows exist, so it reflects the full payment.
        RecalculateBalanceDue(gcParcelToProcess)

        ' Kept for the next parcel, which FigureOutPaymentTypeAndOtherOptions fills from these.
        gcReceiptDate = dtReceiptDate.Text
        gcOperatorInitials = Trim(txtOperatorInitials.Text)
        gcReceiptNote = Trim(txtReceiptNote.Text)
        glPMW = chkPostMarkDecember.Checked
        DataFromMultipleSelectedParcelScreen.CheckNumber = Trim(txtCheckNumber.Text)
        DataFromMultipleSelectedParcelScreen.ReceiptDate = dtReceiptDate.Text

        If chkPrintReceipt.Checked Then
            ' Val turns a blank or non-numeric setting into 0, and Math.Max then raises it to 1. A
            ' setting of "3" prints three copies.
            For i As Integer = 1 To Math.Max(1, CInt(Val(ServerSettings.NumberOfReceiptsToPrint)))
                PrintReceipt(gcParcelToProcess, modReports.PrintAction.Print)
            Next
        End If

        glReturnToParcel = ReturnToParcel
        ' Setting DialogResult closes the modally shown form, and its caller reads
        ' glReturnToParcel.
        Me.DialogResult = DialogResult.OK
        Return True
    End Function

    ''' <summary>
    ''' The date a payment counts on: Dec 31 of the year before when postmarked in December, Jan 31
    ''' for a receipt from Feb 1 to the setup's "Post Feb. Payments in Jan. until" day, otherwise
    ''' the receipt date.
    ''' </summary>
    Friend Shared Function PostDateFor(ByVal dReceiptDate As Date, ByVal bPostMarkDecember As Boolean) As Date
        ' The postmark rule takes precedence over the February rule. A receipt from January of
        ' year Y counts on Dec 31 of year Y-1.
        If bPostMarkDecember Then Return DateSerial(dReceiptDate.Year - 1, 12, 31)
        ' With a JanPostDate of 10, a receipt on Feb 7 counts on Jan 31 of the same year, while
        ' one on Feb 11 keeps its own date.
        If ServerSettings.UseJanPostDate And dReceiptDate.Month = 2 And dReceiptDate.Day <= ServerSettings.JanPostDate Then Return DateSerial(dReceiptDate.Year, 1, 31)
        Return dReceiptDate.Date
    End Function

    ''' <summary>
    ''' The fields are checked in this order: paid by, numeric amount, amount above zero, receipt
    ''' date not after today. The first failure shows its message, focuses that field and returns
    ''' False. Only a full pass returns True, from inside the nested checks.
    ''' </summary>
    Private Function AllFieldsAreValid() As Boolean

        Dim bAllFieldsAreOK As Boolean

        bAllFieldsAreOK = False

        If Trim(txtPaidBy.Text) <> "" Then
            If IsNumeric(txtAmountPaid.Text) Then
                If CDbl(txtAmountPaid.Text) > 0 Then
                    ' Only the date parts are compared, so a receipt dated today passes.
                    If dtReceiptDate.Value.Date <= Now.Date Then
                        Return True
                    Else
                        gnRetVal = CInt(MsgBox("The receipt date cannot be later than today", MsgBoxStyle.Exclamation, "Property Tax Collection"))
                        dtReceiptDate.Select()
                    End If
                Else
                    gnRetVal = CInt(MsgBox("The amount paid must be greater then zero", MsgBoxStyle.Exclamation, "Property Tax Collection"))
                    txtAmountPaid.Select()
                    txtAmountPaid.SelectAll()
                End If
            Else
                gnRetVal = CInt(MsgBox("The amount paid must be numeric", MsgBoxStyle.Exclamation, "Property Tax Collection"))
                txtAmountPaid.Select()
                txtAmountPaid.SelectAll()
            End If
        Else
            gnRetVal = CInt(MsgBox("Paid by cannot be blank", MsgBoxStyle.Exclamation, "Property Tax Collection"))
            txtPaidBy.Select()
        End If

        Return bAllFieldsAreOK

    End Function

    Private Sub chkCash_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkCash.CheckedChanged

        ' The other box is unchecked first, and its handler clears the check number. The text is
        ' set afterward so "CASH" is not wiped out. The field is enabled just long enough to take
        ' the text, then locked.
        If chkCash.Checked = True Then
            chkCredit.Checked = False
            txtCheckNumber.Enabled = True
            txtCheckNumber.Text = "CASH"
            txtCheckNumber.Enabled = False
        Else
            ' Unchecking clears the placeholder text and reopens the field for a real check
            ' number.
            txtCheckNumber.Text = ""
            txtCheckNumber.Enabled = True
        End If
    End Sub

    Private Sub chkCredit_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkCredit.CheckedChanged

        If chkCredit.Checked = True Then
            ' This mirrors chkCash: the cash box is cleared before "CREDIT" is written, so its
            ' handler's clearing comes first.
            chkCash.Checked = False
            txtCheckNumber.Enabled = True
            txtCheckNumber.Text = "CREDIT"
            txtCheckNumber.Enabled = False
        Else
            txtCheckNumber.Text = ""
            txtCheckNumber.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Reprints the parcel's receipt and closes the form with Abort and no return to the parcel, so
    ''' nothing is posted.
    ''' </summary>
    Private Sub btnReprintReceipt_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnReprintReceipt.Click

        PrintReceipt(gcParcelToProcess, modReports.PrintAction.Print)
        glReturnToParcel = False
        Me.DialogResult = DialogResult.Abort
        Me.Close()

    End Sub

    ''' <summary>
    ''' Saves the owner name and addresses only when at least one of the eight fields differs from
    ''' the Parcels row. Each change is logged in ChangedAddresses before the parcel is updated.
    ''' </summary>
    Private Sub btnSaveNewAddress_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSaveNewAddress.Click

        Dim rsUpdate As New Recordset
        Dim rs As New Recordset
        Dim sql As String

        sql = "Select * From Parcels Where ParcelNumber = '" & Replace(gcParcelToProcess, "'", "''") & "';"
        rsUpdate.Open(sql, cnn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        Try

        If Trim(NoNull(rsUpdate.Fields("LastName").Value)) <> Trim(txtLastName.Text) Or Trim(NoNull(rsUpdate.Fields("FirstName").Value)) <> Trim(txtFirstName.Text) Or Trim(NoNull(rsUpdate.Fields("Address1").Value)) <> Trim(txtAddress1.Text) Or Trim(NoNull(rsUpdate.Fields("Address2").Value)) <> Trim(txtAddress2.Text) Or Trim(CStr(rsUpdate.Fields("City").Value)) <> Trim(txtCity.Text) Or Trim(CStr(rsUpdate.Fields("State").Value)) <> Trim(txtState.Text) Or Trim(CStr(rsUpdate.Fields("Zip").Value)) <> Trim(txtZip.Text) Or Trim(NoNull(rsUpdate.Fields("PhysicalAddress").Value)) <> Trim(txtPhysicalAddress.Text) Then

            sql = "Select * From ChangedAddresses Where ParcelNumber = '" & Replace(gcParcelToProcess, "'", "''") & "';"
            rs.Open(sql, cnn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

            ' Old values are written only when the parcel has no log row yet, so repeated edits
            ' keep the first recorded address as Old and overwrite only the New values.
            If rs.EOF Then
                rs.AddNew()
                rs.Fields("ParcelNumber").Value = gcParcelToProcess
                rs.Fields("OldLastName").Value = Trim(NoNull(rsUpdate.Fields("LastName").Value))
                rs.Fields("OldFirstName").Value = Trim(NoNull(rsUpdate.Fields("FirstName").Value))
                rs.Fields("OldAddress1").Value = Trim(NoNull(rsUpdate.Fields("Address1").Value))
                rs.Fields("OldAddress2").Value = Trim(NoNull(rsUpdate.Fields("Address2").Value))
                rs.Fields("OldCity").Value = Trim(CStr(rsUpdate.Fields("City").Value))
                rs.Fields("OldState").Value = Trim(CStr(rsUpdate.Fields("State").Value))
                rs.Fields("OldZip").Value = Trim(CStr(rsUpdate.Fields("Zip").Value))
                rs.Fields("OldPhysicalAddress").Value = Trim(NoNull(rsUpdate.Fields("PhysicalAddress").Value))
            End If

            rs.Fields("NewLastName").Value = Trim(txtLastName.Text)
            rs.Fields("NewFirstName").Value = Trim(txtFirstName.Text)
            rs.Fields("NewAddress1").Value = Trim(txtAddress1.Text)
            rs.Fields("NewAddress2").Value = Trim(txtAddress2.Text)
            rs.Fields("NewCity").Value = Trim(txtCity.Text)
            rs.Fields("NewState").Value = Trim(txtState.Text)
            rs.Fields("NewZip").Value = Trim(txtZip.Text)
            rs.Fields("NewPhysicalAddress").Value = Trim(txtPhysicalAddress.Text)

            rs.Fields("Date").Value = Now.ToShortDateString
            rs.Update()
            rs.Close()
            rs = Nothing

            rsUpdate.Fields("LastName").Value = Trim(txtLastName.Text)
            rsUpdate.Fields("FirstName").Value = Trim(txtFirstName.Text)
            rsUpdate.Fields("Address1").Value = Trim(txtAddress1.Text)
            rsUpdate.Fields("Address2").Value = Trim(txtAddress2.Text)
            rsUpdate.Fields("City").Value = Trim(txtCity.Text)
            rsUpdate.Fields("State").Value = Trim(txtState.Text)
            rsUpdate.Fields("Zip").Value = Trim(txtZip.Text)
            rsUpdate.Fields("PhysicalAddress").Value = Trim(txtPhysicalAddress.Text)
            rsUpdate.Update()
            rsUpdate.Close()
            rsUpdate = Nothing

            gnRetVal = CInt(MsgBox("Address updated", MsgBoxStyle.Information, "Property Tax Collection"))
        Else
            gnRetVal = CInt(MsgBox("No changes were noted", MsgBoxStyle.Information, "Property Tax Collection"))
        End If
        Finally
            ' When nothing changed, rsUpdate is still open at this point, and this closes it;
            ' after an update it has already been closed and released.
            If rsUpdate IsNot Nothing AndAlso rsUpdate.State = ObjectStateEnum.adStateOpen Then rsUpdate.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Only numeric text is reformatted, so bad input stays visible for AllFieldsAreValid to
    ''' reject.
    ''' </summary>
    Private Sub txtAmountPaid_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtAmountPaid.Leave
        If IsNumeric(txtAmountPaid.Text) Then
            txtAmountPaid.Text = FormatCurrency(txtAmountPaid.Text, 2)
        End If

    End Sub

    Private Sub btnViewLegalDesc_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnViewLegalDesc.Click

        MsgBox(fgLegalDesc, MsgBoxStyle.Information, "Property Tax Collection")

    End Sub

    ''' <summary>
    ''' Maps F1 to F12 onto the form's options, toggles and buttons, so posting can be done from the
    ''' keyboard.
    ''' </summary>
    Protected Overrides Sub OnKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)

        Select Case e.KeyCode
            Case Keys.F1
                optBalance.PerformClick()
            Case Keys.F2
                optFirstInstallment.PerformClick()
            Case Keys.F3
                optSecondInstallment.PerformClick()
            Case Keys.F4
                optThirdInstallment.PerformClick()
            Case Keys.F5
                chkCash.Checked = Not chkCash.Checked
            Case Keys.F6
                chkPrintReceipt.Checked = Not chkPrintReceipt.Checked
            Case Keys.F7
                ' The December postmark toggle works only during January, which is when a December
                ' postmark can apply to a payment being received.
                If Date.Now.Month = 1 Then
                    chkPostMarkDecember.Checked = Not chkPostMarkDecember.Checked
                End If
            Case Keys.F8
                btnPost.PerformClick()
            Case Keys.F9
                btnPostAndReturn.PerformClick()
            Case Keys.F10
                btnReprintReceipt.PerformClick()
            Case Keys.F11
                btnCancelParcel.PerformClick()
            Case Keys.F12
                btnReturnToSearch.PerformClick()
        End Select

    End Sub


    ''' <summary>
    ''' Forcing opens the overpayment dialog even when the amount does not exceed the balance. The
    ''' global flag is reset after Post whatever its result.
    ''' </summary>
    Private Sub btnForceOverpayment_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnForceOverpayment.Click

        glOverPaymentWasForced = True
        Post(False, True)
        glOverPaymentWasForced = False

    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both check and uncheck, so focus moves to the check number either
    ''' way, but the amount is filled only on check.
    ''' </summary>
    Private Sub optFourthInstallment_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optFourthInstallment.CheckedChanged

        If optFourthInstallment.Checked Then
            txtAmountPaid.Text = FormatCurrency(lblPayFourthInstallment.Text, 2)
        End If

        txtCheckNumber.Select()

    End Sub

    Private Sub optFifthInstallment_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optFifthInstallment.CheckedChanged

        If optFifthInstallment.Checked Then
            txtAmountPaid.Text = FormatCurrency(lblPayFifthInstallment.Text, 2)
        End If

        txtCheckNumber.Select()

    End Sub

    Private Sub optSixthInstallment_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optSixthInstallment.CheckedChanged

        If optSixthInstallment.Checked Then
            txtAmountPaid.Text = FormatCurrency(lblPaySixthInstallment.Text, 2)
        End If

        txtCheckNumber.Select()

    End Sub

    ''' <summary>
    ''' Works like the reprint button, but sends the receipt to PDF instead of the printer.
    ''' </summary>
    Private Sub btnPdfReceipt_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPdfReceipt.Click

        PrintReceipt(gcParcelToProcess, modReports.PrintAction.PDF)
        glReturnToParcel = False
        Me.DialogResult = DialogResult.Abort
        Me.Close()
    End Sub


End Class
