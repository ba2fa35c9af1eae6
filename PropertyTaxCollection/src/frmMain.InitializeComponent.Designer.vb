Partial Class frmMain
	Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
		Me.GroupBox1 = New System.Windows.Forms.GroupBox()
		Me.optTotalTaxBill = New System.Windows.Forms.RadioButton()
		Me.btnSelectByParcel = New System.Windows.Forms.Button()
		Me.optPartialParcel = New System.Windows.Forms.RadioButton()
		Me.optParcelNumberNoEdit = New System.Windows.Forms.RadioButton()
		Me.optParcelNumber = New System.Windows.Forms.RadioButton()
		Me.optReceiptDate = New System.Windows.Forms.RadioButton()
		Me.optAmountPaid = New System.Windows.Forms.RadioButton()
		Me.optCheckNumber = New System.Windows.Forms.RadioButton()
		Me.cmdSearch = New System.Windows.Forms.Button()
		Me.txtSearchData = New System.Windows.Forms.TextBox()
		Me.optPhysicalAddress = New System.Windows.Forms.RadioButton()
		Me.optLastName = New System.Windows.Forms.RadioButton()
		Me.optBillNumber = New System.Windows.Forms.RadioButton()
		Me.lstParcels = New System.Windows.Forms.ListView()
		Me.ParcelNumber = New System.Windows.Forms.ColumnHeader()
		Me.PropertyType = New System.Windows.Forms.ColumnHeader()
		Me.LastName = New System.Windows.Forms.ColumnHeader()
		Me.FirstName = New System.Windows.Forms.ColumnHeader()
		Me.Balance = New System.Windows.Forms.ColumnHeader()
		Me.BillNumber = New System.Windows.Forms.ColumnHeader()
		Me.Address1 = New System.Windows.Forms.ColumnHeader()
		Me.Address2 = New System.Windows.Forms.ColumnHeader()
		Me.PhysicalAddress = New System.Windows.Forms.ColumnHeader()
		Me.GroupBox2 = New System.Windows.Forms.GroupBox()
		Me.chkSaveParcels = New System.Windows.Forms.CheckBox()
		Me.btnClearSelectedList = New System.Windows.Forms.Button()
		Me.lblParcelsSelected = New System.Windows.Forms.Label()
		Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
		Me.MenuItem1 = New System.Windows.Forms.MenuItem()
		Me.mnuBackup = New System.Windows.Forms.MenuItem()
		Me.mnuRestore = New System.Windows.Forms.MenuItem()
		Me.MenuItem2 = New System.Windows.Forms.MenuItem()
		Me.mnuSetup = New System.Windows.Forms.MenuItem()
		Me.mnuDatabase = New System.Windows.Forms.MenuItem()
		Me.MenuItem3 = New System.Windows.Forms.MenuItem()
		Me.mnuChangeYear = New System.Windows.Forms.MenuItem()
		Me.mnuSwitchToPreviousYear = New System.Windows.Forms.MenuItem()
		Me.mnuSwitchToCurrentYear = New System.Windows.Forms.MenuItem()
		Me.MenuItem6 = New System.Windows.Forms.MenuItem()
		Me.mnuExit = New System.Windows.Forms.MenuItem()
		Me.mnuBatchOptions = New System.Windows.Forms.MenuItem()
		Me.mnuPrintBatch = New System.Windows.Forms.MenuItem()
		Me.mnuCloseAndPrintBatch = New System.Windows.Forms.MenuItem()
		Me.mnuEditBatch = New System.Windows.Forms.MenuItem()
		Me.mnuDepositList = New System.Windows.Forms.MenuItem()
		Me.mnuTotalTaxCollectedByBatch2 = New System.Windows.Forms.MenuItem()
		Me.mnuTransferDataToCountyAuto = New System.Windows.Forms.MenuItem()
		Me.mnuDataTransfer = New System.Windows.Forms.MenuItem()
		Me.mnuImportDataFromCounty = New System.Windows.Forms.MenuItem()
		Me.mnuImportDateFromThirdParty = New System.Windows.Forms.MenuItem()
		Me.mnuImportDataFromWeb = New System.Windows.Forms.MenuItem()
		Me.MenuItem7 = New System.Windows.Forms.MenuItem()
		Me.mnuTransferDataToCounty = New System.Windows.Forms.MenuItem()
		Me.mnuTransferDataToThirdParty = New System.Windows.Forms.MenuItem()
		Me.mnuTransferLotteryCredits = New System.Windows.Forms.MenuItem()
		Me.mnuReports = New System.Windows.Forms.MenuItem()
		Me.mnuLotteryCreditReports = New System.Windows.Forms.MenuItem()
		Me.mnuLateClaimLotteryCreditReport = New System.Windows.Forms.MenuItem()
		Me.mnuLotteryCreditDetail = New System.Windows.Forms.MenuItem()
		Me.mnuLotteryCreditSummary = New System.Windows.Forms.MenuItem()
		Me.mnuMailingLabelsReports = New System.Windows.Forms.MenuItem()
		Me.mnuMailingLabelsByPropertyType = New System.Windows.Forms.MenuItem()
		Me.mnuMailingLabelsBySelectedParcels = New System.Windows.Forms.MenuItem()
		Me.mnuMailingLabelsByZipRange = New System.Windows.Forms.MenuItem()
		Me.mnuMailingLabelsByAddress1 = New System.Windows.Forms.MenuItem()
		Me.mnuMFLFCLReports = New System.Windows.Forms.MenuItem()
		Me.mnuMFCFCLDetail = New System.Windows.Forms.MenuItem()
		Me.MenuItem8 = New System.Windows.Forms.MenuItem()
		Me.mnuMFLFCLAmountPaidPerCode = New System.Windows.Forms.MenuItem()
		Me.mnuMFLFCLAmountPaidPerCodeByBatch = New System.Windows.Forms.MenuItem()
		Me.mnuMFLFCLAmountPaidPerCodeByBatchRange = New System.Windows.Forms.MenuItem()
		Me.mnuMFLFCLAmountPaidPerCodeByDateRange = New System.Windows.Forms.MenuItem()
		Me.mnuMiscReports = New System.Windows.Forms.MenuItem()
		Me.mnuAddressChangesReport = New System.Windows.Forms.MenuItem()
		Me.mnyBatchEditByOperatorInitials = New System.Windows.Forms.MenuItem()
		Me.MenuItem9 = New System.Windows.Forms.MenuItem()
		Me.mnuImportReport = New System.Windows.Forms.MenuItem()
		Me.mnuExportTotals = New System.Windows.Forms.MenuItem()
		Me.mnuOtherPaymentReports = New System.Windows.Forms.MenuItem()
		Me.mnuOtherPayments = New System.Windows.Forms.MenuItem()
		Me.MenuItem4 = New System.Windows.Forms.MenuItem()
		Me.mnuDelinquentPersonalProperty = New System.Windows.Forms.MenuItem()
		Me.mnuDelinquentRealEstate = New System.Windows.Forms.MenuItem()
		Me.mnuDelinquentRealEstateWithoutSpecials = New System.Windows.Forms.MenuItem()
		Me.MenuItem10 = New System.Windows.Forms.MenuItem()
		Me.mnuPostponedPersonalProperty = New System.Windows.Forms.MenuItem()
		Me.mnuPostponedPersonalPropertyByDateRange = New System.Windows.Forms.MenuItem()
		Me.mnuPostponedRealEstate = New System.Windows.Forms.MenuItem()
		Me.mnuPostponedRealEstateByDateRange = New System.Windows.Forms.MenuItem()
		Me.MenuItem17 = New System.Windows.Forms.MenuItem()
		Me.mnuPaymentsByParcelNumber = New System.Windows.Forms.MenuItem()
		Me.mnuPaymentsByName = New System.Windows.Forms.MenuItem()
		Me.mnuPaymentsLessThanFirstInstallment = New System.Windows.Forms.MenuItem()
		Me.MenuItem11 = New System.Windows.Forms.MenuItem()
		Me.mnuPersonalPropertyDetail = New System.Windows.Forms.MenuItem()
		Me.mnuTaxEscrowListBySelectedParcels = New System.Windows.Forms.MenuItem()
		Me.mnuZeroPaid = New System.Windows.Forms.MenuItem()
		Me.mnuPaymentSummaryReports = New System.Windows.Forms.MenuItem()
		Me.mnuTotalCollectedByDatePaid = New System.Windows.Forms.MenuItem()
		Me.MenuItem12 = New System.Windows.Forms.MenuItem()
		Me.mnuTotatTaxCollectedReport = New System.Windows.Forms.MenuItem()
		Me.mnuTotalTaxCollectedByBatch = New System.Windows.Forms.MenuItem()
		Me.mnuTotalTaxCollectedByBatchRange = New System.Windows.Forms.MenuItem()
		Me.mnuTotalTaxCollected50PercentReport = New System.Windows.Forms.MenuItem()
		Me.MenuItem13 = New System.Windows.Forms.MenuItem()
		Me.mnuYTDBatchRecap = New System.Windows.Forms.MenuItem()
		Me.mnuYTDPostponedDelinquent = New System.Windows.Forms.MenuItem()
		Me.mnuReceiptReprintReports = New System.Windows.Forms.MenuItem()
		Me.mnuReprintReceiptsAlphabetically = New System.Windows.Forms.MenuItem()
		Me.mnuReprintReceiptsByBatch = New System.Windows.Forms.MenuItem()
		Me.mnuRefundReports = New System.Windows.Forms.MenuItem()
		Me.mnuCheckRefundsByBatch = New System.Windows.Forms.MenuItem()
		Me.mnuCheckRefundReportByDate = New System.Windows.Forms.MenuItem()
		Me.mnuSpecialAssessmentReports = New System.Windows.Forms.MenuItem()
		Me.mnuSpecialAssessmentAmountPaidPerCode = New System.Windows.Forms.MenuItem()
		Me.mnuSpecialAssessmentAmountPaidPerCodeByBatch = New System.Windows.Forms.MenuItem()
		Me.mnuSpecialAssessmentAmountPaidPerCodeByBatchRange = New System.Windows.Forms.MenuItem()
		Me.mnuSpecialAssessmentAmountPaidPerCodeByDateRange = New System.Windows.Forms.MenuItem()
		Me.MenuItem14 = New System.Windows.Forms.MenuItem()
		Me.mnuSpecialAssessmentAmountPaidPerCodeDetailByBatchRange = New System.Windows.Forms.MenuItem()
		Me.mnuSpecialAssessmentAmountPaidPerCodeDetailByDateRange = New System.Windows.Forms.MenuItem()
		Me.MenuItem16 = New System.Windows.Forms.MenuItem()
		Me.mnuSpecialAssessmentAmountPaidPerCodeDetailByBatchRangeChoose = New System.Windows.Forms.MenuItem()
		Me.mnuSpecialAssessmentAmountPaidPerCodeDetailByDateRangeChooseCode = New System.Windows.Forms.MenuItem()
		Me.MenuItem15 = New System.Windows.Forms.MenuItem()
		Me.mnuSpecialAssessmentDelinquent = New System.Windows.Forms.MenuItem()
		Me.mnuSpecialAssessmentDetail = New System.Windows.Forms.MenuItem()
		Me.mnuSpecialAssessmentForIndividualParcel = New System.Windows.Forms.MenuItem()
		Me.mnuMisc = New System.Windows.Forms.MenuItem()
		Me.mnuEditParcels = New System.Windows.Forms.MenuItem()
		Me.mnuMultipleAddressChanges = New System.Windows.Forms.MenuItem()
		Me.mnuDeleteAllPaymentinBatch = New System.Windows.Forms.MenuItem()
		Me.mnuImportAndAppendCountyData = New System.Windows.Forms.MenuItem()
		Me.MenuItem5 = New System.Windows.Forms.MenuItem()
		Me.mnuVersion = New System.Windows.Forms.MenuItem()
		Me.mnuRevisionHistory = New System.Windows.Forms.MenuItem()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.btnSelectBlock = New System.Windows.Forms.Button()
		Me.btnUnselectAll = New System.Windows.Forms.Button()
		Me.btnSelectAll = New System.Windows.Forms.Button()
		Me.GroupBox3 = New System.Windows.Forms.GroupBox()
		Me.lstSelectedItems = New System.Windows.Forms.ListBox()
		Me.StatusBar1 = New System.Windows.Forms.StatusBar()
		Me.CurrentBatch = New System.Windows.Forms.StatusBarPanel()
		Me.lblWorkingBatch = New System.Windows.Forms.Label()
		Me.btnReturnToCurrentBatch = New System.Windows.Forms.Button()
		Me.btnExit = New System.Windows.Forms.Button()
		Me.btnReprintReceipt = New System.Windows.Forms.Button()
		Me.btnLicensePet = New System.Windows.Forms.Button()
		Me.btnView = New System.Windows.Forms.Button()
		Me.btnProcess = New System.Windows.Forms.Button()
		Me.btnPDFReceipt = New System.Windows.Forms.Button()
		Me.GroupBox1.SuspendLayout()
		Me.GroupBox2.SuspendLayout()
		Me.GroupBox3.SuspendLayout()
		CType(Me.CurrentBatch, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.optTotalTaxBill)
		Me.GroupBox1.Controls.Add(Me.btnSelectByParcel)
		Me.GroupBox1.Controls.Add(Me.optPartialParcel)
		Me.GroupBox1.Controls.Add(Me.optParcelNumberNoEdit)
		Me.GroupBox1.Controls.Add(Me.optParcelNumber)
		Me.GroupBox1.Controls.Add(Me.optReceiptDate)
		Me.GroupBox1.Controls.Add(Me.optAmountPaid)
		Me.GroupBox1.Controls.Add(Me.optCheckNumber)
		Me.GroupBox1.Controls.Add(Me.cmdSearch)
		Me.GroupBox1.Controls.Add(Me.txtSearchData)
		Me.GroupBox1.Controls.Add(Me.optPhysicalAddress)
		Me.GroupBox1.Controls.Add(Me.optLastName)
		Me.GroupBox1.Controls.Add(Me.optBillNumber)
		Me.GroupBox1.Location = New System.Drawing.Point(8, 72)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(616, 104)
		Me.GroupBox1.TabIndex = 0
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "Parcel Search By"
		'
		'optTotalTaxBill
		'
		Me.optTotalTaxBill.Location = New System.Drawing.Point(446, 13)
		Me.optTotalTaxBill.Name = "optTotalTaxBill"
		Me.optTotalTaxBill.Size = New System.Drawing.Size(133, 24)
		Me.optTotalTaxBill.TabIndex = 13
		Me.optTotalTaxBill.Text = "Total Tax Bill"
		'
		'btnSelectByParcel
		'
		Me.btnSelectByParcel.Location = New System.Drawing.Point(368, 64)
		Me.btnSelectByParcel.Name = "btnSelectByParcel"
		Me.btnSelectByParcel.Size = New System.Drawing.Size(136, 32)
		Me.btnSelectByParcel.TabIndex = 12
		Me.btnSelectByParcel.Text = "Select By Parcel"
		'
		'optPartialParcel
		'
		Me.optPartialParcel.Location = New System.Drawing.Point(307, 13)
		Me.optPartialParcel.Name = "optPartialParcel"
		Me.optPartialParcel.Size = New System.Drawing.Size(133, 24)
		Me.optPartialParcel.TabIndex = 11
		Me.optPartialParcel.Text = "Partial Parcel Number"
		'
		'optParcelNumberNoEdit
		'
		Me.optParcelNumberNoEdit.Location = New System.Drawing.Point(24, 13)
		Me.optParcelNumberNoEdit.Name = "optParcelNumberNoEdit"
		Me.optParcelNumberNoEdit.Size = New System.Drawing.Size(168, 24)
		Me.optParcelNumberNoEdit.TabIndex = 10
		Me.optParcelNumberNoEdit.Text = "Parcel Number (No Edit)"
		'
		'optParcelNumber
		'
		Me.optParcelNumber.Location = New System.Drawing.Point(24, 34)
		Me.optParcelNumber.Name = "optParcelNumber"
		Me.optParcelNumber.Size = New System.Drawing.Size(104, 24)
		Me.optParcelNumber.TabIndex = 9
		Me.optParcelNumber.Text = "Parcel Number"
		'
		'optReceiptDate
		'
		Me.optReceiptDate.Location = New System.Drawing.Point(218, 13)
		Me.optReceiptDate.Name = "optReceiptDate"
		Me.optReceiptDate.Size = New System.Drawing.Size(94, 24)
		Me.optReceiptDate.TabIndex = 8
		Me.optReceiptDate.Text = "Receipt Date"
		'
		'optAmountPaid
		'
		Me.optAmountPaid.Location = New System.Drawing.Point(525, 34)
		Me.optAmountPaid.Name = "optAmountPaid"
		Me.optAmountPaid.Size = New System.Drawing.Size(88, 24)
		Me.optAmountPaid.TabIndex = 7
		Me.optAmountPaid.Text = "Amount Paid"
		'
		'optCheckNumber
		'
		Me.optCheckNumber.Location = New System.Drawing.Point(416, 34)
		Me.optCheckNumber.Name = "optCheckNumber"
		Me.optCheckNumber.Size = New System.Drawing.Size(104, 24)
		Me.optCheckNumber.TabIndex = 6
		Me.optCheckNumber.Text = "Check Number"
		'
		'cmdSearch
		'
		Me.cmdSearch.Image = CType(resources.GetObject("cmdSearch.Image"), System.Drawing.Image)
		Me.cmdSearch.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
		Me.cmdSearch.Location = New System.Drawing.Point(240, 62)
		Me.cmdSearch.Name = "cmdSearch"
		Me.cmdSearch.Size = New System.Drawing.Size(112, 37)
		Me.cmdSearch.TabIndex = 1
		Me.cmdSearch.Text = "    &Search"
		'
		'txtSearchData
		'
		Me.txtSearchData.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.txtSearchData.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtSearchData.Location = New System.Drawing.Point(24, 68)
		Me.txtSearchData.Name = "txtSearchData"
		Me.txtSearchData.Size = New System.Drawing.Size(208, 24)
		Me.txtSearchData.TabIndex = 0
		'
		'optPhysicalAddress
		'
		Me.optPhysicalAddress.Location = New System.Drawing.Point(307, 34)
		Me.optPhysicalAddress.Name = "optPhysicalAddress"
		Me.optPhysicalAddress.Size = New System.Drawing.Size(112, 24)
		Me.optPhysicalAddress.TabIndex = 5
		Me.optPhysicalAddress.Text = "Physical Address"
		'
		'optLastName
		'
		Me.optLastName.Checked = True
		Me.optLastName.Location = New System.Drawing.Point(129, 34)
		Me.optLastName.Name = "optLastName"
		Me.optLastName.Size = New System.Drawing.Size(88, 24)
		Me.optLastName.TabIndex = 3
		Me.optLastName.TabStop = True
		Me.optLastName.Text = "Last Name"
		'
		'optBillNumber
		'
		Me.optBillNumber.Location = New System.Drawing.Point(218, 34)
		Me.optBillNumber.Name = "optBillNumber"
		Me.optBillNumber.Size = New System.Drawing.Size(88, 24)
		Me.optBillNumber.TabIndex = 4
		Me.optBillNumber.Text = "Bill Number"
		'
		'lstParcels
		'
		Me.lstParcels.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lstParcels.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ParcelNumber, Me.PropertyType, Me.LastName, Me.FirstName, Me.Balance, Me.BillNumber, Me.Address1, Me.Address2, Me.PhysicalAddress})
		Me.lstParcels.Cursor = System.Windows.Forms.Cursors.Hand
		Me.lstParcels.FullRowSelect = True
		Me.lstParcels.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
		Me.lstParcels.HideSelection = False
		Me.lstParcels.Location = New System.Drawing.Point(8, 224)
		Me.lstParcels.Name = "lstParcels"
		Me.lstParcels.Size = New System.Drawing.Size(1008, 154)
		Me.lstParcels.TabIndex = 1
		Me.lstParcels.UseCompatibleStateImageBehavior = False
		Me.lstParcels.View = System.Windows.Forms.View.Details
		'
		'ParcelNumber
		'
		Me.ParcelNumber.Text = "Parcel Number"
		Me.ParcelNumber.Width = 100
		'
		'PropertyType
		'
		Me.PropertyType.Text = "Property Type"
		Me.PropertyType.Width = 100
		'
		'LastName
		'
		Me.LastName.Text = "Last Name"
		Me.LastName.Width = 130
		'
		'FirstName
		'
		Me.FirstName.Text = "First Name"
		Me.FirstName.Width = 100
		'
		'Balance
		'
		Me.Balance.Text = "Balance"
		Me.Balance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.Balance.Width = 80
		'
		'BillNumber
		'
		Me.BillNumber.Text = "Bill Number"
		Me.BillNumber.Width = 100
		'
		'Address1
		'
		Me.Address1.Text = "Address 1"
		Me.Address1.Width = 140
		'
		'Address2
		'
		Me.Address2.Text = "Address 2"
		Me.Address2.Width = 110
		'
		'PhysicalAddress
		'
		Me.PhysicalAddress.Text = "Physical Address"
		Me.PhysicalAddress.Width = 400
		'
		'GroupBox2
		'
		Me.GroupBox2.Controls.Add(Me.chkSaveParcels)
		Me.GroupBox2.Controls.Add(Me.btnClearSelectedList)
		Me.GroupBox2.Controls.Add(Me.lblParcelsSelected)
		Me.GroupBox2.Location = New System.Drawing.Point(8, 8)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Size = New System.Drawing.Size(616, 56)
		Me.GroupBox2.TabIndex = 9
		Me.GroupBox2.TabStop = False
		Me.GroupBox2.Text = "Selected Parcels"
		'
		'chkSaveParcels
		'
		Me.chkSaveParcels.Location = New System.Drawing.Point(392, 16)
		Me.chkSaveParcels.Name = "chkSaveParcels"
		Me.chkSaveParcels.Size = New System.Drawing.Size(216, 16)
		Me.chkSaveParcels.TabIndex = 1
		Me.chkSaveParcels.Text = "Save selected parcels for next search"
		Me.ToolTip1.SetToolTip(Me.chkSaveParcels, "Check this if you want to select multiple parcels from multiple searches")
		'
		'btnClearSelectedList
		'
		Me.btnClearSelectedList.Image = CType(resources.GetObject("btnClearSelectedList.Image"), System.Drawing.Image)
		Me.btnClearSelectedList.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.btnClearSelectedList.Location = New System.Drawing.Point(184, 12)
		Me.btnClearSelectedList.Name = "btnClearSelectedList"
		Me.btnClearSelectedList.Size = New System.Drawing.Size(192, 36)
		Me.btnClearSelectedList.TabIndex = 0
		Me.btnClearSelectedList.Text = "&Clear Selected Parcels List"
		Me.btnClearSelectedList.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.ToolTip1.SetToolTip(Me.btnClearSelectedList, "Clear all the parcels that you have selected so far")
		'
		'lblParcelsSelected
		'
		Me.lblParcelsSelected.AutoSize = True
		Me.lblParcelsSelected.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblParcelsSelected.Location = New System.Drawing.Point(16, 16)
		Me.lblParcelsSelected.Name = "lblParcelsSelected"
		Me.lblParcelsSelected.Size = New System.Drawing.Size(159, 20)
		Me.lblParcelsSelected.TabIndex = 4
		Me.lblParcelsSelected.Text = "0 Parcels Selected"
		Me.ToolTip1.SetToolTip(Me.lblParcelsSelected, "The number of parcels that you have selected")
		'
		'MainMenu1
		'
		Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.mnuBatchOptions, Me.mnuDataTransfer, Me.mnuReports, Me.mnuMisc, Me.MenuItem5})
		'
		'MenuItem1
		'
		Me.MenuItem1.Index = 0
		Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuBackup, Me.mnuRestore, Me.MenuItem2, Me.mnuSetup, Me.mnuDatabase, Me.MenuItem3, Me.mnuChangeYear, Me.MenuItem6, Me.mnuExit})
		Me.MenuItem1.Text = "System"
		'
		'mnuBackup
		'
		Me.mnuBackup.Index = 0
		Me.mnuBackup.Text = "Backup"
		'
		'mnuRestore
		'
		Me.mnuRestore.Index = 1
		Me.mnuRestore.Text = "Restore"
		'
		'MenuItem2
		'
		Me.MenuItem2.Index = 2
		Me.MenuItem2.Text = "-"
		'
		'mnuSetup
		'
		Me.mnuSetup.Index = 3
		Me.mnuSetup.Text = "Setup"
		'
		'mnuDatabase
		'
		Me.mnuDatabase.Index = 4
		Me.mnuDatabase.Text = "Database Options"
		'
		'MenuItem3
		'
		Me.MenuItem3.Index = 5
		Me.MenuItem3.Text = "-"
		'
		'mnuChangeYear
		'
		Me.mnuChangeYear.Index = 6
		Me.mnuChangeYear.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSwitchToPreviousYear, Me.mnuSwitchToCurrentYear})
		Me.mnuChangeYear.Text = "Change Year"
		'
		'mnuSwitchToPreviousYear
		'
		Me.mnuSwitchToPreviousYear.Index = 0
		Me.mnuSwitchToPreviousYear.Text = "Previous Year"
		'
		'mnuSwitchToCurrentYear
		'
		Me.mnuSwitchToCurrentYear.Enabled = False
		Me.mnuSwitchToCurrentYear.Index = 1
		Me.mnuSwitchToCurrentYear.Text = "Current Year"
		'
		'MenuItem6
		'
		Me.MenuItem6.Index = 7
		Me.MenuItem6.Text = "-"
		'
		'mnuExit
		'
		Me.mnuExit.Index = 8
		Me.mnuExit.Text = "Exit"
		'
		'mnuBatchOptions
		'
		Me.mnuBatchOptions.Index = 1
		Me.mnuBatchOptions.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuPrintBatch, Me.mnuCloseAndPrintBatch, Me.mnuEditBatch, Me.mnuDepositList, Me.mnuTotalTaxCollectedByBatch2, Me.mnuTransferDataToCountyAuto})
		Me.mnuBatchOptions.Text = "Batch Options"
		'
		'mnuPrintBatch
		'
		Me.mnuPrintBatch.Index = 0
		Me.mnuPrintBatch.Text = "View a Batch"
		'
		'mnuCloseAndPrintBatch
		'
		Me.mnuCloseAndPrintBatch.Index = 1
		Me.mnuCloseAndPrintBatch.Text = "Close and Print Current Batch"
		'
		'mnuEditBatch
		'
		Me.mnuEditBatch.Index = 2
		Me.mnuEditBatch.Text = "Edit a Batch"
		'
		'mnuDepositList
		'
		Me.mnuDepositList.Index = 3
		Me.mnuDepositList.Text = "Deposit List"
		'
		'mnuTotalTaxCollectedByBatch2
		'
		Me.mnuTotalTaxCollectedByBatch2.Index = 4
		Me.mnuTotalTaxCollectedByBatch2.Text = "Total Tax Collected By Batch"
		'
		'mnuTransferDataToCountyAuto
		'
		Me.mnuTransferDataToCountyAuto.Index = 5
		Me.mnuTransferDataToCountyAuto.Text = "Transfer Data to County"
		Me.mnuTransferDataToCountyAuto.Visible = False
		'
		'mnuDataTransfer
		'
		Me.mnuDataTransfer.Index = 2
		Me.mnuDataTransfer.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuImportDataFromCounty, Me.mnuImportDateFromThirdParty, Me.mnuImportDataFromWeb, Me.MenuItem7, Me.mnuTransferDataToCounty, Me.mnuTransferDataToThirdParty, Me.mnuTransferLotteryCredits})
		Me.mnuDataTransfer.Text = "Data Transfer"
		'
		'mnuImportDataFromCounty
		'
		Me.mnuImportDataFromCounty.Index = 0
		Me.mnuImportDataFromCounty.Text = "Import Data from County"
		'
		'mnuImportDateFromThirdParty
		'
		Me.mnuImportDateFromThirdParty.Index = 1
		Me.mnuImportDateFromThirdParty.Text = "Import Data from Third Party"
		'
		'mnuImportDataFromWeb
		'
		Me.mnuImportDataFromWeb.Index = 2
		Me.mnuImportDataFromWeb.Text = "Import Data from Web"
		'
		'MenuItem7
		'
		Me.MenuItem7.Index = 3
		Me.MenuItem7.Text = "-"
		'
		'mnuTransferDataToCounty
		'
		Me.mnuTransferDataToCounty.Index = 4
		Me.mnuTransferDataToCounty.Text = "Transfer Data to County"
		'
		'mnuTransferDataToThirdParty
		'
		Me.mnuTransferDataToThirdParty.Index = 5
		Me.mnuTransferDataToThirdParty.Text = "Transfer Data to Municipality"
		'
		'mnuTransferLotteryCredits
		'
		Me.mnuTransferLotteryCredits.Index = 6
		Me.mnuTransferLotteryCredits.Text = "Transfer Lottery Credits"
		'
		'mnuReports
		'
		Me.mnuReports.Index = 3
		Me.mnuReports.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuLotteryCreditReports, Me.mnuMailingLabelsReports, Me.mnuMFLFCLReports, Me.mnuMiscReports, Me.mnuOtherPaymentReports, Me.MenuItem4, Me.mnuPaymentSummaryReports, Me.mnuReceiptReprintReports, Me.mnuRefundReports, Me.mnuSpecialAssessmentReports})
		Me.mnuReports.Text = "Reports"
		'
		'mnuLotteryCreditReports
		'
		Me.mnuLotteryCreditReports.Index = 0
		Me.mnuLotteryCreditReports.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuLateClaimLotteryCreditReport, Me.mnuLotteryCreditDetail, Me.mnuLotteryCreditSummary})
		Me.mnuLotteryCreditReports.Text = "Lottery Credit Reports"
		'
		'mnuLateClaimLotteryCreditReport
		'
		Me.mnuLateClaimLotteryCreditReport.Index = 0
		Me.mnuLateClaimLotteryCreditReport.Text = "Late Claim Lottery Credits"
		'
		'mnuLotteryCreditDetail
		'
		Me.mnuLotteryCreditDetail.Index = 1
		Me.mnuLotteryCreditDetail.Text = "Lottery Credit Detail"
		'
		'mnuLotteryCreditSummary
		'
		Me.mnuLotteryCreditSummary.Index = 2
		Me.mnuLotteryCreditSummary.Text = "Lottery Credit Summary"
		'
		'mnuMailingLabelsReports
		'
		Me.mnuMailingLabelsReports.Index = 1
		Me.mnuMailingLabelsReports.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuMailingLabelsByPropertyType, Me.mnuMailingLabelsBySelectedParcels, Me.mnuMailingLabelsByZipRange, Me.mnuMailingLabelsByAddress1})
		Me.mnuMailingLabelsReports.Text = "Mailing Labels Reports"
		'
		'mnuMailingLabelsByPropertyType
		'
		Me.mnuMailingLabelsByPropertyType.Index = 0
		Me.mnuMailingLabelsByPropertyType.Text = "Mailing Labels By Property Type"
		'
		'mnuMailingLabelsBySelectedParcels
		'
		Me.mnuMailingLabelsBySelectedParcels.Index = 1
		Me.mnuMailingLabelsBySelectedParcels.Text = "Mailing Labels By Selected Parcels"
		'
		'mnuMailingLabelsByZipRange
		'
		Me.mnuMailingLabelsByZipRange.Index = 2
		Me.mnuMailingLabelsByZipRange.Text = "Mailing Labels By Zip Range"
		'
		'mnuMailingLabelsByAddress1
		'
		Me.mnuMailingLabelsByAddress1.Index = 3
		Me.mnuMailingLabelsByAddress1.Text = "Mailing Labels By Address 1"
		'
		'mnuMFLFCLReports
		'
		Me.mnuMFLFCLReports.Index = 2
		Me.mnuMFLFCLReports.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuMFCFCLDetail, Me.MenuItem8, Me.mnuMFLFCLAmountPaidPerCode, Me.mnuMFLFCLAmountPaidPerCodeByBatch, Me.mnuMFLFCLAmountPaidPerCodeByBatchRange, Me.mnuMFLFCLAmountPaidPerCodeByDateRange})
		Me.mnuMFLFCLReports.Text = "MFL/FCL Reports"
		'
		'mnuMFCFCLDetail
		'
		Me.mnuMFCFCLDetail.Index = 0
		Me.mnuMFCFCLDetail.Text = "MFC/FCL Detail"
		'
		'MenuItem8
		'
		Me.MenuItem8.Index = 1
		Me.MenuItem8.Text = "-"
		'
		'mnuMFLFCLAmountPaidPerCode
		'
		Me.mnuMFLFCLAmountPaidPerCode.Index = 2
		Me.mnuMFLFCLAmountPaidPerCode.Text = "MFL/FCL Amount Paid Per Code (All Payments)"
		'
		'mnuMFLFCLAmountPaidPerCodeByBatch
		'
		Me.mnuMFLFCLAmountPaidPerCodeByBatch.Index = 3
		Me.mnuMFLFCLAmountPaidPerCodeByBatch.Text = "MFL/FCL Amount Paid Per Code By Batch"
		'
		'mnuMFLFCLAmountPaidPerCodeByBatchRange
		'
		Me.mnuMFLFCLAmountPaidPerCodeByBatchRange.Index = 4
		Me.mnuMFLFCLAmountPaidPerCodeByBatchRange.Text = "MFL/FCL Amount Paid Per Code By Batch Range"
		'
		'mnuMFLFCLAmountPaidPerCodeByDateRange
		'
		Me.mnuMFLFCLAmountPaidPerCodeByDateRange.Index = 5
		Me.mnuMFLFCLAmountPaidPerCodeByDateRange.Text = "MFL/FCL Amount Paid Per Code By Date Range"
		'
		'mnuMiscReports
		'
		Me.mnuMiscReports.Index = 3
		Me.mnuMiscReports.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAddressChangesReport, Me.mnyBatchEditByOperatorInitials, Me.MenuItem9, Me.mnuImportReport, Me.mnuExportTotals})
		Me.mnuMiscReports.Text = "Misc Reports"
		'
		'mnuAddressChangesReport
		'
		Me.mnuAddressChangesReport.Index = 0
		Me.mnuAddressChangesReport.Text = "Address Changes"
		'
		'mnyBatchEditByOperatorInitials
		'
		Me.mnyBatchEditByOperatorInitials.Index = 1
		Me.mnyBatchEditByOperatorInitials.Text = "Batch Edit By Operator Initials"
		'
		'MenuItem9
		'
		Me.MenuItem9.Index = 2
		Me.MenuItem9.Text = "-"
		'
		'mnuImportReport
		'
		Me.mnuImportReport.Index = 3
		Me.mnuImportReport.Text = "Import Totals"
		'
		'mnuExportTotals
		'
		Me.mnuExportTotals.Index = 4
		Me.mnuExportTotals.Text = "Export Totals (Data will be from last export ran)"
		'
		'mnuOtherPaymentReports
		'
		Me.mnuOtherPaymentReports.Index = 4
		Me.mnuOtherPaymentReports.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuOtherPayments})
		Me.mnuOtherPaymentReports.Text = "Other Payment Reports"
		'
		'mnuOtherPayments
		'
		Me.mnuOtherPayments.Index = 0
		Me.mnuOtherPayments.Text = "Other Payments"
		'
		'MenuItem4
		'
		Me.MenuItem4.Index = 5
		Me.MenuItem4.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuDelinquentPersonalProperty, Me.mnuDelinquentRealEstate, Me.mnuDelinquentRealEstateWithoutSpecials, Me.MenuItem10, Me.mnuPostponedPersonalProperty, Me.mnuPostponedPersonalPropertyByDateRange, Me.mnuPostponedRealEstate, Me.mnuPostponedRealEstateByDateRange, Me.MenuItem17, Me.mnuPaymentsByParcelNumber, Me.mnuPaymentsByName, Me.mnuPaymentsLessThanFirstInstallment, Me.MenuItem11, Me.mnuPersonalPropertyDetail, Me.mnuTaxEscrowListBySelectedParcels, Me.mnuZeroPaid})
		Me.MenuItem4.Text = "Payment Detail Reports"
		'
		'mnuDelinquentPersonalProperty
		'
		Me.mnuDelinquentPersonalProperty.Index = 0
		Me.mnuDelinquentPersonalProperty.Text = "Delinquent Personal Property"
		'
		'mnuDelinquentRealEstate
		'
		Me.mnuDelinquentRealEstate.Index = 1
		Me.mnuDelinquentRealEstate.Text = "Delinquent Real Estate"
		'
		'mnuDelinquentRealEstateWithoutSpecials
		'
		Me.mnuDelinquentRealEstateWithoutSpecials.Index = 2
		Me.mnuDelinquentRealEstateWithoutSpecials.Text = "Delinquent Real Estate Without Specials"
		Me.mnuDelinquentRealEstateWithoutSpecials.Visible = False
		'
		'MenuItem10
		'
		Me.MenuItem10.Index = 3
		Me.MenuItem10.Text = "-"
		'
		'mnuPostponedPersonalProperty
		'
		Me.mnuPostponedPersonalProperty.Index = 4
		Me.mnuPostponedPersonalProperty.Text = "Postponed Personal Property"
		'
		'mnuPostponedPersonalPropertyByDateRange
		'
		Me.mnuPostponedPersonalPropertyByDateRange.Index = 5
		Me.mnuPostponedPersonalPropertyByDateRange.Text = "Postponed Personal Property by Date Range"
		Me.mnuPostponedPersonalPropertyByDateRange.Visible = False
		'
		'mnuPostponedRealEstate
		'
		Me.mnuPostponedRealEstate.Index = 6
		Me.mnuPostponedRealEstate.Text = "Postponed Real Estate"
		'
		'mnuPostponedRealEstateByDateRange
		'
		Me.mnuPostponedRealEstateByDateRange.Index = 7
		Me.mnuPostponedRealEstateByDateRange.Text = "Postponed Real Estate by Date Range"
		Me.mnuPostponedRealEstateByDateRange.Visible = False
		'
		'MenuItem17
		'
		Me.MenuItem17.Index = 8
		Me.MenuItem17.Text = "-"
		'
		'mnuPaymentsByParcelNumber
		'
		Me.mnuPaymentsByParcelNumber.Index = 9
		Me.mnuPaymentsByParcelNumber.Text = "Payments By Parcel Number"
		'
		'mnuPaymentsByName
		'
		Me.mnuPaymentsByName.Index = 10
		Me.mnuPaymentsByName.Text = "Payments By Name"
		'
		'mnuPaymentsLessThanFirstInstallment
		'
		Me.mnuPaymentsLessThanFirstInstallment.Index = 11
		Me.mnuPaymentsLessThanFirstInstallment.Text = "Payments Less Than First Installment"
		'
		'MenuItem11
		'
		Me.MenuItem11.Index = 12
		Me.MenuItem11.Text = "-"
		'
		'mnuPersonalPropertyDetail
		'
		Me.mnuPersonalPropertyDetail.Index = 13
		Me.mnuPersonalPropertyDetail.Text = "Personal Property Detail"
		'
		'mnuTaxEscrowListBySelectedParcels
		'
		Me.mnuTaxEscrowListBySelectedParcels.Index = 14
		Me.mnuTaxEscrowListBySelectedParcels.Text = "Tax Escrow List By Selected Parcels"
		'
		'mnuZeroPaid
		'
		Me.mnuZeroPaid.Index = 15
		Me.mnuZeroPaid.Text = "Zero Paid"
		'
		'mnuPaymentSummaryReports
		'
		Me.mnuPaymentSummaryReports.Index = 6
		Me.mnuPaymentSummaryReports.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuTotalCollectedByDatePaid, Me.MenuItem12, Me.mnuTotatTaxCollectedReport, Me.mnuTotalTaxCollectedByBatch, Me.mnuTotalTaxCollectedByBatchRange, Me.mnuTotalTaxCollected50PercentReport, Me.MenuItem13, Me.mnuYTDBatchRecap, Me.mnuYTDPostponedDelinquent})
		Me.mnuPaymentSummaryReports.Text = "Payment Summary Reports"
		'
		'mnuTotalCollectedByDatePaid
		'
		Me.mnuTotalCollectedByDatePaid.Index = 0
		Me.mnuTotalCollectedByDatePaid.Text = "Total Collected By Date Paid"
		'
		'MenuItem12
		'
		Me.MenuItem12.Index = 1
		Me.MenuItem12.Text = "-"
		'
		'mnuTotatTaxCollectedReport
		'
		Me.mnuTotatTaxCollectedReport.Index = 2
		Me.mnuTotatTaxCollectedReport.Text = "Total Tax Collected By Date Range"
		'
		'mnuTotalTaxCollectedByBatch
		'
		Me.mnuTotalTaxCollectedByBatch.Index = 3
		Me.mnuTotalTaxCollectedByBatch.Text = "Total Tax Collected By Batch"
		'
		'mnuTotalTaxCollectedByBatchRange
		'
		Me.mnuTotalTaxCollectedByBatchRange.Index = 4
		Me.mnuTotalTaxCollectedByBatchRange.Text = "Total Tax Collected By Batch Range"
		'
		'mnuTotalTaxCollected50PercentReport
		'
		Me.mnuTotalTaxCollected50PercentReport.Index = 5
		Me.mnuTotalTaxCollected50PercentReport.Text = "Total Tax Collected 50% of Specials 1-10 By Date Range"
		'
		'MenuItem13
		'
		Me.MenuItem13.Index = 6
		Me.MenuItem13.Text = "-"
		'
		'mnuYTDBatchRecap
		'
		Me.mnuYTDBatchRecap.Index = 7
		Me.mnuYTDBatchRecap.Text = "YTD Batch Recap"
		'
		'mnuYTDPostponedDelinquent
		'
		Me.mnuYTDPostponedDelinquent.Index = 8
		Me.mnuYTDPostponedDelinquent.Text = "YTD Postponed/Delinquent"
		'
		'mnuReceiptReprintReports
		'
		Me.mnuReceiptReprintReports.Index = 7
		Me.mnuReceiptReprintReports.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuReprintReceiptsAlphabetically, Me.mnuReprintReceiptsByBatch})
		Me.mnuReceiptReprintReports.Text = "Receipt Reprint Reports"
		'
		'mnuReprintReceiptsAlphabetically
		'
		Me.mnuReprintReceiptsAlphabetically.Index = 0
		Me.mnuReprintReceiptsAlphabetically.Text = "Reprint Receipts Alphabetically"
		'
		'mnuReprintReceiptsByBatch
		'
		Me.mnuReprintReceiptsByBatch.Index = 1
		Me.mnuReprintReceiptsByBatch.Text = "Reprint Receipts By Batch"
		'
		'mnuRefundReports
		'
		Me.mnuRefundReports.Index = 8
		Me.mnuRefundReports.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCheckRefundsByBatch, Me.mnuCheckRefundReportByDate})
		Me.mnuRefundReports.Text = "Refund Reports"
		'
		'mnuCheckRefundsByBatch
		'
		Me.mnuCheckRefundsByBatch.Index = 0
		Me.mnuCheckRefundsByBatch.Text = "Check Refunds By Batch"
		'
		'mnuCheckRefundReportByDate
		'
		Me.mnuCheckRefundReportByDate.Index = 1
		Me.mnuCheckRefundReportByDate.Text = "Check Refunds By Date"
		'
		'mnuSpecialAssessmentReports
		'
		Me.mnuSpecialAssessmentReports.Index = 9
		Me.mnuSpecialAssessmentReports.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSpecialAssessmentAmountPaidPerCode, Me.mnuSpecialAssessmentAmountPaidPerCodeByBatch, Me.mnuSpecialAssessmentAmountPaidPerCodeByBatchRange, Me.mnuSpecialAssessmentAmountPaidPerCodeByDateRange, Me.MenuItem14, Me.mnuSpecialAssessmentAmountPaidPerCodeDetailByBatchRange, Me.mnuSpecialAssessmentAmountPaidPerCodeDetailByDateRange, Me.MenuItem16, Me.mnuSpecialAssessmentAmountPaidPerCodeDetailByBatchRangeChoose, Me.mnuSpecialAssessmentAmountPaidPerCodeDetailByDateRangeChooseCode, Me.MenuItem15, Me.mnuSpecialAssessmentDelinquent, Me.mnuSpecialAssessmentDetail, Me.mnuSpecialAssessmentForIndividualParcel})
		Me.mnuSpecialAssessmentReports.Text = "Special Assessment Reports"
		'
		'mnuSpecialAssessmentAmountPaidPerCode
		'
		Me.mnuSpecialAssessmentAmountPaidPerCode.Index = 0
		Me.mnuSpecialAssessmentAmountPaidPerCode.Text = "Special Assessment Amount Paid Per Code (All Payments)"
		'
		'mnuSpecialAssessmentAmountPaidPerCodeByBatch
		'
		Me.mnuSpecialAssessmentAmountPaidPerCodeByBatch.Index = 1
		Me.mnuSpecialAssessmentAmountPaidPerCodeByBatch.Text = "Special Assessment Amount Paid Per Code By Batch"
		'
		'mnuSpecialAssessmentAmountPaidPerCodeByBatchRange
		'
		Me.mnuSpecialAssessmentAmountPaidPerCodeByBatchRange.Index = 2
		Me.mnuSpecialAssessmentAmountPaidPerCodeByBatchRange.Text = "Special Assessment Amount Paid Per Code By Batch Range"
		'
		'mnuSpecialAssessmentAmountPaidPerCodeByDateRange
		'
		Me.mnuSpecialAssessmentAmountPaidPerCodeByDateRange.Index = 3
		Me.mnuSpecialAssessmentAmountPaidPerCodeByDateRange.Text = "Special Assessment Amount Paid Per Code By Date Range"
		'
		'MenuItem14
		'
		Me.MenuItem14.Index = 4
		Me.MenuItem14.Text = "-"
		'
		'mnuSpecialAssessmentAmountPaidPerCodeDetailByBatchRange
		'
		Me.mnuSpecialAssessmentAmountPaidPerCodeDetailByBatchRange.Index = 5
		Me.mnuSpecialAssessmentAmountPaidPerCodeDetailByBatchRange.Text = "Special Assessment Amount Paid Per Code Detail By Batch Range"
		'
		'mnuSpecialAssessmentAmountPaidPerCodeDetailByDateRange
		'
		Me.mnuSpecialAssessmentAmountPaidPerCodeDetailByDateRange.Index = 6
		Me.mnuSpecialAssessmentAmountPaidPerCodeDetailByDateRange.Text = "Special Assessment Amount Paid Per Code Detail By Date Range"
		'
		'MenuItem16
		'
		Me.MenuItem16.Index = 7
		Me.MenuItem16.Text = "-"
		'
		'mnuSpecialAssessmentAmountPaidPerCodeDetailByBatchRangeChoose
		'
		Me.mnuSpecialAssessmentAmountPaidPerCodeDetailByBatchRangeChoose.Index = 8
		Me.mnuSpecialAssessmentAmountPaidPerCodeDetailByBatchRangeChoose.Text = "Special Assessment Amount Paid Per Code Detail By Batch Range Choose Code"
		'
		'mnuSpecialAssessmentAmountPaidPerCodeDetailByDateRangeChooseCode
		'
		Me.mnuSpecialAssessmentAmountPaidPerCodeDetailByDateRangeChooseCode.Index = 9
		Me.mnuSpecialAssessmentAmountPaidPerCodeDetailByDateRangeChooseCode.Text = "Special Assessment Amount Paid Per Code Detail By Date Range Choose Code"
		'
		'MenuItem15
		'
		Me.MenuItem15.Index = 10
		Me.MenuItem15.Text = "-"
		'
		'mnuSpecialAssessmentDelinquent
		'
		Me.mnuSpecialAssessmentDelinquent.Index = 11
		Me.mnuSpecialAssessmentDelinquent.Text = "Special Assessment Delinquent"
		'
		'mnuSpecialAssessmentDetail
		'
		Me.mnuSpecialAssessmentDetail.Index = 12
		Me.mnuSpecialAssessmentDetail.Text = "Special Assessment Detail"
		'
		'mnuSpecialAssessmentForIndividualParcel
		'
		Me.mnuSpecialAssessmentForIndividualParcel.Index = 13
		Me.mnuSpecialAssessmentForIndividualParcel.Text = "Special Assessment For Individual Parcel"
		'
		'mnuMisc
		'
		Me.mnuMisc.Index = 4
		Me.mnuMisc.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuEditParcels, Me.mnuMultipleAddressChanges, Me.mnuDeleteAllPaymentinBatch, Me.mnuImportAndAppendCountyData})
		Me.mnuMisc.Text = "Misc"
		'
		'mnuEditParcels
		'
		Me.mnuEditParcels.Enabled = False
		Me.mnuEditParcels.Index = 0
		Me.mnuEditParcels.Text = "Edit Parcels"
		'
		'mnuMultipleAddressChanges
		'
		Me.mnuMultipleAddressChanges.Index = 1
		Me.mnuMultipleAddressChanges.Text = "Multiple Address Changes"
		'
		'mnuDeleteAllPaymentinBatch
		'
		Me.mnuDeleteAllPaymentinBatch.Index = 2
		Me.mnuDeleteAllPaymentinBatch.Text = "Delete All Payments In Batch"
		'
		'mnuImportAndAppendCountyData
		'
		Me.mnuImportAndAppendCountyData.Index = 3
		Me.mnuImportAndAppendCountyData.Text = "Import and Append"
		'
		'MenuItem5
		'
		Me.MenuItem5.Index = 5
		Me.MenuItem5.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuVersion, Me.mnuRevisionHistory})
		Me.MenuItem5.Text = "About"
		'
		'mnuVersion
		'
		Me.mnuVersion.Index = 0
		Me.mnuVersion.Text = "Version Info"
		'
		'mnuRevisionHistory
		'
		Me.mnuRevisionHistory.Index = 1
		Me.mnuRevisionHistory.Text = "Revision History"
		'
		'btnSelectBlock
		'
		Me.btnSelectBlock.Image = CType(resources.GetObject("btnSelectBlock.Image"), System.Drawing.Image)
		Me.btnSelectBlock.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
		Me.btnSelectBlock.Location = New System.Drawing.Point(232, 184)
		Me.btnSelectBlock.Name = "btnSelectBlock"
		Me.btnSelectBlock.Size = New System.Drawing.Size(112, 37)
		Me.btnSelectBlock.TabIndex = 3
		Me.btnSelectBlock.Text = "Select Block"
		Me.btnSelectBlock.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.ToolTip1.SetToolTip(Me.btnSelectBlock, "Select the items in the range")
		'
		'btnUnselectAll
		'
		Me.btnUnselectAll.Image = CType(resources.GetObject("btnUnselectAll.Image"), System.Drawing.Image)
		Me.btnUnselectAll.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
		Me.btnUnselectAll.Location = New System.Drawing.Point(120, 184)
		Me.btnUnselectAll.Name = "btnUnselectAll"
		Me.btnUnselectAll.Size = New System.Drawing.Size(112, 37)
		Me.btnUnselectAll.TabIndex = 2
		Me.btnUnselectAll.Text = "Un-select All"
		Me.btnUnselectAll.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.ToolTip1.SetToolTip(Me.btnUnselectAll, "Un-select all the items below")
		'
		'btnSelectAll
		'
		Me.btnSelectAll.Image = CType(resources.GetObject("btnSelectAll.Image"), System.Drawing.Image)
		Me.btnSelectAll.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.btnSelectAll.Location = New System.Drawing.Point(8, 184)
		Me.btnSelectAll.Name = "btnSelectAll"
		Me.btnSelectAll.Size = New System.Drawing.Size(112, 37)
		Me.btnSelectAll.TabIndex = 1
		Me.btnSelectAll.Text = "        Select All"
		Me.ToolTip1.SetToolTip(Me.btnSelectAll, "Select all the items below")
		'
		'GroupBox3
		'
		Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.GroupBox3.Controls.Add(Me.lstSelectedItems)
		Me.GroupBox3.Location = New System.Drawing.Point(632, 8)
		Me.GroupBox3.Name = "GroupBox3"
		Me.GroupBox3.Size = New System.Drawing.Size(377, 168)
		Me.GroupBox3.TabIndex = 17
		Me.GroupBox3.TabStop = False
		Me.GroupBox3.Text = "Selected Parcels List"
		'
		'lstSelectedItems
		'
		Me.lstSelectedItems.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lstSelectedItems.Location = New System.Drawing.Point(8, 24)
		Me.lstSelectedItems.Name = "lstSelectedItems"
		Me.lstSelectedItems.SelectionMode = System.Windows.Forms.SelectionMode.None
		Me.lstSelectedItems.Size = New System.Drawing.Size(356, 121)
		Me.lstSelectedItems.TabIndex = 16
		'
		'StatusBar1
		'
		Me.StatusBar1.Location = New System.Drawing.Point(0, 448)
		Me.StatusBar1.Name = "StatusBar1"
		Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.CurrentBatch})
		Me.StatusBar1.ShowPanels = True
		Me.StatusBar1.Size = New System.Drawing.Size(1032, 21)
		Me.StatusBar1.TabIndex = 20
		'
		'CurrentBatch
		'
		Me.CurrentBatch.Name = "CurrentBatch"
		Me.CurrentBatch.Text = "Current Batch: x"
		Me.CurrentBatch.Width = 120
		'
		'lblWorkingBatch
		'
		Me.lblWorkingBatch.AutoSize = True
		Me.lblWorkingBatch.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblWorkingBatch.ForeColor = System.Drawing.Color.Red
		Me.lblWorkingBatch.Location = New System.Drawing.Point(368, 184)
		Me.lblWorkingBatch.Name = "lblWorkingBatch"
		Me.lblWorkingBatch.Size = New System.Drawing.Size(32, 17)
		Me.lblWorkingBatch.TabIndex = 23
		Me.lblWorkingBatch.Text = "****"
		Me.lblWorkingBatch.Visible = False
		'
		'btnReturnToCurrentBatch
		'
		Me.btnReturnToCurrentBatch.Location = New System.Drawing.Point(368, 200)
		Me.btnReturnToCurrentBatch.Name = "btnReturnToCurrentBatch"
		Me.btnReturnToCurrentBatch.Size = New System.Drawing.Size(176, 24)
		Me.btnReturnToCurrentBatch.TabIndex = 24
		Me.btnReturnToCurrentBatch.Text = "Return to Current &Batch"
		Me.btnReturnToCurrentBatch.Visible = False
		'
		'btnExit
		'
		Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnExit.Image = CType(resources.GetObject("btnExit.Image"), System.Drawing.Image)
		Me.btnExit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.btnExit.Location = New System.Drawing.Point(684, 385)
		Me.btnExit.Name = "btnExit"
		Me.btnExit.Size = New System.Drawing.Size(128, 40)
		Me.btnExit.TabIndex = 8
		Me.btnExit.Text = "   E&xit"
		'
		'btnReprintReceipt
		'
		Me.btnReprintReceipt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.btnReprintReceipt.Enabled = False
		Me.btnReprintReceipt.Image = CType(resources.GetObject("btnReprintReceipt.Image"), System.Drawing.Image)
		Me.btnReprintReceipt.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.btnReprintReceipt.Location = New System.Drawing.Point(280, 385)
		Me.btnReprintReceipt.Name = "btnReprintReceipt"
		Me.btnReprintReceipt.Size = New System.Drawing.Size(128, 40)
		Me.btnReprintReceipt.TabIndex = 6
		Me.btnReprintReceipt.Text = "          Reprint &Receipt"
		'
		'btnLicensePet
		'
		Me.btnLicensePet.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.btnLicensePet.Image = CType(resources.GetObject("btnLicensePet.Image"), System.Drawing.Image)
		Me.btnLicensePet.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.btnLicensePet.Location = New System.Drawing.Point(548, 385)
		Me.btnLicensePet.Name = "btnLicensePet"
		Me.btnLicensePet.Size = New System.Drawing.Size(128, 40)
		Me.btnLicensePet.TabIndex = 7
		Me.btnLicensePet.Text = "    License &Pet"
		'
		'btnView
		'
		Me.btnView.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.btnView.Enabled = False
		Me.btnView.Image = CType(resources.GetObject("btnView.Image"), System.Drawing.Image)
		Me.btnView.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.btnView.Location = New System.Drawing.Point(144, 385)
		Me.btnView.Name = "btnView"
		Me.btnView.Size = New System.Drawing.Size(128, 40)
		Me.btnView.TabIndex = 5
		Me.btnView.Text = "   &View"
		'
		'btnProcess
		'
		Me.btnProcess.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.btnProcess.Enabled = False
		Me.btnProcess.Image = CType(resources.GetObject("btnProcess.Image"), System.Drawing.Image)
		Me.btnProcess.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.btnProcess.Location = New System.Drawing.Point(8, 385)
		Me.btnProcess.Name = "btnProcess"
		Me.btnProcess.Size = New System.Drawing.Size(128, 40)
		Me.btnProcess.TabIndex = 4
		Me.btnProcess.Text = "      &Process"
		'
		'btnPDFReceipt
		'
		Me.btnPDFReceipt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.btnPDFReceipt.Enabled = False
		Me.btnPDFReceipt.Image = CType(resources.GetObject("btnPDFReceipt.Image"), System.Drawing.Image)
		Me.btnPDFReceipt.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.btnPDFReceipt.Location = New System.Drawing.Point(414, 385)
		Me.btnPDFReceipt.Name = "btnPDFReceipt"
		Me.btnPDFReceipt.Size = New System.Drawing.Size(128, 40)
		Me.btnPDFReceipt.TabIndex = 6
		Me.btnPDFReceipt.Text = "       PDF Receipt"
		'
		'frmMain
		'
		Me.AcceptButton = Me.cmdSearch
		Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.CancelButton = Me.btnExit
		Me.ClientSize = New System.Drawing.Size(1032, 469)
		Me.Controls.Add(Me.btnReturnToCurrentBatch)
		Me.Controls.Add(Me.lblWorkingBatch)
		Me.Controls.Add(Me.btnPDFReceipt)
		Me.Controls.Add(Me.btnReprintReceipt)
		Me.Controls.Add(Me.btnLicensePet)
		Me.Controls.Add(Me.StatusBar1)
		Me.Controls.Add(Me.btnView)
		Me.Controls.Add(Me.btnProcess)
		Me.Controls.Add(Me.GroupBox3)
		Me.Controls.Add(Me.btnSelectBlock)
		Me.Controls.Add(Me.btnUnselectAll)
		Me.Controls.Add(Me.btnSelectAll)
		Me.Controls.Add(Me.btnExit)
		Me.Controls.Add(Me.GroupBox2)
		Me.Controls.Add(Me.lstParcels)
		Me.Controls.Add(Me.GroupBox1)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Menu = Me.MainMenu1
		Me.MinimumSize = New System.Drawing.Size(792, 440)
		Me.Name = "frmMain"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Property Tax Collection"
		Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox1.PerformLayout()
		Me.GroupBox2.ResumeLayout(False)
		Me.GroupBox2.PerformLayout()
		Me.GroupBox3.ResumeLayout(False)
		CType(Me.CurrentBatch, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub

#End Region

End Class
