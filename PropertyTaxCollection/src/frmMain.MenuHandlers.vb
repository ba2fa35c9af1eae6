' Handles the main form's menu items and buttons for batch work, imports and exports, switching
' between the current and previous year databases, reports, mailing labels and receipts. Many
' handlers follow one path: they open a modal dialog, check its DialogResult, and then read the
' choice from globals such as gnSelectedBatchNumber, BatchRange or DateRange once the dialog has
' closed. State is shared through module-level values: the open ADODB connection cnn,
' ServerSettings (refreshed by LoadServerSettings before the batch number is used),
' glUseOtherBatch and glPreviousYearMode. After actions that can change payments or parcels,
' handlers re-run SearchForParcels and return focus to txtSearchData with its text selected.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds up the balance due and the first, second and third payments over every parcel in the
    ''' selected parcels list, reading each parcel's row from the Parcels table, and stores the sums
    ''' in DataForMultipleSelectedParcelScreen. For example, two selected parcels with balances of
    ''' 100 and 250 leave TotalBalance at 350. A parcel number that has no row in Parcels adds
    ''' nothing to the totals.
    ''' </summary>
    Private Sub CalculateValuesForMultipleParcelSelectionScreen()
        Dim NumItems As Short
        Dim xRS As ADODB.Recordset = Nothing
        Dim SelectQuery As String

        ' The count, not the label's "N Parcels Selected" text, which does not convert to a number.
        DataForMultipleSelectedParcelScreen.NumberOfParcelsSelected = lstSelectedItems.Items.Count

        ' The totals are zeroed first because the structure still holds the sums from the previous
        ' call, and the loop below only adds to them.
        With DataForMultipleSelectedParcelScreen
            .TotalBalance = 0
            .TotalFirst = 0
            .TotalSecond = 0
            .TotalThird = 0
        End With

        'add up balance and payments
        For NumItems = 0 To lstSelectedItems.Items.Count - 1
            ' Each parcel number passes through the global gcParcelToProcess, so after the loop
            ' that global holds the last parcel in the list.
            gcParcelToProcess = lstSelectedItems.Items(NumItems)

            'get parcel data from parcels table
            SelectQuery = "Select * From Parcels Where ParcelNumber = '" & Replace(gcParcelToProcess, "'", "''") & "';"
            ' The recordset for the previous parcel is closed before the variable takes the next
            ' one. On the first pass the variable is still Nothing, so nothing is closed.
            If Not xRS Is Nothing Then xRS.Close()
            xRS = cnn.Execute(SelectQuery)
            With xRS
                If Not .EOF Then
                    ' Only the first row returned for a parcel number is added to the totals.
                    DataForMultipleSelectedParcelScreen.TotalBalance = DataForMultipleSelectedParcelScreen.TotalBalance + !BalanceDue.Value
                    DataForMultipleSelectedParcelScreen.TotalFirst = DataForMultipleSelectedParcelScreen.TotalFirst + !FirstPayment.Value
                    DataForMultipleSelectedParcelScreen.TotalSecond = DataForMultipleSelectedParcelScreen.TotalSecond + !SecondPayment.Value
                    DataForMultipleSelectedParcelScreen.TotalThird = DataForMultipleSelectedParcelScreen.TotalThird + !ThirdPayment.Value
                End If
            End With
        Next

        ' The loop closes only the earlier recordsets, so the one for the last parcel is closed
        ' here.
        xRS.Close()
        xRS = Nothing

        Exit Sub

    End Sub

    ''' <summary>
    ''' Opens the add pet dialog modally. Afterwards focus returns to the search box with its text
    ''' selected, so the next search can be typed straight over it.
    ''' </summary>
    Private Sub btnLicensePet_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLicensePet.Click
        Dim dlgAddPet As New frmAddPet

        dlgAddPet.ShowDialog()

        'refocus on search data text
        txtSearchData.Select()
        txtSearchData.SelectAll()

        Exit Sub

    End Sub

    ''' <summary>
    ''' After a closed batch has been edited, the working batch display, the search results and the
    ''' selected parcels are all refreshed, because the edit may have changed the payments they
    ''' show.
    ''' </summary>
    Private Sub mnuEditBatch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditBatch.Click
        'purpose to edit a closed batch
        Dim dlgChooseBatch As New frmChooseBatch

        dlgChooseBatch.ShowDialog()

        ' A Cancel in the batch chooser leaves everything as it was.
        If dlgChooseBatch.DialogResult = Windows.Forms.DialogResult.OK Then
            'edit batch screen
            Dim dlgEditBatch As New frmEditBatch

            dlgEditBatch.ShowDialog()
            ' Mono raises no Activated when a dialog closes; this shows the working batch.
            frmMain_Activated(Me, EventArgs.Empty)

            ' The search is re-run only when the box holds more than spaces, so a blank box runs
            ' no search.
            If Trim(txtSearchData.Text) <> "" Then
                'search data present
                SearchForParcels() 'reexecute the search
            End If

            'reset parcel selections
            GetSelectedItems()

            'refocus on search data text
            txtSearchData.Select()
            txtSearchData.SelectAll()

        End If

        Exit Sub

    End Sub

    ''' <summary>
    ''' Closes the current batch: it prints the batch's report and then advances the server's batch
    ''' number, asking the user first.
    ''' </summary>
    Private Sub mnuCloseAndPrintBatch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCloseAndPrintBatch.Click
        ' The settings are reloaded first so that the batch number shown in the question, and the
        ' one closed, is the latest stored value rather than one read earlier.
        LoadServerSettings()

        ' When the sender is Nothing, no question is asked and the value gnRetVal already holds
        ' decides the outcome. A caller that wants the batch closed must set it to
        ' MsgBoxResult.Yes beforehand.
        If Not eventSender Is Nothing Then
            gnRetVal = MsgBox("Close and print batch " & ServerSettings.BatchNumber.ToString, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Property Tax Collection")
        End If

        'if return value=6 yes and 7 is no
        If gnRetVal = MsgBoxResult.Yes Then
            ' A batch with no payments is refused, so the batch number is not advanced past an
            ' empty batch.
            If PaymentsExist(ServerSettings.BatchNumber) Then
                'show wait screen
                Dim dlgWait As New frmWait

                ' The wait screen is shown modeless, and DoEvents lets it paint before the report
                ' work ties up the UI thread.
                dlgWait.Show()
                System.Windows.Forms.Application.DoEvents()
                ' The order matters. The report is made for the batch number before it is
                ' incremented, and if BatchReport or IncrementBatchNumber throws, the steps after
                ' it are skipped and the error text is shown instead.
                Try
                    'create report file
                    BatchReport(ServerSettings.BatchNumber, "PRINT")

                    'increment server setting
                    IncrementBatchNumber()

                    'display the new batch number
                    DisplayBatch()
                Catch
                    dlgWait.Close()
                    MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Property Tax Collection")
                Finally
                    dlgWait.Close()
                End Try

            Else
                gnRetVal = MsgBox("You cannot close a batch that does not have payments in it.", MsgBoxStyle.Exclamation, "Property Tax Collection")
            End If
        End If


    End Sub

    ''' <summary>
    ''' Serves both the manual and the automatic county transfer items. The automatic item is
    ''' visible only when AutoEmailSettings.MailEnabled is set, as frmMain_Activated arranges.
    ''' </summary>
    Private Sub mnuTransferDataToCounty_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTransferDataToCounty.Click, mnuTransferDataToCountyAuto.Click
        ' gcExportType is set before the range dialog opens and is still set when CountyExport
        ' runs.
        gcExportType = "COUNTY"
        'open dialog box to determine range of batches to export
        Dim dlgSelectBatchRange As New frmSelectBatchRange

        dlgSelectBatchRange.ShowDialog()

        ' A cancelled range dialog exports nothing. The wait cursor is shown only while the export
        ' runs.
        If dlgSelectBatchRange.DialogResult = Windows.Forms.DialogResult.OK Then
            Cursor = Cursors.WaitCursor

            CountyExport()

            Cursor = Cursors.Default
        End If

        Exit Sub

    End Sub

    ''' <summary>
    ''' Lottery credits go through the same CountyExport as the county transfer and are told apart
    ''' by gcExportType. No range dialog is shown, so BatchExport.ExportType is set to "ALL" here
    ''' instead.
    ''' </summary>
    Private Sub mnuTransferLotteryCredits_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTransferLotteryCredits.Click
        gcExportType = "LOTTERY"
        'no need to use export screen because all lottery credits will be exported
        BatchExport.ExportType = "ALL"

        Cursor = Cursors.WaitCursor

        CountyExport()

        Cursor = Cursors.Default

        Exit Sub

    End Sub



    ''' <summary>
    ''' Imports the third-party data file. The import is allowed only while the current batch holds
    ''' no payments, so a batch in progress must be closed and printed first.
    ''' </summary>
    Private Sub mnuImportDateFromThirdParty_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuImportDateFromThirdParty.Click
        gcImportCountyOrThirdParty = "3RDPARTY"

        Dim rsImportCheck As New ADODB.Recordset
        Dim qImportCheck As String

        ' The settings are reloaded so the payment check below uses the current batch number.
        LoadServerSettings()
        'test to see if any payments in this batch
        qImportCheck = "Select * From Payments Where BatchNumber = " & ServerSettings.BatchNumber & ";"
        rsImportCheck = cnn.Execute(qImportCheck)

        ' EOF straight after the query means the current batch has no payment rows.
        If rsImportCheck.EOF Then
            'account for files selected in dlgimportfile
            Dim dlgImportFile As New frmChooseImportFile

            dlgImportFile.ShowDialog()

            If dlgImportFile.DialogResult = System.Windows.Forms.DialogResult.OK Then

                'check filename has to be 3rdparty.dat
                Cursor = Cursors.WaitCursor
                ' Only the last 12 characters of the chosen path are compared, upper-cased. A path
                ' ending in "3rdparty.dat" passes, while a path ending in "import.dat" is refused.
                If UCase(Microsoft.VisualBasic.Right(gcImportFile, 12)) <> "3RDPARTY.DAT" Then
                    Cursor = Cursors.Default
                    MsgBox("Error:Import Failed... 3RDPARTY.DAT is the only file that can be imported", , "Property Tax Collection")
                    ' This early exit skips the close at the end of the method, so it closes the
                    ' check recordset itself.
                    rsImportCheck.Close()
                    rsImportCheck = Nothing
                    Exit Sub
                End If

                ImportThirdParty(gcImportFile)

                Cursor = Cursors.Default

                gnRetVal = MsgBox("Import Complete", MsgBoxStyle.Information, "Property Tax Collection")
            End If 'cancel was chosen
        Else
            gnRetVal = MsgBox("Close and print the current batch before using this function", MsgBoxStyle.Exclamation, "Property Tax Collection")
        End If

        ' Every other path reaches this close, including a Cancel in the file dialog and a batch
        ' that already has payments.
        rsImportCheck.Close()
        rsImportCheck = Nothing

    End Sub


    ''' <summary>
    ''' Follows the same pattern as the county transfer: it sets gcExportType, asks for the batch
    ''' range, and runs ThirdPartyExport only on OK.
    ''' </summary>
    Private Sub mnuTransferDataToThirdParty_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTransferDataToThirdParty.Click
        gcExportType = "3RDPARTY"
        'open dialog box to determine range of batches to export
        Dim dlgSelectBatchRange As New frmSelectBatchRange

        dlgSelectBatchRange.ShowDialog()

        If dlgSelectBatchRange.DialogResult = Windows.Forms.DialogResult.OK Then
            Cursor = Cursors.WaitCursor

            ThirdPartyExport()

            Cursor = Cursors.Default
        End If

        Exit Sub

    End Sub

    ''' <summary>
    ''' Switches the form to the previous year's database. While that mode is on, it disables
    ''' backup, restore, setup, database, batch, report, miscellaneous and transfer menus and the
    ''' pet and receipt buttons.
    ''' </summary>
    Private Sub mnuSwitchToPreviousYear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSwitchToPreviousYear.Click
        Dim datafile As IO.FileInfo

        datafile = New IO.FileInfo(LocalSettings.PreviousYearDatabasePath)

        ' The file's existence is checked before cnn is closed, so a missing file leaves the
        ' current year connection open and usable.
        If datafile.Exists Then
            cnn.Close()

            ' Every later query in this form uses cnn, so from here until
            ' mnuSwitchToCurrentYear_Click reopens the current database, all searches read
            ' previous year data.
            SetupAndOpenConnectionPrevYear()

            mnuBackup.Enabled = False
            mnuRestore.Enabled = False
            mnuSwitchToPreviousYear.Enabled = False
            ' Only the switch-back item stays enabled, so the two switch items can only be used in
            ' turn.
            mnuSwitchToCurrentYear.Enabled = True

            mnuSetup.Enabled = False
            mnuDatabase.Enabled = False
            mnuBatchOptions.Enabled = False
            mnuReports.Enabled = False
            mnuMisc.Enabled = False
            mnuDataTransfer.Enabled = False
            btnLicensePet.Enabled = False
            btnReprintReceipt.Enabled = False
            btnPDFReceipt.Enabled = False

            Text = "Property Tax Collection - PREVIOUS YEAR MODE"

            ' The flag is set only after the connection and the menus have been switched, and
            ' mnuSwitchToCurrentYear_Click clears it again.
            glPreviousYearMode = True

            'search for any parcels in the server
            SearchForParcels()

            'refocus on search data text
            txtSearchData.Select()
            txtSearchData.SelectAll()

        Else
            gnRetVal = MsgBox("Previous year data does not exist", MsgBoxStyle.Information, "Property Tax Collection")
        End If
        Exit Sub

    End Sub

    ''' <summary>
    ''' Reverses the previous year switch. It reopens the current database connection, re-enables
    ''' the menus and buttons, restores the caption and clears the mode flag.
    ''' </summary>
    Private Sub mnuSwitchToCurrentYear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSwitchToCurrentYear.Click
        ' No check is made that previous year mode is on, because this item is enabled only while
        ' in that mode.
        cnn.Close()

        SetupAndOpenConnection()

        mnuBackup.Enabled = True
        mnuRestore.Enabled = True
        mnuSwitchToPreviousYear.Enabled = True
        mnuSwitchToCurrentYear.Enabled = False

        mnuSetup.Enabled = True
        mnuDatabase.Enabled = True
        mnuBatchOptions.Enabled = True
        mnuReports.Enabled = True
        mnuMisc.Enabled = True
        mnuDataTransfer.Enabled = True
        btnLicensePet.Enabled = True
        btnReprintReceipt.Enabled = True
        btnPDFReceipt.Enabled = False

        Text = "Property Tax Collection"

        ' The flag is cleared only after the current connection is open again.
        glPreviousYearMode = False

        'search for any parcels in the server
        SearchForParcels()

        'refocus on search data text
        txtSearchData.Select()
        txtSearchData.SelectAll()

        Exit Sub

    End Sub

    ''' <summary>
    ''' Refreshes the batch indicator whenever the form is activated. When glUseOtherBatch is set,
    ''' the label, the return button and the status bar show gnSelectedBatchNumber. Otherwise the
    ''' status bar shows ServerSettings.BatchNumber as it was last loaded, without reloading it.
    ''' </summary>
    Private Sub frmMain_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        If glUseOtherBatch Then
            lblWorkingBatch.Visible = True
            btnReturnToCurrentBatch.Visible = True

            lblWorkingBatch.Text = "WORKING IN BATCH: " & gnSelectedBatchNumber

            StatusBar1.Panels(0).Text = "Current Batch: " & gnSelectedBatchNumber.ToString
        Else
            ' Only the label is hidden on this path. The return button is hidden by
            ' btnReturnToCurrentBatch_Click.
            lblWorkingBatch.Visible = False
            StatusBar1.Panels(0).Text = "Current Batch: " & ServerSettings.BatchNumber.ToString
        End If

        ' The automatic county transfer item is shown or hidden on each activation, so a change to
        ' the mail setting takes effect the next time the form is activated.
        mnuTransferDataToCountyAuto.Visible = AutoEmailSettings.MailEnabled


    End Sub


    ''' <summary>
    ''' Produces the same batch display as frmMain_Activated, except that in the normal case it
    ''' reloads the server settings first, so a number just advanced by IncrementBatchNumber is
    ''' shown. It does not change the return button.
    ''' </summary>
    Private Sub DisplayBatch()
        If glUseOtherBatch Then
            lblWorkingBatch.Visible = True
            lblWorkingBatch.Text = "WORKING IN BATCH: " & gnSelectedBatchNumber

            StatusBar1.Panels(0).Text = "Current Batch: " & gnSelectedBatchNumber.ToString
        Else
            lblWorkingBatch.Visible = False
            LoadServerSettings()

            StatusBar1.Panels(0).Text = "Current Batch: " & ServerSettings.BatchNumber.ToString
        End If

        Exit Sub
    End Sub

    ''' <summary>
    ''' Previews the batch report for a batch the user chooses. The refresh below runs whether or
    ''' not the chooser was cancelled.
    ''' </summary>
    Private Sub mnuPrintBatch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrintBatch.Click
        Dim dlgChooseBatch As New frmChooseBatch

        dlgChooseBatch.ShowDialog()

        If dlgChooseBatch.DialogResult = Windows.Forms.DialogResult.OK Then
            BatchReport(gnSelectedBatchNumber, "PREVIEW") 'change to preview report
        End If

        'get payments
        If Trim(txtSearchData.Text) <> "" Then
            'search data present
            GetSelectedItems()
            ' The selected items are reread before the search is re-run, and both happen only when
            ' the search box holds text.
            SearchForParcels()

            'refocus on search data text
            txtSearchData.Select()
            txtSearchData.SelectAll()
        End If

        Exit Sub

    End Sub


    ''' <summary>
    ''' Returns to the server's current batch after working in another one. The flag is cleared
    ''' before DisplayBatch is called, so DisplayBatch reloads the settings and shows
    ''' ServerSettings.BatchNumber.
    ''' </summary>
    Private Sub btnReturnToCurrentBatch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnReturnToCurrentBatch.Click
        glUseOtherBatch = False

        lblWorkingBatch.Visible = False
        btnReturnToCurrentBatch.Visible = False

        DisplayBatch()

        Exit Sub

    End Sub

    ''' <summary>
    ''' Runs the deposit report for the chosen batch, and runs nothing on Cancel.
    ''' </summary>
    Private Sub mnuDepositList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDepositList.Click
        Dim dlgChooseBatch As New frmChooseBatch

        dlgChooseBatch.ShowDialog()

        If dlgChooseBatch.DialogResult = Windows.Forms.DialogResult.OK Then
            DepositReport(gnSelectedBatchNumber)
        End If

    End Sub

    ''' <summary>
    ''' Asks for a password before the parcel edit screen opens, and then edits only the first
    ''' parcel in the selected parcels list.
    ''' </summary>
    Private Sub mnuEditParcels_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditParcels.Click
        Dim clsPassword As String

        ' InputBox returns an empty string when the user presses Cancel.
        clsPassword = InputBox("Enter password", "Password")

        'check for null string

        ' The accepted ways of typing the password are a setting, so a site can set its own.
        If My.Settings.EditParcelsPasswords.Contains(clsPassword) Then
            If Me.lstSelectedItems.Items.Count > 0 Then
                ' Only the first selected parcel is handed over, through gcParcelToProcess. Any
                ' other selected parcels are ignored.
                gcParcelToProcess = Me.lstSelectedItems.Items(0)


                Dim dlgEditParcels As New frmEditParcels

                dlgEditParcels.ShowDialog()
            Else
                gnRetVal = MsgBox("There must be at least 1 parcel in the selected parcels list box", MsgBoxStyle.Information, "Property Tax Collection")
            End If

        ElseIf Trim(clsPassword) <> "" Then
            ' This is reached only for a wrong entry that is not blank. A blank entry, or Cancel,
            ' closes without any message.
            gnRetVal = MsgBox("Invalid Password", MsgBoxStyle.Exclamation, "Property Tax Collection")
        End If

        Exit Sub

    End Sub


    ''' <summary>
    ''' Runs the backup dialog inside Try so that its errors appear as a message. Whether the dialog
    ''' succeeds or fails, the Finally block closes cnn and opens it again before the form uses it
    ''' further.
    ''' </summary>
    Private Sub mnuBackup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuBackup.Click
        Try
            Dim dlgBackup As New frmDBBackup

            dlgBackup.ShowDialog()
        Catch
            MsgBox(Err.Description, MsgBoxStyle.Information, "Property Tax Collection")
        Finally
            ' This is the same call mnuSwitchToCurrentYear_Click uses, so after a backup the form
            ' is connected to the current database again.
            cnn.Close()
            SetupAndOpenConnection()
        End Try

        Exit Sub

    End Sub

    ''' <summary>
    ''' Handles a restore with the same error message and the same close-and-reopen of cnn as the
    ''' backup handler.
    ''' </summary>
    Private Sub mnuRestore_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRestore.Click
        Try
            Dim dlgRestore As New frmDBRestore

            dlgRestore.ShowDialog()
        Catch
            MsgBox(Err.Description, MsgBoxStyle.Information, "Property Tax Collection")
        Finally
            cnn.Close()
            SetupAndOpenConnection()
        End Try

        Exit Sub
    End Sub


    ''' <summary>
    ''' This report is a DevExpress XtraReport created directly from its class, whereas most other
    ''' reports here are Crystal documents loaded by CreateReport from a .rpt file name. PrintReport
    ''' accepts both kinds.
    ''' </summary>
    Private Sub mnuAddressChangesReport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAddressChangesReport.Click
        Dim rpt As DevExpress.XtraReports.UI.XtraReport

        rpt = New AddressChangeReport

        PrintReport(rpt)

    End Sub


    ''' <summary>
    ''' Loads the Crystal report by file name and prints it with the selection saved in the report,
    ''' since nothing is added here.
    ''' </summary>
    Private Sub mnuLateClaimLotteryCreditReport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuLateClaimLotteryCreditReport.Click
        Dim rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument

        rpt = CreateReport("LateClaimLotteryCredits.rpt")

        PrintReport(rpt)

    End Sub


    ''' <summary>
    ''' TotalTaxCollectedReport builds and prints this report itself, taking no arguments from this
    ''' form.
    ''' </summary>
    Private Sub mnuTotatTaxCollectedReport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTotatTaxCollectedReport.Click
        TotalTaxCollectedReport()

        Exit Sub

    End Sub


    ''' <summary>
    ''' Loads the import totals report by file name and prints it unchanged.
    ''' </summary>
    Private Sub mnuImportReport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuImportReport.Click
        Dim rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument

        rpt = CreateReport("ImportTotals.rpt")

        PrintReport(rpt)
    End Sub


    Private Sub mnuPaymentsLessThanFirstInstallment_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPaymentsLessThanFirstInstallment.Click
        Dim rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument

        rpt = CreateReport("PaymentsLessThanFirstInstallment.rpt")

        PrintReport(rpt)

    End Sub


    Private Sub mnuZeroPaid_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuZeroPaid.Click
        Dim rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument

        rpt = CreateReport("ZeroPaid.rpt")

        PrintReport(rpt)
    End Sub


    ''' <summary>
    ''' Any dialog result other than Cancel runs the report. The dates come from DateRange, which is
    ''' read after the dialog closes.
    ''' </summary>
    Private Sub mnuCheckRefundReportByDate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCheckRefundReportByDate.Click
        Dim dlgDateRange As New frmDateRange

        dlgDateRange.ShowDialog()

        If dlgDateRange.DialogResult <> Windows.Forms.DialogResult.Cancel Then

            Dim rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument

            rpt = CreateReport("CheckRefundsByDate.rpt")

            ' The doubled braces in String.Format produce single braces around the Crystal field
            ' names, and the dates are placed between # signs as Crystal date literals. Both the
            ' From date and the To date are included. Only CHECK refunds with an amount above zero
            ' are kept.
            rpt.RecordSelectionFormula = String.Format("{{Payments.ReceiptDate}} >= #{0}# and {{Payments.ReceiptDate}} <= #{1}# and {{Payments.RefundType}} = 'CHECK' and {{Payments.RefundAmount}} > 0", DateRange.FromDate, DateRange.ToDate)

            PrintReport(rpt)
        End If
    End Sub

    ''' <summary>
    ''' The list box itself is passed to the report routine, which reads the parcels from it.
    ''' </summary>
    Private Sub mnuTaxEscrowListBySelectedParcels_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTaxEscrowListBySelectedParcels.Click
        'tax escrow list
        If lstSelectedItems.Items.Count > 0 Then
            TaxEscrowListBySelectedParcelsReport(lstSelectedItems)
        Else
            gnRetVal = MsgBox("There must be at least 1 parcel in the selected parcels list box", MsgBoxStyle.Information, "Property Tax Collection")
        End If

        Exit Sub
    End Sub


    '***PRINT RECEIPTS***
    Private Sub mnuReprintReceiptsByBatch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuReprintReceiptsByBatch.Click
        ' Prints one receipt for each distinct parcel that has a payment in the chosen batch.
        Dim xRS As ADODB.Recordset
        Dim SelectQuery As String

        xRS = New ADODB.Recordset

        'by batch number
        Dim dlgChooseBatch As New frmChooseBatch

        dlgChooseBatch.ShowDialog()

        If dlgChooseBatch.DialogResult = Windows.Forms.DialogResult.OK Then
            'select all parcels with certain batch number
            SelectQuery = "Select Distinct ParcelNumber From Payments Where BatchNumber = " & gnSelectedBatchNumber & ";"
            ' Because of Distinct, a parcel with three payments in the batch gets one receipt, not
            ' three.
            xRS = cnn.Execute(SelectQuery)
            With xRS
                ' For an empty batch only the message is shown, and the loop below does not run.
                If .EOF Then
                    gnRetVal = MsgBox("There are no payments in that batch", MsgBoxStyle.Information, "Property Tax Collection")
                End If
                Do While Not .EOF
                    ' Each receipt is sent straight to the printer with PrintAction.Print, rather
                    ' than previewed or saved as a PDF.
                    PrintReceipt(!ParcelNumber.Value, modReports.PrintAction.Print)
                    .MoveNext()
                Loop
            End With

            xRS.Close()
        End If

        xRS = Nothing

        Exit Sub

    End Sub


    ''' <summary>
    ''' Reprints receipts for every parcel that has a payment in any batch, after a Yes/No
    ''' confirmation.
    ''' </summary>
    Private Sub mnuReprintReceiptsAlphabetically_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuReprintReceiptsAlphabetically.Click
        Dim xRS As ADODB.Recordset
        Dim SelectQuery As String

        gnRetVal = MsgBox("Reprint all receipts?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Property Tax Collection")

        If gnRetVal = MsgBoxResult.Yes Then
            'reprint all payments alphabetically
            xRS = New ADODB.Recordset

            ' The inner join means that a payment whose parcel number has no Parcels row gets no
            ' receipt. Distinct over the parcel number and the names gives one row per parcel,
            ' ordered by last name and then first name.
            SelectQuery = "Select Distinct Pay.ParcelNumber, Par.LastName, Par.FirstName From Payments Pay, Parcels Par Where Pay.ParcelNumber = Par.ParcelNumber Order By Par.LastName, Par.FirstName;"
            xRS = cnn.Execute(SelectQuery)
            With xRS
                If .EOF Then
                    gnRetVal = MsgBox("There are no payments in that batch", MsgBoxStyle.Information, "Property Tax Collection")
                End If
                Do While Not .EOF
                    PrintReceipt(!ParcelNumber.Value, modReports.PrintAction.Print)
                    .MoveNext()
                Loop
            End With


            xRS.Close()
            xRS = Nothing
        End If 'cancel not pressed

        Exit Sub

    End Sub

    ''' <summary>
    ''' Loads the Crystal report by file name and prints it with the selection saved in the report.
    ''' </summary>
    Private Sub mnuPersonalPropertyDetail_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPersonalPropertyDetail.Click
        Dim rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument

        rpt = CreateReport("PersonalPropertyDetail.rpt")

        PrintReport(rpt)

        Exit Sub
    End Sub

    ''' <summary>
    ''' The year-to-date batch recap, like the plain reports below, adds no selection or parameters
    ''' here.
    ''' </summary>
    Private Sub mnuYTDBatchRecap_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuYTDBatchRecap.Click
        Dim rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument

        rpt = CreateReport("YTDBatchRecap.rpt")

        PrintReport(rpt)

        Exit Sub

    End Sub

    ''' <summary>
    ''' Loads the report by file name and prints it unchanged.
    ''' </summary>
    Private Sub mnuTotalCollectedByDatePaid_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTotalCollectedByDatePaid.Click
        Dim rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument

        rpt = CreateReport("TotalCollectedByDatePaid.rpt")

        PrintReport(rpt)


    End Sub

    Private Sub mnuOtherPayments_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOtherPayments.Click
        Dim rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument

        rpt = CreateReport("OtherPayments.rpt")

        PrintReport(rpt)

    End Sub

    Private Sub mnuLotteryCreditSummary_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuLotteryCreditSummary.Click
        Dim rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument

        rpt = CreateReport("LotteryCreditSummary.rpt")

        PrintReport(rpt)
    End Sub

    Private Sub mnuLotteryCreditDetail_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuLotteryCreditDetail.Click
        Dim rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument

        rpt = CreateReport("LotteryCreditDetail.rpt")

        PrintReport(rpt)
    End Sub

    Private Sub mnuSpecialAssessmentDetail_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSpecialAssessmentDetail.Click
        Dim rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument

        rpt = CreateReport("SpecialAssessmentDetail.rpt")

        PrintReport(rpt)
    End Sub

    ''' <summary>
    ''' Prints the check refunds for a range of batches. Any dialog result other than Cancel runs
    ''' the report.
    ''' </summary>
    Private Sub mnuCheckRefundsByBatch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCheckRefundsByBatch.Click
        Dim dlgBatchRange As New frmBatchRange

        dlgBatchRange.ShowDialog()

        If dlgBatchRange.DialogResult <> Windows.Forms.DialogResult.Cancel Then


            Dim rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument

            rpt = CreateReport("CheckRefundsByBatch.rpt")

            ' Batch numbers go into the formula without quotes because they are compared as
            ' numbers. Both ends of the range are included.
            rpt.RecordSelectionFormula = String.Format("{{Payments.BatchNumber}} >= {0} and {{Payments.BatchNumber}} <= {1} and {{Payments.RefundType}} = 'CHECK' and {{Payments.RefundAmount}} > 0", BatchRange.FromBatch, BatchRange.ToBatch)

            ' The BatchRange parameter shows the chosen range on the report, for example "Batch 12
            ' to 15".
            rpt.SetParameterValue("BatchRange", String.Format("Batch {0} to {1}", BatchRange.FromBatch, BatchRange.ToBatch))

            PrintReport(rpt)
        End If
    End Sub

    ''' <summary>
    ''' The delinquent real estate reports use the selection saved in their .rpt files, and nothing
    ''' is added here.
    ''' </summary>
    Private Sub mnuDelinquentRealEstate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDelinquentRealEstate.Click
        Dim rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument

        rpt = CreateReport("DelinquentRealEstate.rpt")
        PrintReport(rpt)
    End Sub

    Private Sub mnuDelinquentRealEstateWithoutSpecials_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDelinquentRealEstateWithoutSpecials.Click
        Dim rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument

        rpt = CreateReport("DelinquentRealEstateWithoutSpecials.rpt")
        PrintReport(rpt)
    End Sub

    ''' <summary>
    ''' The postponed reports, including the date range versions, are loaded and printed the same
    ''' way, with no dialog shown here.
    ''' </summary>
    Private Sub mnuPostponedPersonalProperty_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPostponedPersonalProperty.Click
        Dim rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument

        rpt = CreateReport("PostponedPersonalProperty.rpt")
        PrintReport(rpt)
    End Sub

    Private Sub mnuPostponedPersonalPropertyByDateRange_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPostponedPersonalPropertyByDateRange.Click
        Dim rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument

        rpt = CreateReport("PostponedPersonalPropertyByDateRange.rpt")
        PrintReport(rpt)
    End Sub

    Private Sub mnuPostponedRealEstate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPostponedRealEstate.Click
        Dim rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument

        rpt = CreateReport("PostponedRealEstate.rpt")
        PrintReport(rpt)
    End Sub

    Private Sub mnuPostponedRealEstateByDateRange_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPostponedRealEstateByDateRange.Click
        Dim rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument

        rpt = CreateReport("PostponedRealEstateByDateRange.rpt")
        PrintReport(rpt)
    End Sub

    ''' <summary>
    ''' Chooses the delinquency test for personal property parcels by comparing today's date with a
    ''' fixed day in the current year.
    ''' </summary>
    Private Sub mnuDelinquentPersonalProperty_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDelinquentPersonalProperty.Click
        Dim duedate As String
        Dim rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument

        ' The string is compared with Now.Date below, so VB converts it to a Date each time this
        ' runs. It names month 8, day 1 of the current year.
        duedate = "8/1/"
        duedate = duedate & Year(Now())
        rpt = CreateReport("DelinquentPersonalProperty.rpt")

        ' After that day, a personal property parcel is listed if it has any balance due. Up to
        ' that day, it is listed only if no second payment exists and a balance remains, or if a
        ' second payment exists and the balance is more than the first payment. For example,
        ' SecondPayment 0 with BalanceDue 40 is listed, while SecondPayment 50, FirstPayment 100
        ' and BalanceDue 80 is not.
        If Now.Date > duedate Then
            rpt.RecordSelectionFormula = "{Parcels.PR} = 'P' and {Parcels.BalanceDue} > 0"
        Else
            rpt.RecordSelectionFormula = "{Parcels.PR} = 'P' and (({Parcels.SecondPayment} = 0 and {Parcels.BalanceDue} > 0) or ({Parcels.SecondPayment} > 0 and {Parcels.BalanceDue} > {Parcels.FirstPayment}))"
        End If

        PrintReport(rpt)
    End Sub


    '***LABELS***
    Private Sub mnuMailingLabelsBySelectedParcels_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMailingLabelsBySelectedParcels.Click
        'mailing labels
        If lstSelectedItems.Items.Count > 0 Then
            ' As with the escrow list, the list box itself is passed, and the labels cover exactly
            ' the parcels in it.
            MailingLabelsBySelectedParcelsReport(lstSelectedItems)
        Else
            gnRetVal = MsgBox("There must be at least 1 parcel in the selected parcels list box", MsgBoxStyle.Information, "Property Tax Collection")
        End If

        Exit Sub
    End Sub

    ''' <summary>
    ''' The property type and zip range label routines take no arguments from this form.
    ''' </summary>
    Private Sub mnuMailingLabelsByPropertyType_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMailingLabelsByPropertyType.Click
        MailingLabelsByProperyTypeReport()

        Exit Sub
    End Sub

    Private Sub mnuMailingLabelsByZipRange_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMailingLabelsByZipRange.Click
        MailingLabelsByZipRange()
        Exit Sub
    End Sub

    ''' <summary>
    ''' Prints the labels ordered by the first address line, through MailingLabelsByAddress1Report.
    ''' </summary>
    Private Sub mnuMailingLabelsByAddress1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMailingLabelsByAddress1.Click
        MailingLabelsByAddress1Report()
    End Sub

    Private Sub mnuMFCFCLDetail_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMFCFCLDetail.Click
        Dim rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument
        ' Loads the detail report by file name and prints it unchanged.
        rpt = CreateReport("MFLFCLDetail.rpt")
        PrintReport(rpt)

        Exit Sub
    End Sub

    Private Sub mnuMFLFCLAmountPaidPerCode_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMFLFCLAmountPaidPerCode.Click
        ' The arguments are the mode, the batch number, the from and to values, the detail flag
        ' and a code. The "ALL" mode uses none of the values, so they are passed as blank strings
        ' and False.
        MFLFCLCodesReport("ALL", "", "", "", False, "")
    End Sub

    Private Sub mnuMFLFCLAmountPaidPerCodeByBatch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMFLFCLAmountPaidPerCodeByBatch.Click
        Dim dlgChooseBatch As New frmChooseBatch

        dlgChooseBatch.ShowDialog()

        If dlgChooseBatch.DialogResult = Windows.Forms.DialogResult.OK Then
            ' The "BATCH" mode fills only the batch number slot, with the batch chosen in the
            ' dialog.
            MFLFCLCodesReport("BATCH", gnSelectedBatchNumber, "", "", False, "")
        End If

    End Sub

    Private Sub mnuMFLFCLAmountPaidPerCodeByBatchRange_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMFLFCLAmountPaidPerCodeByBatchRange.Click
        Dim dlgBatchRange As New frmBatchRange

        dlgBatchRange.ShowDialog()

        If dlgBatchRange.DialogResult = Windows.Forms.DialogResult.OK Then
            ' The "BATCHRANGE" mode puts the first and last batch in the third and fourth slots.
            MFLFCLCodesReport("BATCHRANGE", "", BatchRange.FromBatch, BatchRange.ToBatch, False, "")
        End If

    End Sub

    Private Sub mnuMFLFCLAmountPaidPerCodeByDateRange_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMFLFCLAmountPaidPerCodeByDateRange.Click
        Dim dlgDateRange As New frmDateRange

        dlgDateRange.ShowDialog()

        If dlgDateRange.DialogResult = Windows.Forms.DialogResult.OK Then
            ' The "DATERANGE" mode puts the From date and To date in those same two slots.
            MFLFCLCodesReport("DATERANGE", "", DateRange.FromDate, DateRange.ToDate, False, "")
        End If

    End Sub

    Private Sub mnuSpecialAssessmentAmountPaidPerCode_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSpecialAssessmentAmountPaidPerCode.Click
        ' The special assessment items take the same modes and arguments as the MFL/FCL items
        ' above.
        SpecialCodesReport("ALL", "", "", "", False, "")
    End Sub

    ''' <summary>
    ''' The special assessment report for one chosen batch, following the same argument pattern as
    ''' the MFL/FCL report by batch.
    ''' </summary>
    Private Sub mnuSpecialAssessmentAmountPaidPerCodeByBatch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSpecialAssessmentAmountPaidPerCodeByBatch.Click
        Dim dlgChooseBatch As New frmChooseBatch

        dlgChooseBatch.ShowDialog()

        If dlgChooseBatch.DialogResult = Windows.Forms.DialogResult.OK Then
            SpecialCodesReport("BATCH", gnSelectedBatchNumber, "", "", False, "")
        End If

    End Sub

    ''' <summary>
    ''' The special assessment report for a range of batches, run only when the dialog returns OK.
    ''' </summary>
    Private Sub mnuSpecialAssessmentAmountPaidPerCodeByBatchRange_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSpecialAssessmentAmountPaidPerCodeByBatchRange.Click
        Dim dlgBatchRange As New frmBatchRange

        dlgBatchRange.ShowDialog()

        If dlgBatchRange.DialogResult = Windows.Forms.DialogResult.OK Then
            SpecialCodesReport("BATCHRANGE", "", BatchRange.FromBatch, BatchRange.ToBatch, False, "")
        End If

    End Sub

    ''' <summary>
    ''' The special assessment report for a range of dates, run only when the dialog returns OK.
    ''' </summary>
    Private Sub mnuSpecialAssessmentAmountPaidPerCodeByDateRange_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSpecialAssessmentAmountPaidPerCodeByDateRange.Click
        Dim dlgDateRange As New frmDateRange

        dlgDateRange.ShowDialog()

        If dlgDateRange.DialogResult = Windows.Forms.DialogResult.OK Then
            SpecialCodesReport("DATERANGE", "", DateRange.FromDate, DateRange.ToDate, False, "")
        End If

    End Sub

    Private Sub mnuSpecialAssessmentAmountPaidPerCodeDetailByBatchRange_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSpecialAssessmentAmountPaidPerCodeDetailByBatchRange.Click
        Dim dlgBatchRange As New frmBatchRange

        dlgBatchRange.ShowDialog()

        If dlgBatchRange.DialogResult = Windows.Forms.DialogResult.OK Then
            ' Detail True prints the detail report of every code.
            SpecialCodesReport("BATCHRANGE", "", BatchRange.FromBatch, BatchRange.ToBatch, True, "")
        End If

    End Sub

    ''' <summary>
    ''' The date range counterpart of the detail by batch range report, with the detail flag set to
    ''' True.
    ''' </summary>
    Private Sub mnuSpecialAssessmentAmountPaidPerCodeDetailByDateRange_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSpecialAssessmentAmountPaidPerCodeDetailByDateRange.Click
        Dim dlgDateRange As New frmDateRange

        dlgDateRange.ShowDialog()

        If dlgDateRange.DialogResult = Windows.Forms.DialogResult.OK Then
            SpecialCodesReport("DATERANGE", "", DateRange.FromDate, DateRange.ToDate, True, "")
        End If

    End Sub

    ''' <summary>
    ''' The batch range version of the detail report, limited to one special assessment code.
    ''' </summary>
    Private Sub mnuSpecialAssessmentAmountPaidPerCodeDetailByBatchRangeChoose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSpecialAssessmentAmountPaidPerCodeDetailByBatchRangeChoose.Click
        Dim dlgBatchRange As New frmBatchRange
        Dim CodeChosen As String

        dlgBatchRange.ShowDialog()

        If dlgBatchRange.DialogResult = Windows.Forms.DialogResult.OK Then
            ' The detail report is limited to the one code typed here. A blank answer or Cancel
            ' runs nothing.
            CodeChosen = Trim(InputBox("Enter the special assessment code", "Choose Code"))
            If CodeChosen <> "" Then SpecialCodesReport("BATCHRANGE", "", BatchRange.FromBatch, BatchRange.ToBatch, True, CodeChosen)
        End If

    End Sub

    ''' <summary>
    ''' The date range version of the detail report limited to one code, with the same check for a
    ''' blank code.
    ''' </summary>
    Private Sub mnuSpecialAssessmentAmountPaidPerCodeDetailByDateRangeChooseCode_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSpecialAssessmentAmountPaidPerCodeDetailByDateRangeChooseCode.Click
        Dim dlgDateRange As New frmDateRange
        Dim CodeChosen As String

        dlgDateRange.ShowDialog()

        If dlgDateRange.DialogResult = Windows.Forms.DialogResult.OK Then
            CodeChosen = Trim(InputBox("Enter the special assessment code", "Choose Code"))
            If CodeChosen <> "" Then SpecialCodesReport("DATERANGE", "", DateRange.FromDate, DateRange.ToDate, True, CodeChosen)
        End If

    End Sub

    ''' <summary>
    ''' The report object is created from its class and printed with its saved selection.
    ''' </summary>
    Private Sub mnuSpecialAssessmentDelinquent_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSpecialAssessmentDelinquent.Click
        PrintReport(New SpecialAssessmentDelinquent)
    End Sub

    Private Sub mnuSpecialAssessmentForIndividualParcel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSpecialAssessmentForIndividualParcel.Click
        ' The special assessment detail of the one parcel in the selected parcels list.
        If lstSelectedItems.Items.Count = 1 Then
            ' This report is created from its class rather than by CreateReport. The selection
            ' formula set below narrows it to the one parcel.
            Dim rpt As New SpecialAssessmentDetail

            ' Apostrophes are doubled so that a parcel number containing one stays a single
            ' Crystal string literal.
            rpt.RecordSelectionFormula = "{Parcels.ParcelNumber} = '" & Replace(lstSelectedItems.Items(0), "'", "''") & "'"
            PrintReport(rpt)
        Else
            ' Both an empty list and a list with two or more parcels end here.
            gnRetVal = MsgBox("There must be 1 parcel in the selected parcels list box", MsgBoxStyle.Information, "Property Tax Collection")
        End If
    End Sub

    Private Sub mnuTotalTaxCollectedByBatch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTotalTaxCollectedByBatch.Click, mnuTotalTaxCollectedByBatch2.Click
        ' The Reports item and the Batch Options item run the same report.
        Dim dlgChooseBatch As New frmChooseBatch

        dlgChooseBatch.ShowDialog()

        If dlgChooseBatch.DialogResult = Windows.Forms.DialogResult.OK Then
            ' Runs only on OK, for the batch chosen in the dialog.
            TotalTaxCollectedReportByBatch(gnSelectedBatchNumber)
        End If

    End Sub

    Private Sub mnuTotalTaxCollectedByBatchRange_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTotalTaxCollectedByBatchRange.Click
        Dim dlgBatchRange As New frmBatchRange

        dlgBatchRange.ShowDialog()

        If dlgBatchRange.DialogResult = Windows.Forms.DialogResult.OK Then
            ' Runs only on OK, for the range read from BatchRange.
            TotalTaxCollectedReportByBatchRange(BatchRange.FromBatch, BatchRange.ToBatch)
        End If

    End Sub

    Private Sub mnuTotalTaxCollected50PercentReport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTotalTaxCollected50PercentReport.Click
        ' The report asks for its date range itself.
        TotalTaxCollected50PercentReport()
    End Sub

    Private Sub mnuYTDPostponedDelinquent_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuYTDPostponedDelinquent.Click
        ' Like the delinquent report above, this is created from its class and printed unchanged.
        PrintReport(New YTDPostponedDelinquent)
    End Sub

    Private Sub mnyBatchEditByOperatorInitials_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnyBatchEditByOperatorInitials.Click
        ' The batch edit report (Batch.rpt, as BatchReport prints it) of one batch, limited to the
        ' payments posted by one operator.
        Dim dlgChooseBatch As New frmChooseBatch
        Dim Initials As String

        dlgChooseBatch.ShowDialog()

        If dlgChooseBatch.DialogResult = Windows.Forms.DialogResult.OK Then
            ' The operator initials from the local settings are offered as the default answer. A
            ' blank answer, or Cancel, prints nothing.
            Initials = Trim(InputBox("Enter the operator initials", "Batch Edit By Operator Initials", LocalSettings.OperatorInitials))
            If Initials <> "" Then
                Dim rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument

                rpt = CreateReport("Batch.rpt")
                ' The report keeps only payments in the chosen batch with a non-zero amount paid
                ' that were posted by the given initials. Any apostrophe in the initials is
                ' doubled so it stays inside the Crystal string literal.
                rpt.RecordSelectionFormula = "{Payments.BatchNumber} = " & gnSelectedBatchNumber & " AND {Payments.AmountPaid} <> 0 AND {Payments.OperatorInitials} = '" & Replace(Initials, "'", "''") & "'"
                ' ShowParcelNumber is True only when the BatchEditReportField server setting is
                ' exactly "Parcel Number".
                rpt.SetParameterValue("ShowParcelNumber", ServerSettings.BatchEditReportField = "Parcel Number")
                PrintReport(rpt)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Imports web payments from the file chosen in the import dialog. Unlike the third-party
    ''' import, this handler checks neither the file name nor whether the current batch already has
    ''' payments.
    ''' </summary>
    Private Sub mnuImportDataFromWeb_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuImportDataFromWeb.Click
        Dim dlgImportFile As New frmChooseImportFile

        dlgImportFile.ShowDialog()

        If dlgImportFile.DialogResult = System.Windows.Forms.DialogResult.OK Then
            Cursor = Cursors.WaitCursor

            ' ImportWeb posts the web payments into the current batch.
            LoadServerSettings()
            ImportWeb(New IO.FileInfo(gcImportFile))

            Cursor = Cursors.Default

            gnRetVal = MsgBox("Import Complete", MsgBoxStyle.Information, "Property Tax Collection")
        End If

    End Sub

    Private Sub mnuMultipleAddressChanges_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMultipleAddressChanges.Click
        ' Opens each selected parcel in turn, view only, so that its address can be changed with
        ' Save New Address Only. Abort on a parcel skips the parcels that remain.
        Dim x As Integer

        If lstSelectedItems.Items.Count = 0 Then
            gnRetVal = MsgBox("There must be at least 1 parcel in the selected parcels list box", MsgBoxStyle.Information, "Property Tax Collection")
            Exit Sub
        End If

        ' View-only mode and single-parcel mode are set once, before the loop, and apply to every
        ' parcel opened.
        glViewParcelOnly = True
        DataFromMultipleSelectedParcelScreen.MultipleParcel = False

        For x = 0 To lstSelectedItems.Items.Count - 1
            ' A new frmProcess is created for each parcel. For the third of five parcels, the
            ' caption value becomes "Parcel 3 of 5".
            Dim fProcess As New frmProcess

            gcParcelToProcess = CType(lstSelectedItems.Items(x), String)
            gcParcelXofY = "Parcel " & (x + 1) & " of " & lstSelectedItems.Items.Count

            fProcess.ShowDialog()
            fProcess.Dispose()
            ' Abort ends the loop, and any other result moves on to the next parcel.
            If fProcess.DialogResult = Windows.Forms.DialogResult.Abort Then Exit For
        Next

        ' The search is re-run even when the search box is blank.
        SearchForParcels()

    End Sub

    ''' <summary>
    ''' Deletes every payment in the chosen batch after a Yes/No confirmation, then recalculates the
    ''' balance due of each parcel that had a payment there.
    ''' </summary>
    Private Sub mnuDeleteAllPaymentinBatch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDeleteAllPaymentinBatch.Click
        Dim dlgChooseBatch As New frmChooseBatch
        Dim cmd As New ADODB.Command
        Dim xRS As ADODB.Recordset
        Dim Parcels As New List(Of String)

        dlgChooseBatch.ShowDialog()

        If dlgChooseBatch.DialogResult = Windows.Forms.DialogResult.OK Then
            gnRetVal = MsgBox("Are you sure you want to delete all payments in batch " & gnSelectedBatchNumber & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Property Tax Collection")
            If gnRetVal = MsgBoxResult.Yes Then
                ' The batch's parcels are read before the delete so that each balance due can be
                ' recalculated after it, as deleting one payment in frmEditBatch does.
                cmd.ActiveConnection = cnn
                cmd.CommandText = "Select Distinct ParcelNumber From Payments Where BatchNumber = ?;"
                ' Only one parameter is appended. Because the same Command object is reused for
                ' the delete below, that parameter supplies the batch number to both statements.
                cmd.Parameters.Append(cmd.CreateParameter("BatchNumber", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, gnSelectedBatchNumber))
                xRS = cmd.Execute()
                Do While Not xRS.EOF
                    ' The parcel numbers are copied into a list so that the recordset can be
                    ' closed before the delete runs.
                    Parcels.Add(xRS.Fields("ParcelNumber").Value)
                    xRS.MoveNext()
                Loop
                xRS.Close()

                cmd.CommandText = "Delete From Payments Where BatchNumber = ?;"
                ' The delete runs only after the parcel list has been read, because afterwards the
                ' batch has no payment rows left to find the parcels by.
                cmd.Execute()

                For Each ParcelNumber As String In Parcels
                    ' Each parcel that had a payment in the batch is recalculated once, since the
                    ' query used Distinct.
                    RecalculateBalanceDue(ParcelNumber)
                Next

                ' The search is refreshed only when the box holds text, so the listed balances
                ' match the recalculated ones.
                If Trim(txtSearchData.Text) <> "" Then SearchForParcels()
            End If
        End If

    End Sub

    Private Sub mnuRevisionHistory_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRevisionHistory.Click
        Dim dlgHistory As New frmHistory

        ' Opens the history dialog modally; nothing on this form is refreshed afterwards.
        dlgHistory.ShowDialog()
    End Sub

    Private Sub btnSelectByParcel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSelectByParcel.Click
        ' Searches by parcel number without opening the process screen; the search selects the
        ' parcel it finds (see cmdSearch_Click), so with Save Parcels checked parcels add up.
        optParcelNumberNoEdit.Checked = True
        ' The search handler is called directly with the same sender and arguments, after the
        ' option is set that prevents the process screen from opening.
        cmdSearch_Click(eventSender, eventArgs)
    End Sub

    Private Sub btnReprintReceipt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnReprintReceipt.Click
        ' A receipt is printed only when exactly one parcel is selected. With none or several
        ' selected, nothing is printed, but focus still returns to the search box.
        If lstSelectedItems.Items.Count = 1 Then PrintReceipt(lstSelectedItems.Items(0), modReports.PrintAction.Print)

        txtSearchData.Select()
        txtSearchData.SelectAll()
    End Sub

    Private Sub btnPDFReceipt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPDFReceipt.Click
        ' The same single-parcel rule applies, but the receipt is produced with PrintAction.PDF
        ' instead of being sent to the printer.
        If lstSelectedItems.Items.Count = 1 Then PrintReceipt(lstSelectedItems.Items(0), modReports.PrintAction.PDF)

        txtSearchData.Select()
        txtSearchData.SelectAll()
    End Sub

    Private Sub mnuExportTotals_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExportTotals.Click
        Dim rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument

        ' Loads the export totals report by file name and prints it unchanged.
        rpt = CreateReport("ExportTotals.rpt")
        PrintReport(rpt)

    End Sub

    Private Sub mnuPaymentsByParcelNumber_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPaymentsByParcelNumber.Click
        Dim rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument

        ' The payments reports by parcel number and by name differ only in the .rpt file loaded.
        rpt = CreateReport("PaymentsByParcelNumber.rpt")
        PrintReport(rpt)
    End Sub

    Private Sub mnuPaymentsByName_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPaymentsByName.Click
        Dim rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument

        rpt = CreateReport("PaymentsByName.rpt")
        PrintReport(rpt)
    End Sub

End Class
