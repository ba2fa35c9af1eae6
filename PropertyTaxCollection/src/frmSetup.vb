''' <summary>
''' Lets the operator view and edit the program's configuration, which lives in four shared settings
''' objects: MunicipalitySettings, ServerSettings, LocalSettings and AutoEmailSettings. On Load,
''' LoadCombos fills the fixed drop-down lists and the printer list, then LoadScreen calls the
''' settings loaders and copies each stored value into its control. Pressing OK runs DataIsValid,
''' and only if it passes are the control values copied back field by field, the matching Save
''' routines called and the dialog closed with DialogResult.OK. Several yes/no options are kept as
''' "Y" or "N" rather than Booleans, and radio-button groups are kept as fixed strings that the load
''' and save code must spell identically. Cancel closes without saving anything, though the
''' auto-email flag is set on the shared object by its checkbox handler on every change.
''' </summary>
Public Class frmSetup

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' The caller of ShowDialog reads Cancel to learn that none of the Save routines ran.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' When validation fails, DataIsValid has already shown a message and selected the bad
        ' text, and this handler then does nothing, so no setting changes and the dialog stays
        ' open.
        If Me.DataIsValid = True Then
            ' The disabled button and wait cursor cover all the save calls below, and both are
            ' restored just before the dialog closes.
            Me.btnOK.Enabled = False
            Me.Cursor = Cursors.WaitCursor
            'Municipality Settings
            MunicipalitySettings.Municipality = Me.txtMunicipality.Text
            MunicipalitySettings.Treasurer = Me.txtTreasurer.Text
            MunicipalitySettings.Address1 = Me.txtAddress1.Text
            MunicipalitySettings.Address2 = Me.txtAddress2.Text
            MunicipalitySettings.City = Me.txtCity.Text
            MunicipalitySettings.State = Me.txtState.Text
            MunicipalitySettings.Zip = Me.txtZip.Text
            MunicipalitySettings.County = Me.txtCounty.Text
            ' Every municipality field is assigned before SaveMunicipalitySettings runs, so the
            ' save sees this screen's values.
            Call SaveMunicipalitySettings()

            'Receipt Options
            ServerSettings.TaxYear = Me.txtTaxYear.Text
            ' The combo text is assigned as it stands; the lists filled in LoadCombos offer "1" to
            ' "5" here, "A" to "J" for the type and "1" or "2" per page.
            ServerSettings.NumberOfReceiptsToPrint = Me.cboNumberOfReceiptsToPrint.Text
            ServerSettings.ReceiptType = Me.cboReceiptType.Text
            ServerSettings.ReceiptsPerPage = Me.cboReceiptsPerPage.Text
            ' Stored as the character Y or N, which LoadScreen compares against "Y" to restore the
            ' checkbox.
            If Me.chkPrintReceiptByDefault.Checked Then
                ServerSettings.PrintReceiptByDefault = "Y"c
            Else
                ServerSettings.PrintReceiptByDefault = "N"c
            End If
            ServerSettings.RealEstateReceiptMessage = Me.txtRealEstateReceiptMessage.Text
            ServerSettings.PersonalPropertyReceiptMessage = Me.txtPersonalPropertyReceiptMessage.Text
            ServerSettings.BankAcountNumber = Me.txtBankAcountNumber.Text
            ServerSettings.UseJanPostDate = chkUseJanPostDate.Checked
            ' An empty combo stores 0, otherwise the text is converted, so "15" becomes 15. The
            ' value is stored even while chkUseJanPostDate is off, because that box only disables
            ' the combo and does not clear it.
            ServerSettings.JanPostDate = CInt(IIf(String.IsNullOrEmpty(cboJanPostDate.Text), 0, cboJanPostDate.Text))
            'Payment Options
            If Me.optBalance.Checked = True Then
                ServerSettings.PaymentTypeDefault = "Balance"
            ElseIf Me.optFirstInstallment.Checked = True Then
                ServerSettings.PaymentTypeDefault = "First"
            ElseIf Me.optSecondInstallment.Checked = True Then
                ServerSettings.PaymentTypeDefault = "Second"
            ElseIf Me.optThirdInstallment.Checked = True Then
                ServerSettings.PaymentTypeDefault = "Third"
            ElseIf Me.optFourthInstallment.Checked = True Then
                ServerSettings.PaymentTypeDefault = "Fourth"
            ElseIf Me.optFifthInstallment.Checked = True Then
                ServerSettings.PaymentTypeDefault = "Fifth"
            ElseIf Me.optSixthInstallment.Checked = True Then
                ServerSettings.PaymentTypeDefault = "Sixth"
            End If

            'Search Options
            If Me.optParcelNumber.Checked = True Then
                LocalSettings.SearchDefault = "ParcelNumber"
            ElseIf optBillNumber.Checked = True Then
                LocalSettings.SearchDefault = "BillNumber"
            ElseIf optLastName.Checked = True Then
                LocalSettings.SearchDefault = "LastName"
            ElseIf optPhysicalAddress.Checked = True Then
                LocalSettings.SearchDefault = "PhysicalAddress"
            ElseIf optCheckNumber.Checked = True Then
                LocalSettings.SearchDefault = "CheckNumber"
            ElseIf optAmountPaid.Checked = True Then
                LocalSettings.SearchDefault = "AmountPaid"
            End If

            'Export Options
            If Me.rdoExportLastBatch.Checked = True Then
                LocalSettings.ExportDefault = "Export Last Batch"
            ElseIf Me.rdoExportAllBatches.Checked = True Then
                LocalSettings.ExportDefault = "Export All Batches"
            ElseIf Me.rdoExportRangeBatches.Checked = True Then
                LocalSettings.ExportDefault = "Export Range of Batches"
            End If

            ' Only two ExportTypes values can be chosen on this screen; with neither button
            ' checked ExportType is left unchanged.
            If rdoExpOriginal.Checked = True Then
                LocalSettings.ExportType = ExportTypes.Original
            ElseIf rdoExpTransDate.Checked = True Then
                LocalSettings.ExportType = ExportTypes.IncludeTransactionDate
            End If

            'Printer Options
            LocalSettings.ThePrinter = Me.cboPrinters.Text
            ' The preview options are plain Booleans in LocalSettings, unlike the Y/N strings used
            ' for most ServerSettings options.
            If Me.chkPreviewReports.Checked Then
                LocalSettings.PreviewReports = True
            Else
                LocalSettings.PreviewReports = False
            End If
            If Me.chkPreviewReceipts.Checked Then
                LocalSettings.PreviewReceipts = True
            Else
                LocalSettings.PreviewReceipts = False
            End If


            'Other Options
            LocalSettings.OperatorInitials = Me.txtOperatorSettings.Text
            ' Holds whatever path is in the box, either typed or filled in by
            ' cmdSetPetExecutable_Click.
            LocalSettings.PetExe = Me.txtPetExe.Text

            'Save Server Settings
            ServerSettings.BankCode = Me.txtBankCode.Text
            ' DataIsValid has already confirmed this text is numeric and not negative, so for
            ' example "12.5" converts to 12.5; zero is also accepted.
            ServerSettings.ReceiptNumberOffset = CDbl(Me.txtReceiptNumberOffset.Text)
            ServerSettings.BatchEditReportField = cboBatchEditReportField.Text
            ' From here through ExportOtherPayment each checkbox is stored as "Y" or "N", and
            ' LoadScreen treats any value other than "Y" as unchecked.
            If chkCreateRefundForLotteryCreditBelowZero.Checked = True Then
                ServerSettings.CreateRefundLotteryCredit = "Y"
            Else
                ServerSettings.CreateRefundLotteryCredit = "N"
            End If

            If chkDisplayForceOverpaymentButton.Checked = True Then
                ServerSettings.DisplayForceOverpaymentButton = "Y"
            Else
                ServerSettings.DisplayForceOverpaymentButton = "N"
            End If

            If chkSendRefundsFromBank.Checked = True Then
                ServerSettings.SendRefundsFromBank = "Y"
            Else
                ServerSettings.SendRefundsFromBank = "N"
            End If

            If chkUseSixPayments.Checked = True Then
                ServerSettings.UseSixPayments = "Y"
            Else
                ServerSettings.UseSixPayments = "N"
            End If

            'Export Other Payment
            If chkExportOtherPayment.Checked = True Then
                ServerSettings.ExportOtherPayment = "Y"
            Else
                ServerSettings.ExportOtherPayment = "N"
            End If

            'Auto update
            LocalSettings.AutoUpdate = chkAutoUpdate.Checked
            'Write these updated settings, otherwise the values will not be saved
            Call SaveServerSettings()
            Call SaveLocalSettings()

            ' Save auto email settings
            AutoEmailSettings.MailBody = txtMailBody.Text
            AutoEmailSettings.MailCC = txtMailCC.Text
            AutoEmailSettings.MailFrom = txtMailFrom.Text
            AutoEmailSettings.MailSmtpClient = txtMailSmtpClient.Text
            AutoEmailSettings.MailSubject = txtMailSubject.Text
            AutoEmailSettings.MailTo = txtMailTo.Text
            ' MailEnabled is written again from the checkbox here, although
            ' chkEnableAutoEmail_CheckedChanged has already kept it in step on each change.
            AutoEmailSettings.MailEnabled = chkEnableAutoEmail.Checked
            SaveAutoEmailSettings()

            ' DialogResult OK tells the caller of ShowDialog that every settings group above was
            ' saved.
            Me.btnOK.Enabled = True
            Me.Cursor = Cursors.Default
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()

        End If
    End Sub

    ''' <summary>
    ''' Checks only the receipt number offset, and on failure tells the user and selects the whole
    ''' entry so it can be retyped. For example "abc" fails the first test, "-3" fails the second,
    ''' and "0" or "12.5" pass.
    ''' </summary>
    Private Function DataIsValid() As Boolean

        If Not IsNumeric(txtReceiptNumberOffset.Text) Then
            MsgBox("The receipt number offset must be numeric", MsgBoxStyle.Information, "Property Tax Collection")
            txtReceiptNumberOffset.Select()
            txtReceiptNumberOffset.SelectAll()
            Return False
        ElseIf CDbl(txtReceiptNumberOffset.Text) < 0 Then
            MsgBox("The receipt number offset must be greater than 0", MsgBoxStyle.Information, "Property Tax Collection")
            txtReceiptNumberOffset.Select()
            txtReceiptNumberOffset.SelectAll()
            Return False
        End If

        ' Everything is OK
        Return True

    End Function

    ''' <summary>
    ''' LoadCombos must run first, because LoadScreen sets combo text to stored values that can only
    ''' match items already added, and it then overrides the index-0 defaults that LoadCombos picks.
    ''' </summary>
    Private Sub frmSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call LoadCombos()
        Call LoadScreen()
    End Sub

    ''' <summary>
    ''' Fills the fixed lists for copies to print, receipt type and receipts per page, plus the
    ''' printer list, and selects the first item of each as a starting default.
    ''' </summary>
    Private Sub LoadCombos()

        ' Used only as the index into the installed-printer collection.
        Dim X As Integer


        'Receipt: Number of receipts to print - drop down
        With Me.cboNumberOfReceiptsToPrint.Items
            .Add("1")
            .Add("2")
            .Add("3")
            .Add("4")
            .Add("5")
        End With

        ' On an empty list index 0 would be out of range and throw, which is why the items are
        ' added first.
        Me.cboNumberOfReceiptsToPrint.SelectedIndex = 0 'Must come after all the items have been added

        'Receipt: Receipt Type - drop down
        With Me.cboReceiptType.Items
            .Add("A")
            .Add("B")
            .Add("C")
            .Add("D")
            .Add("E")
            .Add("F")
            .Add("G")
            .Add("H")
            .Add("I")
            .Add("J")
        End With
        ' Selecting index 0 raises cboReceiptType_SelectedIndexChanged, which sets lblReceiptDesc
        ' to the description for "A".
        Me.cboReceiptType.SelectedIndex = 0 'Must come after all the items have been added

        'Receipt: Receipts Per Page
        With Me.cboReceiptsPerPage.Items
            .Add("1")
            .Add("2")
        End With
        Me.cboReceiptsPerPage.SelectedIndex = 0

        'Printer Options - Load Combo Box from the installed printers collection
        With Me.cboPrinters.Items
            ' "Default" is always item 0, ahead of the printer names; with two printers installed
            ' the list is Default followed by the two names at indexes 1 and 2, and index 0 is
            ' selected.
            .Add("Default")
            For X = 0 To System.Drawing.Printing.PrinterSettings.InstalledPrinters.Count - 1
                .Add(System.Drawing.Printing.PrinterSettings.InstalledPrinters.Item(X))
            Next
        End With
        Me.cboPrinters.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Copies stored settings into the controls; a control whose stored value matches no Case or
    ''' item keeps the state it already had.
    ''' </summary>
    Private Sub LoadScreen()

        ' These loaders run before any field below is read, so the controls receive stored values
        ' instead of whatever the shared objects held beforehand.
        Call LoadServerSettings()
        Call LoadMunicipalitySettings()
        Call LoadAutoEmailSettings()
        With Me
            .txtMunicipality.Text = MunicipalitySettings.Municipality
            .txtTreasurer.Text = MunicipalitySettings.Treasurer
            .txtAddress1.Text = MunicipalitySettings.Address1
            .txtAddress2.Text = MunicipalitySettings.Address2
            .txtCity.Text = MunicipalitySettings.City
            .txtState.Text = MunicipalitySettings.State
            .txtZip.Text = MunicipalitySettings.Zip
            .txtCounty.Text = MunicipalitySettings.County

            .txtTaxYear.Text = ServerSettings.TaxYear

            .cboNumberOfReceiptsToPrint.Text = ServerSettings.NumberOfReceiptsToPrint
            .cboReceiptType.Text = ServerSettings.ReceiptType

            .chkUseJanPostDate.Checked = ServerSettings.UseJanPostDate
            ' A stored JanPostDate of 0, which the OK handler writes for an empty combo, shows
            ' here as "0". Setting chkUseJanPostDate just above raises its CheckedChanged handler
            ' when the value changes, which enables or disables this combo.
            .cboJanPostDate.Text = CStr(ServerSettings.JanPostDate)

            'Receipt type
            Select Case .cboReceiptType.Text
                Case "A"
                    .lblReceiptDesc.Text = "Standard #10 Envelope"
                Case "B"
                    .lblReceiptDesc.Text = "Condensed #10 Envelope"
                Case "C"
                    .lblReceiptDesc.Text = "Old Tax Envelopee"
                Case "D"
                    .lblReceiptDesc.Text = "Standard #10 Envelope 2"
                Case "E"
                    .lblReceiptDesc.Text = "Letterhead (1.25inch)"
                Case "F"
                    .lblReceiptDesc.Text = "Like A, but 2 per page"
                Case "G"
                    .lblReceiptDesc.Text = "Like B, but 3 per page"
                Case "H"
                    .lblReceiptDesc.Text = "Like A, but do not use on network"
                Case "I"
                    .lblReceiptDesc.Text = "Like A, but first and last names are on separate lines"
                Case "J"
                    .lblReceiptDesc.Text = "Old Tax Envelopee, but adjusted"
            End Select

            If ServerSettings.PrintReceiptByDefault = "Y" Then
                .chkPrintReceiptByDefault.Checked = True
            Else
                .chkPrintReceiptByDefault.Checked = False
            End If
            .txtRealEstateReceiptMessage.Text = ServerSettings.RealEstateReceiptMessage
            .txtPersonalPropertyReceiptMessage.Text = ServerSettings.PersonalPropertyReceiptMessage
            .txtBankAcountNumber.Text = ServerSettings.BankAcountNumber

            ' Default radio button
            Select Case ServerSettings.PaymentTypeDefault
                Case "Balance"
                    .optBalance.Checked = True
                Case "First"
                    .optFirstInstallment.Checked = True
                Case "Second"
                    .optSecondInstallment.Checked = True
                Case "Third"
                    .optThirdInstallment.Checked = True
                Case "Fourth"
                    .optFourthInstallment.Checked = True
                Case "Fifth"
                    .optFifthInstallment.Checked = True
                Case "Sixth"
                    .optSixthInstallment.Checked = True
            End Select


            ' An unrecognised search default likewise leaves the search buttons untouched.
            Select Case LocalSettings.SearchDefault
                Case "ParcelNumber"
                    .optParcelNumber.Checked = True
                Case "BillNumber"
                    .optBillNumber.Checked = True
                Case "LastName"
                    .optLastName.Checked = True
                Case "PhysicalAddress"
                    .optPhysicalAddress.Checked = True
                Case "CheckNumber"
                    .optCheckNumber.Checked = True
                Case "AmountPaid"
                    .optAmountPaid.Checked = True
            End Select

            .cboPrinters.Text = LocalSettings.ThePrinter
            If LocalSettings.PreviewReports = True Then
                chkPreviewReports.Checked = True
            Else
                chkPreviewReports.Checked = False
            End If

            If LocalSettings.PreviewReceipts = True Then
                chkPreviewReceipts.Checked = True
            Else
                chkPreviewReceipts.Checked = False
            End If

            .txtOperatorSettings.Text = LocalSettings.OperatorInitials

            .txtPetExe.Text = LocalSettings.PetExe
            .txtBankCode.Text = ServerSettings.BankCode
            ' CStr turns the offset back into numeric text that DataIsValid accepts, so a stored
            ' 12.5 appears as "12.5".
            .txtReceiptNumberOffset.Text = CStr(ServerSettings.ReceiptNumberOffset)
            .cboBatchEditReportField.Text = ServerSettings.BatchEditReportField

            ' Only exactly "Y" checks the box; "N", an empty string or any other value leaves it
            ' unchecked, and the blocks below follow the same rule.
            If ServerSettings.CreateRefundLotteryCredit = "Y" Then
                .chkCreateRefundForLotteryCreditBelowZero.Checked = True
            Else
                .chkCreateRefundForLotteryCreditBelowZero.Checked = False
            End If

            If ServerSettings.DisplayForceOverpaymentButton = "Y" Then
                .chkDisplayForceOverpaymentButton.Checked = True
            Else
                .chkDisplayForceOverpaymentButton.Checked = False
            End If

            If ServerSettings.SendRefundsFromBank = "Y" Then
                .chkSendRefundsFromBank.Checked = True
            Else
                .chkSendRefundsFromBank.Checked = False
            End If

            If ServerSettings.UseSixPayments = "Y" Then
                .chkUseSixPayments.Checked = True
            Else
                .chkUseSixPayments.Checked = False
            End If

            If ServerSettings.ExportOtherPayment = "Y" Then
                .chkExportOtherPayment.Checked = True
            Else
                .chkExportOtherPayment.Checked = False
            End If

            Select Case LocalSettings.ExportDefault
                Case "Export Last Batch"
                    Me.rdoExportLastBatch.Checked = True
                Case "Export All Batches"
                    Me.rdoExportAllBatches.Checked = True
                Case "Export Range of Batches"
                    Me.rdoExportRangeBatches.Checked = True
            End Select

            ' An ExportType other than these two leaves both buttons as they were.
            If LocalSettings.ExportType = ExportTypes.Original Then
                Me.rdoExpOriginal.Checked = True
            ElseIf LocalSettings.ExportType = ExportTypes.IncludeTransactionDate Then
                rdoExpTransDate.Checked = True
            End If

            chkAutoUpdate.Checked = LocalSettings.AutoUpdate

            'Auto Email Settings
            .txtMailBody.Text = AutoEmailSettings.MailBody
            .txtMailCC.Text = AutoEmailSettings.MailCC
            .txtMailFrom.Text = AutoEmailSettings.MailFrom
            .txtMailSmtpClient.Text = AutoEmailSettings.MailSmtpClient
            .txtMailSubject.Text = AutoEmailSettings.MailSubject
            .txtMailTo.Text = AutoEmailSettings.MailTo
            ' Assigning Checked raises chkEnableAutoEmail_CheckedChanged when the value changes,
            ' which enables or disables the mail text boxes to match.
            .chkEnableAutoEmail.Checked = AutoEmailSettings.MailEnabled

        End With

    End Sub

    ''' <summary>
    ''' Runs on each selection change, including the SelectedIndex set in LoadCombos, a different
    ''' item chosen by LoadScreen, and user picks. Text outside "A" to "J" leaves the label as it
    ''' was.
    ''' </summary>
    Private Sub cboReceiptType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboReceiptType.SelectedIndexChanged

        With Me
            Select Case .cboReceiptType.Text
                Case "A"
                    .lblReceiptDesc.Text = "Standard #10 Envelope"
                Case "B"
                    .lblReceiptDesc.Text = "Condensed #10 Envelope"
                Case "C"
                    .lblReceiptDesc.Text = "Old Tax Envelope"
                Case "D"
                    .lblReceiptDesc.Text = "Standard #10 Envelope 2"
                Case "E"
                    .lblReceiptDesc.Text = "Letterhead (1.25inch)"
                Case "F"
                    .lblReceiptDesc.Text = "Like A, but 2 per page"
                Case "G"
                    .lblReceiptDesc.Text = "Like B, but 3 per page"
                Case "H"
                    .lblReceiptDesc.Text = "Like A, but do not use on network"
                Case "I"
                    .lblReceiptDesc.Text = "Like A, but first and last names are on separate lines"
                Case "J"
                    .lblReceiptDesc.Text = "Old Tax Envelopee, but adjusted"
            End Select
        End With

    End Sub

    ''' <summary>
    ''' Besides enabling the six mail text boxes only while auto email is on, it writes the shared
    ''' MailEnabled flag at once, so the flag changes even if the dialog is later cancelled.
    ''' </summary>
    Private Sub chkEnableAutoEmail_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnableAutoEmail.CheckedChanged

        If chkEnableAutoEmail.Checked = True Then
            AutoEmailSettings.MailEnabled = True
            Me.txtMailBody.Enabled = True
            Me.txtMailCC.Enabled = True
            Me.txtMailFrom.Enabled = True
            Me.txtMailSmtpClient.Enabled = True
            Me.txtMailSubject.Enabled = True
            Me.txtMailTo.Enabled = True
        Else
            AutoEmailSettings.MailEnabled = False
            Me.txtMailBody.Enabled = False
            Me.txtMailCC.Enabled = False
            Me.txtMailFrom.Enabled = False
            Me.txtMailSmtpClient.Enabled = False
            Me.txtMailSubject.Enabled = False
            Me.txtMailTo.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' The filter lists only files named PetLicensing.exe, and if the user cancels, the path box is
    ''' left unchanged. The dialog is disposed after the chosen path is copied.
    ''' </summary>
    Private Sub cmdSetPetExecutable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSetPetExecutable.Click
        Dim ofd As OpenFileDialog

        ofd = New OpenFileDialog
        ofd.Filter = "Pet Licensing|PetLicensing.exe"
        ofd.Title = "Select Pet Licensing Executable"
        If ofd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtPetExe.Text = ofd.FileName
        End If
        ofd.Dispose()

    End Sub

    Private Sub chkUseJanPostDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseJanPostDate.CheckedChanged
        ' The post-date combo can be used only while the box is checked, but its value is still
        ' read and saved by the OK handler when disabled.
        cboJanPostDate.Enabled = chkUseJanPostDate.Checked
    End Sub
End Class
