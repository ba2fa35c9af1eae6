<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetup
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetup))
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabMunicipality = New System.Windows.Forms.TabPage
        Me.txtTreasurer = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtCounty = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtZip = New System.Windows.Forms.TextBox
        Me.txtState = New System.Windows.Forms.TextBox
        Me.txtCity = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtAddress2 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtAddress1 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtMunicipality = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.tabPaymentOptions = New System.Windows.Forms.TabPage
        Me.Label19 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.optSixthInstallment = New System.Windows.Forms.RadioButton
        Me.optFifthInstallment = New System.Windows.Forms.RadioButton
        Me.optFourthInstallment = New System.Windows.Forms.RadioButton
        Me.optThirdInstallment = New System.Windows.Forms.RadioButton
        Me.optSecondInstallment = New System.Windows.Forms.RadioButton
        Me.optFirstInstallment = New System.Windows.Forms.RadioButton
        Me.optBalance = New System.Windows.Forms.RadioButton
        Me.tabSearchOptions = New System.Windows.Forms.TabPage
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.optAmountPaid = New System.Windows.Forms.RadioButton
        Me.optCheckNumber = New System.Windows.Forms.RadioButton
        Me.optPhysicalAddress = New System.Windows.Forms.RadioButton
        Me.optParcelNumber = New System.Windows.Forms.RadioButton
        Me.optLastName = New System.Windows.Forms.RadioButton
        Me.optBillNumber = New System.Windows.Forms.RadioButton
        Me.tbExportOptions = New System.Windows.Forms.TabPage
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.rdoExpTransDate = New System.Windows.Forms.RadioButton
        Me.rdoExpOriginal = New System.Windows.Forms.RadioButton
        Me.Label29 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.rdoExportRangeBatches = New System.Windows.Forms.RadioButton
        Me.rdoExportAllBatches = New System.Windows.Forms.RadioButton
        Me.rdoExportLastBatch = New System.Windows.Forms.RadioButton
        Me.tabReceiptOptions = New System.Windows.Forms.TabPage
        Me.Label31 = New System.Windows.Forms.Label
        Me.cboJanPostDate = New System.Windows.Forms.ComboBox
        Me.lblReceiptDesc = New System.Windows.Forms.Label
        Me.chkUseJanPostDate = New System.Windows.Forms.CheckBox
        Me.chkPrintReceiptByDefault = New System.Windows.Forms.CheckBox
        Me.cboReceiptsPerPage = New System.Windows.Forms.ComboBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtBankAcountNumber = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtPersonalPropertyReceiptMessage = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtRealEstateReceiptMessage = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.cboReceiptType = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.cboNumberOfReceiptsToPrint = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtTaxYear = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.tabPrinterOptions = New System.Windows.Forms.TabPage
        Me.chkPreviewReceipts = New System.Windows.Forms.CheckBox
        Me.chkPreviewReports = New System.Windows.Forms.CheckBox
        Me.cboPrinters = New System.Windows.Forms.ComboBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.tabOtherOptions = New System.Windows.Forms.TabPage
        Me.cboBatchEditReportField = New System.Windows.Forms.ComboBox
        Me.cmdSetPetExecutable = New System.Windows.Forms.Button
        Me.chkAutoUpdate = New System.Windows.Forms.CheckBox
        Me.chkExportOtherPayment = New System.Windows.Forms.CheckBox
        Me.txtReceiptNumberOffset = New System.Windows.Forms.TextBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.chkUseSixPayments = New System.Windows.Forms.CheckBox
        Me.chkSendRefundsFromBank = New System.Windows.Forms.CheckBox
        Me.chkDisplayForceOverpaymentButton = New System.Windows.Forms.CheckBox
        Me.chkCreateRefundForLotteryCreditBelowZero = New System.Windows.Forms.CheckBox
        Me.txtBankCode = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.txtPetExe = New System.Windows.Forms.TextBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.txtOperatorSettings = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.tabEmailOptions = New System.Windows.Forms.TabPage
        Me.chkEnableAutoEmail = New System.Windows.Forms.CheckBox
        Me.txtMailSmtpClient = New System.Windows.Forms.TextBox
        Me.txtMailBody = New System.Windows.Forms.TextBox
        Me.txtMailSubject = New System.Windows.Forms.TextBox
        Me.txtMailCC = New System.Windows.Forms.TextBox
        Me.txtMailTo = New System.Windows.Forms.TextBox
        Me.txtMailFrom = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.TabControl1.SuspendLayout()
        Me.tabMunicipality.SuspendLayout()
        Me.tabPaymentOptions.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.tabSearchOptions.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tbExportOptions.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.tabReceiptOptions.SuspendLayout()
        Me.tabPrinterOptions.SuspendLayout()
        Me.tabOtherOptions.SuspendLayout()
        Me.tabEmailOptions.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabMunicipality)
        Me.TabControl1.Controls.Add(Me.tabPaymentOptions)
        Me.TabControl1.Controls.Add(Me.tabSearchOptions)
        Me.TabControl1.Controls.Add(Me.tbExportOptions)
        Me.TabControl1.Controls.Add(Me.tabReceiptOptions)
        Me.TabControl1.Controls.Add(Me.tabPrinterOptions)
        Me.TabControl1.Controls.Add(Me.tabOtherOptions)
        Me.TabControl1.Controls.Add(Me.tabEmailOptions)
        Me.TabControl1.Location = New System.Drawing.Point(8, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(528, 312)
        Me.TabControl1.TabIndex = 0
        '
        'tabMunicipality
        '
        Me.tabMunicipality.Controls.Add(Me.txtTreasurer)
        Me.tabMunicipality.Controls.Add(Me.Label22)
        Me.tabMunicipality.Controls.Add(Me.Label6)
        Me.tabMunicipality.Controls.Add(Me.txtCounty)
        Me.tabMunicipality.Controls.Add(Me.Label7)
        Me.tabMunicipality.Controls.Add(Me.txtZip)
        Me.tabMunicipality.Controls.Add(Me.txtState)
        Me.tabMunicipality.Controls.Add(Me.txtCity)
        Me.tabMunicipality.Controls.Add(Me.Label4)
        Me.tabMunicipality.Controls.Add(Me.txtAddress2)
        Me.tabMunicipality.Controls.Add(Me.Label3)
        Me.tabMunicipality.Controls.Add(Me.txtAddress1)
        Me.tabMunicipality.Controls.Add(Me.Label2)
        Me.tabMunicipality.Controls.Add(Me.txtMunicipality)
        Me.tabMunicipality.Controls.Add(Me.Label1)
        Me.tabMunicipality.Location = New System.Drawing.Point(4, 22)
        Me.tabMunicipality.Name = "tabMunicipality"
        Me.tabMunicipality.Size = New System.Drawing.Size(520, 286)
        Me.tabMunicipality.TabIndex = 0
        Me.tabMunicipality.Text = "Municipality"
        Me.tabMunicipality.UseVisualStyleBackColor = True
        '
        'txtTreasurer
        '
        Me.txtTreasurer.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtTreasurer.Location = New System.Drawing.Point(96, 48)
        Me.txtTreasurer.MaxLength = 50
        Me.txtTreasurer.Name = "txtTreasurer"
        Me.txtTreasurer.Size = New System.Drawing.Size(360, 20)
        Me.txtTreasurer.TabIndex = 1
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(16, 48)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(55, 13)
        Me.Label22.TabIndex = 20
        Me.Label22.Text = "Treasurer:"
        '
        'Label6
        '
        Me.Label6.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label6.Location = New System.Drawing.Point(16, 208)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(360, 64)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = resources.GetString("Label6.Text")
        '
        'txtCounty
        '
        Me.txtCounty.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCounty.Location = New System.Drawing.Point(96, 144)
        Me.txtCounty.MaxLength = 50
        Me.txtCounty.Name = "txtCounty"
        Me.txtCounty.Size = New System.Drawing.Size(360, 20)
        Me.txtCounty.TabIndex = 7
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(16, 144)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(43, 13)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "County:"
        '
        'txtZip
        '
        Me.txtZip.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtZip.Location = New System.Drawing.Point(352, 120)
        Me.txtZip.MaxLength = 10
        Me.txtZip.Name = "txtZip"
        Me.txtZip.Size = New System.Drawing.Size(104, 20)
        Me.txtZip.TabIndex = 6
        '
        'txtState
        '
        Me.txtState.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtState.Location = New System.Drawing.Point(312, 120)
        Me.txtState.MaxLength = 2
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(32, 20)
        Me.txtState.TabIndex = 5
        Me.txtState.Text = "WI"
        '
        'txtCity
        '
        Me.txtCity.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCity.Location = New System.Drawing.Point(96, 120)
        Me.txtCity.MaxLength = 50
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(208, 20)
        Me.txtCity.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 120)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(77, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "City/State/Zip:"
        '
        'txtAddress2
        '
        Me.txtAddress2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAddress2.Location = New System.Drawing.Point(96, 96)
        Me.txtAddress2.MaxLength = 50
        Me.txtAddress2.Name = "txtAddress2"
        Me.txtAddress2.Size = New System.Drawing.Size(360, 20)
        Me.txtAddress2.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(57, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Address 2:"
        '
        'txtAddress1
        '
        Me.txtAddress1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAddress1.Location = New System.Drawing.Point(96, 72)
        Me.txtAddress1.MaxLength = 50
        Me.txtAddress1.Name = "txtAddress1"
        Me.txtAddress1.Size = New System.Drawing.Size(360, 20)
        Me.txtAddress1.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Address 1:"
        '
        'txtMunicipality
        '
        Me.txtMunicipality.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtMunicipality.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMunicipality.Location = New System.Drawing.Point(96, 24)
        Me.txtMunicipality.MaxLength = 50
        Me.txtMunicipality.Name = "txtMunicipality"
        Me.txtMunicipality.Size = New System.Drawing.Size(360, 20)
        Me.txtMunicipality.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Municipality:"
        '
        'tabPaymentOptions
        '
        Me.tabPaymentOptions.Controls.Add(Me.Label19)
        Me.tabPaymentOptions.Controls.Add(Me.GroupBox2)
        Me.tabPaymentOptions.Location = New System.Drawing.Point(4, 22)
        Me.tabPaymentOptions.Name = "tabPaymentOptions"
        Me.tabPaymentOptions.Size = New System.Drawing.Size(520, 286)
        Me.tabPaymentOptions.TabIndex = 4
        Me.tabPaymentOptions.Text = "Payment Options"
        Me.tabPaymentOptions.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label19.Location = New System.Drawing.Point(184, 24)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(264, 152)
        Me.Label19.TabIndex = 19
        Me.Label19.Text = "This information will be the same for all stations if you are on a network setup" & _
            "."
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.optSixthInstallment)
        Me.GroupBox2.Controls.Add(Me.optFifthInstallment)
        Me.GroupBox2.Controls.Add(Me.optFourthInstallment)
        Me.GroupBox2.Controls.Add(Me.optThirdInstallment)
        Me.GroupBox2.Controls.Add(Me.optSecondInstallment)
        Me.GroupBox2.Controls.Add(Me.optFirstInstallment)
        Me.GroupBox2.Controls.Add(Me.optBalance)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(168, 184)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Payment Type Default"
        '
        'optSixthInstallment
        '
        Me.optSixthInstallment.Location = New System.Drawing.Point(16, 144)
        Me.optSixthInstallment.Name = "optSixthInstallment"
        Me.optSixthInstallment.Size = New System.Drawing.Size(128, 24)
        Me.optSixthInstallment.TabIndex = 6
        Me.optSixthInstallment.Text = "Sixth Installment"
        '
        'optFifthInstallment
        '
        Me.optFifthInstallment.Location = New System.Drawing.Point(16, 124)
        Me.optFifthInstallment.Name = "optFifthInstallment"
        Me.optFifthInstallment.Size = New System.Drawing.Size(128, 24)
        Me.optFifthInstallment.TabIndex = 5
        Me.optFifthInstallment.Text = "Fifth Installment"
        '
        'optFourthInstallment
        '
        Me.optFourthInstallment.Location = New System.Drawing.Point(16, 104)
        Me.optFourthInstallment.Name = "optFourthInstallment"
        Me.optFourthInstallment.Size = New System.Drawing.Size(128, 24)
        Me.optFourthInstallment.TabIndex = 4
        Me.optFourthInstallment.Text = "Fourth Installment"
        '
        'optThirdInstallment
        '
        Me.optThirdInstallment.Location = New System.Drawing.Point(16, 84)
        Me.optThirdInstallment.Name = "optThirdInstallment"
        Me.optThirdInstallment.Size = New System.Drawing.Size(128, 24)
        Me.optThirdInstallment.TabIndex = 3
        Me.optThirdInstallment.Text = "Third Installment"
        '
        'optSecondInstallment
        '
        Me.optSecondInstallment.Location = New System.Drawing.Point(16, 64)
        Me.optSecondInstallment.Name = "optSecondInstallment"
        Me.optSecondInstallment.Size = New System.Drawing.Size(128, 24)
        Me.optSecondInstallment.TabIndex = 2
        Me.optSecondInstallment.Text = "Second Installment"
        '
        'optFirstInstallment
        '
        Me.optFirstInstallment.Location = New System.Drawing.Point(16, 44)
        Me.optFirstInstallment.Name = "optFirstInstallment"
        Me.optFirstInstallment.Size = New System.Drawing.Size(128, 24)
        Me.optFirstInstallment.TabIndex = 1
        Me.optFirstInstallment.Text = "First Installment"
        '
        'optBalance
        '
        Me.optBalance.Location = New System.Drawing.Point(16, 24)
        Me.optBalance.Name = "optBalance"
        Me.optBalance.Size = New System.Drawing.Size(128, 24)
        Me.optBalance.TabIndex = 0
        Me.optBalance.Text = "Balance"
        '
        'tabSearchOptions
        '
        Me.tabSearchOptions.Controls.Add(Me.Label5)
        Me.tabSearchOptions.Controls.Add(Me.GroupBox1)
        Me.tabSearchOptions.Location = New System.Drawing.Point(4, 22)
        Me.tabSearchOptions.Name = "tabSearchOptions"
        Me.tabSearchOptions.Size = New System.Drawing.Size(520, 286)
        Me.tabSearchOptions.TabIndex = 1
        Me.tabSearchOptions.Text = "Search Options"
        Me.tabSearchOptions.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label5.Location = New System.Drawing.Point(192, 32)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(256, 96)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = resources.GetString("Label5.Text")
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optAmountPaid)
        Me.GroupBox1.Controls.Add(Me.optCheckNumber)
        Me.GroupBox1.Controls.Add(Me.optPhysicalAddress)
        Me.GroupBox1.Controls.Add(Me.optParcelNumber)
        Me.GroupBox1.Controls.Add(Me.optLastName)
        Me.GroupBox1.Controls.Add(Me.optBillNumber)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 16)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(144, 184)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Default Search Criteria"
        '
        'optAmountPaid
        '
        Me.optAmountPaid.Location = New System.Drawing.Point(8, 144)
        Me.optAmountPaid.Name = "optAmountPaid"
        Me.optAmountPaid.Size = New System.Drawing.Size(104, 24)
        Me.optAmountPaid.TabIndex = 10
        Me.optAmountPaid.Text = "Amount Paid"
        '
        'optCheckNumber
        '
        Me.optCheckNumber.Location = New System.Drawing.Point(8, 120)
        Me.optCheckNumber.Name = "optCheckNumber"
        Me.optCheckNumber.Size = New System.Drawing.Size(104, 24)
        Me.optCheckNumber.TabIndex = 9
        Me.optCheckNumber.Text = "Check Number"
        '
        'optPhysicalAddress
        '
        Me.optPhysicalAddress.Location = New System.Drawing.Point(8, 96)
        Me.optPhysicalAddress.Name = "optPhysicalAddress"
        Me.optPhysicalAddress.Size = New System.Drawing.Size(128, 24)
        Me.optPhysicalAddress.TabIndex = 8
        Me.optPhysicalAddress.Text = "Physical Address"
        '
        'optParcelNumber
        '
        Me.optParcelNumber.Location = New System.Drawing.Point(8, 72)
        Me.optParcelNumber.Name = "optParcelNumber"
        Me.optParcelNumber.Size = New System.Drawing.Size(104, 24)
        Me.optParcelNumber.TabIndex = 7
        Me.optParcelNumber.Text = "Parcel Number"
        '
        'optLastName
        '
        Me.optLastName.Location = New System.Drawing.Point(8, 48)
        Me.optLastName.Name = "optLastName"
        Me.optLastName.Size = New System.Drawing.Size(104, 24)
        Me.optLastName.TabIndex = 6
        Me.optLastName.Text = "Last Name"
        '
        'optBillNumber
        '
        Me.optBillNumber.Location = New System.Drawing.Point(8, 24)
        Me.optBillNumber.Name = "optBillNumber"
        Me.optBillNumber.Size = New System.Drawing.Size(104, 24)
        Me.optBillNumber.TabIndex = 5
        Me.optBillNumber.Text = "Bill Number"
        '
        'tbExportOptions
        '
        Me.tbExportOptions.Controls.Add(Me.GroupBox4)
        Me.tbExportOptions.Controls.Add(Me.Label29)
        Me.tbExportOptions.Controls.Add(Me.GroupBox3)
        Me.tbExportOptions.Location = New System.Drawing.Point(4, 22)
        Me.tbExportOptions.Name = "tbExportOptions"
        Me.tbExportOptions.Padding = New System.Windows.Forms.Padding(3)
        Me.tbExportOptions.Size = New System.Drawing.Size(520, 286)
        Me.tbExportOptions.TabIndex = 7
        Me.tbExportOptions.Text = "Export Options"
        Me.tbExportOptions.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.rdoExpTransDate)
        Me.GroupBox4.Controls.Add(Me.rdoExpOriginal)
        Me.GroupBox4.Location = New System.Drawing.Point(11, 129)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(162, 82)
        Me.GroupBox4.TabIndex = 12
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Export Type"
        '
        'rdoExpTransDate
        '
        Me.rdoExpTransDate.Location = New System.Drawing.Point(8, 48)
        Me.rdoExpTransDate.Name = "rdoExpTransDate"
        Me.rdoExpTransDate.Size = New System.Drawing.Size(148, 24)
        Me.rdoExpTransDate.TabIndex = 6
        Me.rdoExpTransDate.Tag = "IncludeTransactionDate"
        Me.rdoExpTransDate.Text = "Include Transaction Date"
        '
        'rdoExpOriginal
        '
        Me.rdoExpOriginal.Location = New System.Drawing.Point(8, 24)
        Me.rdoExpOriginal.Name = "rdoExpOriginal"
        Me.rdoExpOriginal.Size = New System.Drawing.Size(121, 24)
        Me.rdoExpOriginal.TabIndex = 5
        Me.rdoExpOriginal.Tag = "Original"
        Me.rdoExpOriginal.Text = "Original"
        '
        'Label29
        '
        Me.Label29.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label29.Location = New System.Drawing.Point(234, 27)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(256, 96)
        Me.Label29.TabIndex = 11
        Me.Label29.Text = resources.GetString("Label29.Text")
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.rdoExportRangeBatches)
        Me.GroupBox3.Controls.Add(Me.rdoExportAllBatches)
        Me.GroupBox3.Controls.Add(Me.rdoExportLastBatch)
        Me.GroupBox3.Location = New System.Drawing.Point(11, 15)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(162, 108)
        Me.GroupBox3.TabIndex = 10
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Default Export Criteria"
        '
        'rdoExportRangeBatches
        '
        Me.rdoExportRangeBatches.Location = New System.Drawing.Point(8, 72)
        Me.rdoExportRangeBatches.Name = "rdoExportRangeBatches"
        Me.rdoExportRangeBatches.Size = New System.Drawing.Size(148, 24)
        Me.rdoExportRangeBatches.TabIndex = 7
        Me.rdoExportRangeBatches.Text = "Export Range of Batches"
        '
        'rdoExportAllBatches
        '
        Me.rdoExportAllBatches.Location = New System.Drawing.Point(8, 48)
        Me.rdoExportAllBatches.Name = "rdoExportAllBatches"
        Me.rdoExportAllBatches.Size = New System.Drawing.Size(121, 24)
        Me.rdoExportAllBatches.TabIndex = 6
        Me.rdoExportAllBatches.Text = "Export All Batches"
        '
        'rdoExportLastBatch
        '
        Me.rdoExportLastBatch.Location = New System.Drawing.Point(8, 24)
        Me.rdoExportLastBatch.Name = "rdoExportLastBatch"
        Me.rdoExportLastBatch.Size = New System.Drawing.Size(121, 24)
        Me.rdoExportLastBatch.TabIndex = 5
        Me.rdoExportLastBatch.Text = "Export Last Batch"
        '
        'tabReceiptOptions
        '
        Me.tabReceiptOptions.Controls.Add(Me.Label31)
        Me.tabReceiptOptions.Controls.Add(Me.cboJanPostDate)
        Me.tabReceiptOptions.Controls.Add(Me.lblReceiptDesc)
        Me.tabReceiptOptions.Controls.Add(Me.chkUseJanPostDate)
        Me.tabReceiptOptions.Controls.Add(Me.chkPrintReceiptByDefault)
        Me.tabReceiptOptions.Controls.Add(Me.cboReceiptsPerPage)
        Me.tabReceiptOptions.Controls.Add(Me.Label20)
        Me.tabReceiptOptions.Controls.Add(Me.Label16)
        Me.tabReceiptOptions.Controls.Add(Me.txtBankAcountNumber)
        Me.tabReceiptOptions.Controls.Add(Me.Label15)
        Me.tabReceiptOptions.Controls.Add(Me.txtPersonalPropertyReceiptMessage)
        Me.tabReceiptOptions.Controls.Add(Me.Label14)
        Me.tabReceiptOptions.Controls.Add(Me.txtRealEstateReceiptMessage)
        Me.tabReceiptOptions.Controls.Add(Me.Label13)
        Me.tabReceiptOptions.Controls.Add(Me.cboReceiptType)
        Me.tabReceiptOptions.Controls.Add(Me.Label12)
        Me.tabReceiptOptions.Controls.Add(Me.cboNumberOfReceiptsToPrint)
        Me.tabReceiptOptions.Controls.Add(Me.Label11)
        Me.tabReceiptOptions.Controls.Add(Me.txtTaxYear)
        Me.tabReceiptOptions.Controls.Add(Me.Label10)
        Me.tabReceiptOptions.Location = New System.Drawing.Point(4, 22)
        Me.tabReceiptOptions.Name = "tabReceiptOptions"
        Me.tabReceiptOptions.Size = New System.Drawing.Size(520, 286)
        Me.tabReceiptOptions.TabIndex = 2
        Me.tabReceiptOptions.Text = "Receipt Options"
        Me.tabReceiptOptions.UseVisualStyleBackColor = True
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(214, 179)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(28, 13)
        Me.Label31.TabIndex = 24
        Me.Label31.Text = "Feb."
        '
        'cboJanPostDate
        '
        Me.cboJanPostDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJanPostDate.Enabled = False
        Me.cboJanPostDate.FormattingEnabled = True
        Me.cboJanPostDate.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28"})
        Me.cboJanPostDate.Location = New System.Drawing.Point(246, 176)
        Me.cboJanPostDate.Name = "cboJanPostDate"
        Me.cboJanPostDate.Size = New System.Drawing.Size(53, 21)
        Me.cboJanPostDate.TabIndex = 23
        '
        'lblReceiptDesc
        '
        Me.lblReceiptDesc.AutoSize = True
        Me.lblReceiptDesc.ForeColor = System.Drawing.Color.Green
        Me.lblReceiptDesc.Location = New System.Drawing.Point(264, 48)
        Me.lblReceiptDesc.Name = "lblReceiptDesc"
        Me.lblReceiptDesc.Size = New System.Drawing.Size(23, 13)
        Me.lblReceiptDesc.TabIndex = 22
        Me.lblReceiptDesc.Text = "****"
        '
        'chkUseJanPostDate
        '
        Me.chkUseJanPostDate.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkUseJanPostDate.Location = New System.Drawing.Point(16, 174)
        Me.chkUseJanPostDate.Name = "chkUseJanPostDate"
        Me.chkUseJanPostDate.Size = New System.Drawing.Size(192, 24)
        Me.chkUseJanPostDate.TabIndex = 21
        Me.chkUseJanPostDate.Text = "Post Feb. Payments in Jan. until"
        '
        'chkPrintReceiptByDefault
        '
        Me.chkPrintReceiptByDefault.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPrintReceiptByDefault.Location = New System.Drawing.Point(16, 144)
        Me.chkPrintReceiptByDefault.Name = "chkPrintReceiptByDefault"
        Me.chkPrintReceiptByDefault.Size = New System.Drawing.Size(192, 24)
        Me.chkPrintReceiptByDefault.TabIndex = 21
        Me.chkPrintReceiptByDefault.Text = "Print Receipt by Default"
        '
        'cboReceiptsPerPage
        '
        Me.cboReceiptsPerPage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboReceiptsPerPage.Enabled = False
        Me.cboReceiptsPerPage.Location = New System.Drawing.Point(408, 40)
        Me.cboReceiptsPerPage.Name = "cboReceiptsPerPage"
        Me.cboReceiptsPerPage.Size = New System.Drawing.Size(64, 21)
        Me.cboReceiptsPerPage.TabIndex = 3
        Me.cboReceiptsPerPage.Visible = False
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Enabled = False
        Me.Label20.Location = New System.Drawing.Point(304, 48)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(98, 13)
        Me.Label20.TabIndex = 20
        Me.Label20.Text = "Receipts per Page:"
        Me.Label20.Visible = False
        '
        'Label16
        '
        Me.Label16.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label16.Location = New System.Drawing.Point(16, 224)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(360, 48)
        Me.Label16.TabIndex = 19
        Me.Label16.Text = "Here you can adjust your receipt options, such as the message printed on the rece" & _
            "ipts.  This information will be the same for all stations if you are on a networ" & _
            "k setup."
        '
        'txtBankAcountNumber
        '
        Me.txtBankAcountNumber.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtBankAcountNumber.Location = New System.Drawing.Point(192, 120)
        Me.txtBankAcountNumber.MaxLength = 50
        Me.txtBankAcountNumber.Name = "txtBankAcountNumber"
        Me.txtBankAcountNumber.Size = New System.Drawing.Size(264, 20)
        Me.txtBankAcountNumber.TabIndex = 6
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(16, 120)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(118, 13)
        Me.Label15.TabIndex = 14
        Me.Label15.Text = "Bank Account Number:"
        '
        'txtPersonalPropertyReceiptMessage
        '
        Me.txtPersonalPropertyReceiptMessage.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPersonalPropertyReceiptMessage.Location = New System.Drawing.Point(192, 96)
        Me.txtPersonalPropertyReceiptMessage.MaxLength = 50
        Me.txtPersonalPropertyReceiptMessage.Name = "txtPersonalPropertyReceiptMessage"
        Me.txtPersonalPropertyReceiptMessage.Size = New System.Drawing.Size(264, 20)
        Me.txtPersonalPropertyReceiptMessage.TabIndex = 5
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(16, 96)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(179, 13)
        Me.Label14.TabIndex = 12
        Me.Label14.Text = "Personal Property Receipt Message:"
        '
        'txtRealEstateReceiptMessage
        '
        Me.txtRealEstateReceiptMessage.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtRealEstateReceiptMessage.Location = New System.Drawing.Point(192, 72)
        Me.txtRealEstateReceiptMessage.MaxLength = 50
        Me.txtRealEstateReceiptMessage.Name = "txtRealEstateReceiptMessage"
        Me.txtRealEstateReceiptMessage.Size = New System.Drawing.Size(264, 20)
        Me.txtRealEstateReceiptMessage.TabIndex = 4
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(16, 72)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(151, 13)
        Me.Label13.TabIndex = 10
        Me.Label13.Text = "Real Estate Receipt Message:"
        '
        'cboReceiptType
        '
        Me.cboReceiptType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboReceiptType.Location = New System.Drawing.Point(192, 48)
        Me.cboReceiptType.Name = "cboReceiptType"
        Me.cboReceiptType.Size = New System.Drawing.Size(64, 21)
        Me.cboReceiptType.TabIndex = 2
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(16, 48)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(74, 13)
        Me.Label12.TabIndex = 8
        Me.Label12.Text = "Receipt Type:"
        '
        'cboNumberOfReceiptsToPrint
        '
        Me.cboNumberOfReceiptsToPrint.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNumberOfReceiptsToPrint.Location = New System.Drawing.Point(192, 24)
        Me.cboNumberOfReceiptsToPrint.Name = "cboNumberOfReceiptsToPrint"
        Me.cboNumberOfReceiptsToPrint.Size = New System.Drawing.Size(64, 21)
        Me.cboNumberOfReceiptsToPrint.TabIndex = 1
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(16, 24)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(140, 13)
        Me.Label11.TabIndex = 6
        Me.Label11.Text = "Number of Receipts to Print:"
        '
        'txtTaxYear
        '
        Me.txtTaxYear.Location = New System.Drawing.Point(408, 16)
        Me.txtTaxYear.MaxLength = 4
        Me.txtTaxYear.Name = "txtTaxYear"
        Me.txtTaxYear.Size = New System.Drawing.Size(64, 20)
        Me.txtTaxYear.TabIndex = 0
        Me.txtTaxYear.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(344, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(53, 13)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "Tax Year:"
        Me.Label10.Visible = False
        '
        'tabPrinterOptions
        '
        Me.tabPrinterOptions.Controls.Add(Me.chkPreviewReceipts)
        Me.tabPrinterOptions.Controls.Add(Me.chkPreviewReports)
        Me.tabPrinterOptions.Controls.Add(Me.cboPrinters)
        Me.tabPrinterOptions.Controls.Add(Me.Label18)
        Me.tabPrinterOptions.Controls.Add(Me.Label17)
        Me.tabPrinterOptions.Location = New System.Drawing.Point(4, 22)
        Me.tabPrinterOptions.Name = "tabPrinterOptions"
        Me.tabPrinterOptions.Size = New System.Drawing.Size(520, 286)
        Me.tabPrinterOptions.TabIndex = 3
        Me.tabPrinterOptions.Text = "Printer Options"
        Me.tabPrinterOptions.UseVisualStyleBackColor = True
        '
        'chkPreviewReceipts
        '
        Me.chkPreviewReceipts.Location = New System.Drawing.Point(16, 88)
        Me.chkPreviewReceipts.Name = "chkPreviewReceipts"
        Me.chkPreviewReceipts.Size = New System.Drawing.Size(152, 24)
        Me.chkPreviewReceipts.TabIndex = 24
        Me.chkPreviewReceipts.Text = "Preview Receipts"
        Me.chkPreviewReceipts.Visible = False
        '
        'chkPreviewReports
        '
        Me.chkPreviewReports.Location = New System.Drawing.Point(16, 64)
        Me.chkPreviewReports.Name = "chkPreviewReports"
        Me.chkPreviewReports.Size = New System.Drawing.Size(152, 24)
        Me.chkPreviewReports.TabIndex = 23
        Me.chkPreviewReports.Text = "Preview Reports"
        '
        'cboPrinters
        '
        Me.cboPrinters.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrinters.Location = New System.Drawing.Point(72, 24)
        Me.cboPrinters.Name = "cboPrinters"
        Me.cboPrinters.Size = New System.Drawing.Size(376, 21)
        Me.cboPrinters.TabIndex = 22
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(16, 24)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(40, 13)
        Me.Label18.TabIndex = 21
        Me.Label18.Text = "Printer:"
        '
        'Label17
        '
        Me.Label17.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label17.Location = New System.Drawing.Point(16, 136)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(360, 64)
        Me.Label17.TabIndex = 20
        Me.Label17.Text = resources.GetString("Label17.Text")
        '
        'tabOtherOptions
        '
        Me.tabOtherOptions.Controls.Add(Me.cboBatchEditReportField)
        Me.tabOtherOptions.Controls.Add(Me.cmdSetPetExecutable)
        Me.tabOtherOptions.Controls.Add(Me.chkAutoUpdate)
        Me.tabOtherOptions.Controls.Add(Me.chkExportOtherPayment)
        Me.tabOtherOptions.Controls.Add(Me.txtReceiptNumberOffset)
        Me.tabOtherOptions.Controls.Add(Me.Label32)
        Me.tabOtherOptions.Controls.Add(Me.Label8)
        Me.tabOtherOptions.Controls.Add(Me.chkUseSixPayments)
        Me.tabOtherOptions.Controls.Add(Me.chkSendRefundsFromBank)
        Me.tabOtherOptions.Controls.Add(Me.chkDisplayForceOverpaymentButton)
        Me.tabOtherOptions.Controls.Add(Me.chkCreateRefundForLotteryCreditBelowZero)
        Me.tabOtherOptions.Controls.Add(Me.txtBankCode)
        Me.tabOtherOptions.Controls.Add(Me.Label23)
        Me.tabOtherOptions.Controls.Add(Me.txtPetExe)
        Me.tabOtherOptions.Controls.Add(Me.Label30)
        Me.tabOtherOptions.Controls.Add(Me.txtOperatorSettings)
        Me.tabOtherOptions.Controls.Add(Me.Label21)
        Me.tabOtherOptions.Location = New System.Drawing.Point(4, 22)
        Me.tabOtherOptions.Name = "tabOtherOptions"
        Me.tabOtherOptions.Size = New System.Drawing.Size(520, 286)
        Me.tabOtherOptions.TabIndex = 5
        Me.tabOtherOptions.Text = "Other Options"
        Me.tabOtherOptions.UseVisualStyleBackColor = True
        '
        'cboBatchEditReportField
        '
        Me.cboBatchEditReportField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBatchEditReportField.FormattingEnabled = True
        Me.cboBatchEditReportField.Items.AddRange(New Object() {"Bill Number", "Parcel Number"})
        Me.cboBatchEditReportField.Location = New System.Drawing.Point(352, 50)
        Me.cboBatchEditReportField.Name = "cboBatchEditReportField"
        Me.cboBatchEditReportField.Size = New System.Drawing.Size(121, 21)
        Me.cboBatchEditReportField.TabIndex = 21
        '
        'cmdSetPetExecutable
        '
        Me.cmdSetPetExecutable.Location = New System.Drawing.Point(326, 240)
        Me.cmdSetPetExecutable.Name = "cmdSetPetExecutable"
        Me.cmdSetPetExecutable.Size = New System.Drawing.Size(25, 23)
        Me.cmdSetPetExecutable.TabIndex = 20
        Me.cmdSetPetExecutable.Text = "..."
        Me.cmdSetPetExecutable.UseVisualStyleBackColor = True
        '
        'chkAutoUpdate
        '
        Me.chkAutoUpdate.Location = New System.Drawing.Point(16, 192)
        Me.chkAutoUpdate.Name = "chkAutoUpdate"
        Me.chkAutoUpdate.Size = New System.Drawing.Size(432, 24)
        Me.chkAutoUpdate.TabIndex = 18
        Me.chkAutoUpdate.Text = "Automatically check for updates at startup (requires internet connection)"
        '
        'chkExportOtherPayment
        '
        Me.chkExportOtherPayment.Location = New System.Drawing.Point(16, 168)
        Me.chkExportOtherPayment.Name = "chkExportOtherPayment"
        Me.chkExportOtherPayment.Size = New System.Drawing.Size(432, 24)
        Me.chkExportOtherPayment.TabIndex = 18
        Me.chkExportOtherPayment.Text = "Export Other payment"
        '
        'txtReceiptNumberOffset
        '
        Me.txtReceiptNumberOffset.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtReceiptNumberOffset.Location = New System.Drawing.Point(352, 24)
        Me.txtReceiptNumberOffset.MaxLength = 5
        Me.txtReceiptNumberOffset.Name = "txtReceiptNumberOffset"
        Me.txtReceiptNumberOffset.Size = New System.Drawing.Size(72, 20)
        Me.txtReceiptNumberOffset.TabIndex = 16
        Me.txtReceiptNumberOffset.Text = "0"
        Me.txtReceiptNumberOffset.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(216, 53)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(116, 13)
        Me.Label32.TabIndex = 17
        Me.Label32.Text = "Batch Edit Report Field"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(216, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(114, 13)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "Receipt number offset:"
        '
        'chkUseSixPayments
        '
        Me.chkUseSixPayments.Location = New System.Drawing.Point(16, 144)
        Me.chkUseSixPayments.Name = "chkUseSixPayments"
        Me.chkUseSixPayments.Size = New System.Drawing.Size(432, 24)
        Me.chkUseSixPayments.TabIndex = 15
        Me.chkUseSixPayments.Text = "Use 6 Installments"
        '
        'chkSendRefundsFromBank
        '
        Me.chkSendRefundsFromBank.Location = New System.Drawing.Point(16, 120)
        Me.chkSendRefundsFromBank.Name = "chkSendRefundsFromBank"
        Me.chkSendRefundsFromBank.Size = New System.Drawing.Size(432, 24)
        Me.chkSendRefundsFromBank.TabIndex = 4
        Me.chkSendRefundsFromBank.Text = "Send refunds from bank"
        '
        'chkDisplayForceOverpaymentButton
        '
        Me.chkDisplayForceOverpaymentButton.Location = New System.Drawing.Point(16, 96)
        Me.chkDisplayForceOverpaymentButton.Name = "chkDisplayForceOverpaymentButton"
        Me.chkDisplayForceOverpaymentButton.Size = New System.Drawing.Size(432, 24)
        Me.chkDisplayForceOverpaymentButton.TabIndex = 3
        Me.chkDisplayForceOverpaymentButton.Text = "Display force overpayment button"
        '
        'chkCreateRefundForLotteryCreditBelowZero
        '
        Me.chkCreateRefundForLotteryCreditBelowZero.Location = New System.Drawing.Point(16, 72)
        Me.chkCreateRefundForLotteryCreditBelowZero.Name = "chkCreateRefundForLotteryCreditBelowZero"
        Me.chkCreateRefundForLotteryCreditBelowZero.Size = New System.Drawing.Size(432, 24)
        Me.chkCreateRefundForLotteryCreditBelowZero.TabIndex = 2
        Me.chkCreateRefundForLotteryCreditBelowZero.Text = "Create refund for a lottery credit that brings the balance below zero"
        '
        'txtBankCode
        '
        Me.txtBankCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtBankCode.Location = New System.Drawing.Point(120, 48)
        Me.txtBankCode.MaxLength = 1
        Me.txtBankCode.Name = "txtBankCode"
        Me.txtBankCode.Size = New System.Drawing.Size(64, 20)
        Me.txtBankCode.TabIndex = 1
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(16, 48)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(63, 13)
        Me.Label23.TabIndex = 14
        Me.Label23.Text = "Bank Code:"
        '
        'txtPetExe
        '
        Me.txtPetExe.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPetExe.Location = New System.Drawing.Point(16, 242)
        Me.txtPetExe.MaxLength = 32767
        Me.txtPetExe.Name = "txtPetExe"
        Me.txtPetExe.Size = New System.Drawing.Size(304, 20)
        Me.txtPetExe.TabIndex = 19
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(13, 226)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(130, 13)
        Me.Label30.TabIndex = 6
        Me.Label30.Text = "Pet Licensing Executable:"
        '
        'txtOperatorSettings
        '
        Me.txtOperatorSettings.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtOperatorSettings.Location = New System.Drawing.Point(120, 24)
        Me.txtOperatorSettings.MaxLength = 3
        Me.txtOperatorSettings.Name = "txtOperatorSettings"
        Me.txtOperatorSettings.Size = New System.Drawing.Size(64, 20)
        Me.txtOperatorSettings.TabIndex = 0
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(16, 24)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(83, 13)
        Me.Label21.TabIndex = 6
        Me.Label21.Text = "Operator Initials:"
        '
        'tabEmailOptions
        '
        Me.tabEmailOptions.Controls.Add(Me.chkEnableAutoEmail)
        Me.tabEmailOptions.Controls.Add(Me.txtMailSmtpClient)
        Me.tabEmailOptions.Controls.Add(Me.txtMailBody)
        Me.tabEmailOptions.Controls.Add(Me.txtMailSubject)
        Me.tabEmailOptions.Controls.Add(Me.txtMailCC)
        Me.tabEmailOptions.Controls.Add(Me.txtMailTo)
        Me.tabEmailOptions.Controls.Add(Me.txtMailFrom)
        Me.tabEmailOptions.Controls.Add(Me.Label28)
        Me.tabEmailOptions.Controls.Add(Me.Label27)
        Me.tabEmailOptions.Controls.Add(Me.Label26)
        Me.tabEmailOptions.Controls.Add(Me.Label25)
        Me.tabEmailOptions.Controls.Add(Me.Label24)
        Me.tabEmailOptions.Controls.Add(Me.Label9)
        Me.tabEmailOptions.Location = New System.Drawing.Point(4, 22)
        Me.tabEmailOptions.Name = "tabEmailOptions"
        Me.tabEmailOptions.Size = New System.Drawing.Size(520, 286)
        Me.tabEmailOptions.TabIndex = 6
        Me.tabEmailOptions.Text = "Auto Email Options"
        Me.tabEmailOptions.UseVisualStyleBackColor = True
        '
        'chkEnableAutoEmail
        '
        Me.chkEnableAutoEmail.AutoSize = True
        Me.chkEnableAutoEmail.Location = New System.Drawing.Point(16, 20)
        Me.chkEnableAutoEmail.Name = "chkEnableAutoEmail"
        Me.chkEnableAutoEmail.Size = New System.Drawing.Size(151, 17)
        Me.chkEnableAutoEmail.TabIndex = 12
        Me.chkEnableAutoEmail.Text = "Enable Auto Email Feature"
        Me.chkEnableAutoEmail.UseVisualStyleBackColor = True
        '
        'txtMailSmtpClient
        '
        Me.txtMailSmtpClient.Enabled = False
        Me.txtMailSmtpClient.Location = New System.Drawing.Point(106, 214)
        Me.txtMailSmtpClient.Name = "txtMailSmtpClient"
        Me.txtMailSmtpClient.Size = New System.Drawing.Size(200, 20)
        Me.txtMailSmtpClient.TabIndex = 11
        '
        'txtMailBody
        '
        Me.txtMailBody.Enabled = False
        Me.txtMailBody.Location = New System.Drawing.Point(106, 181)
        Me.txtMailBody.Name = "txtMailBody"
        Me.txtMailBody.Size = New System.Drawing.Size(411, 20)
        Me.txtMailBody.TabIndex = 10
        '
        'txtMailSubject
        '
        Me.txtMailSubject.Enabled = False
        Me.txtMailSubject.Location = New System.Drawing.Point(106, 151)
        Me.txtMailSubject.Name = "txtMailSubject"
        Me.txtMailSubject.Size = New System.Drawing.Size(200, 20)
        Me.txtMailSubject.TabIndex = 9
        '
        'txtMailCC
        '
        Me.txtMailCC.Enabled = False
        Me.txtMailCC.Location = New System.Drawing.Point(106, 118)
        Me.txtMailCC.Name = "txtMailCC"
        Me.txtMailCC.Size = New System.Drawing.Size(200, 20)
        Me.txtMailCC.TabIndex = 8
        '
        'txtMailTo
        '
        Me.txtMailTo.Enabled = False
        Me.txtMailTo.Location = New System.Drawing.Point(106, 85)
        Me.txtMailTo.Name = "txtMailTo"
        Me.txtMailTo.Size = New System.Drawing.Size(200, 20)
        Me.txtMailTo.TabIndex = 7
        '
        'txtMailFrom
        '
        Me.txtMailFrom.Enabled = False
        Me.txtMailFrom.Location = New System.Drawing.Point(106, 53)
        Me.txtMailFrom.Name = "txtMailFrom"
        Me.txtMailFrom.Size = New System.Drawing.Size(200, 20)
        Me.txtMailFrom.TabIndex = 6
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(13, 217)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(85, 13)
        Me.Label28.TabIndex = 5
        Me.Label28.Text = "Mail Smtp Client:"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(13, 184)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(56, 13)
        Me.Label27.TabIndex = 4
        Me.Label27.Text = "Mail Body:"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(13, 154)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(68, 13)
        Me.Label26.TabIndex = 3
        Me.Label26.Text = "Mail Subject:"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(13, 121)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(46, 13)
        Me.Label25.TabIndex = 2
        Me.Label25.Text = "Mail CC:"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(13, 88)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(45, 13)
        Me.Label24.TabIndex = 1
        Me.Label24.Text = "Mail To:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(13, 56)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(55, 13)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Mail From:"
        '
        'btnOK
        '
        Me.btnOK.Image = CType(resources.GetObject("btnOK.Image"), System.Drawing.Image)
        Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnOK.Location = New System.Drawing.Point(8, 328)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(72, 48)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "Save"
        Me.btnOK.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(80, 328)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 48)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'frmSetup
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(534, 394)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(550, 450)
        Me.MinimumSize = New System.Drawing.Size(550, 400)
        Me.Name = "frmSetup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Setup"
        Me.TabControl1.ResumeLayout(False)
        Me.tabMunicipality.ResumeLayout(False)
        Me.tabMunicipality.PerformLayout()
        Me.tabPaymentOptions.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.tabSearchOptions.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.tbExportOptions.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.tabReceiptOptions.ResumeLayout(False)
        Me.tabReceiptOptions.PerformLayout()
        Me.tabPrinterOptions.ResumeLayout(False)
        Me.tabPrinterOptions.PerformLayout()
        Me.tabOtherOptions.ResumeLayout(False)
        Me.tabOtherOptions.PerformLayout()
        Me.tabEmailOptions.ResumeLayout(False)
        Me.tabEmailOptions.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabMunicipality As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtMunicipality As System.Windows.Forms.TextBox
    Friend WithEvents txtAddress1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtAddress2 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtState As System.Windows.Forms.TextBox
    Friend WithEvents txtZip As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents tabSearchOptions As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optBillNumber As System.Windows.Forms.RadioButton
    Friend WithEvents optLastName As System.Windows.Forms.RadioButton
    Friend WithEvents optParcelNumber As System.Windows.Forms.RadioButton
    Friend WithEvents optPhysicalAddress As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents tabReceiptOptions As System.Windows.Forms.TabPage
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cboNumberOfReceiptsToPrint As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtTaxYear As System.Windows.Forms.TextBox
    Friend WithEvents cboReceiptType As System.Windows.Forms.ComboBox
    Friend WithEvents txtRealEstateReceiptMessage As System.Windows.Forms.TextBox
    Friend WithEvents txtPersonalPropertyReceiptMessage As System.Windows.Forms.TextBox
    Friend WithEvents txtBankAcountNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents tabPrinterOptions As System.Windows.Forms.TabPage
    Friend WithEvents tabPaymentOptions As System.Windows.Forms.TabPage
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents optBalance As System.Windows.Forms.RadioButton
    Friend WithEvents optFirstInstallment As System.Windows.Forms.RadioButton
    Friend WithEvents optSecondInstallment As System.Windows.Forms.RadioButton
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents cboPrinters As System.Windows.Forms.ComboBox
    Friend WithEvents optAmountPaid As System.Windows.Forms.RadioButton
    Friend WithEvents optCheckNumber As System.Windows.Forms.RadioButton
    Friend WithEvents cboReceiptsPerPage As System.Windows.Forms.ComboBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents tabOtherOptions As System.Windows.Forms.TabPage
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtOperatorSettings As System.Windows.Forms.TextBox
    Friend WithEvents chkPrintReceiptByDefault As System.Windows.Forms.CheckBox
    Friend WithEvents txtCounty As System.Windows.Forms.TextBox
    Friend WithEvents chkPreviewReports As System.Windows.Forms.CheckBox
    Friend WithEvents chkPreviewReceipts As System.Windows.Forms.CheckBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents optThirdInstallment As System.Windows.Forms.RadioButton
    Friend WithEvents txtTreasurer As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtBankCode As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents lblReceiptDesc As System.Windows.Forms.Label
    Friend WithEvents chkCreateRefundForLotteryCreditBelowZero As System.Windows.Forms.CheckBox
    Friend WithEvents chkDisplayForceOverpaymentButton As System.Windows.Forms.CheckBox
    Friend WithEvents chkSendRefundsFromBank As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseSixPayments As System.Windows.Forms.CheckBox
    Friend WithEvents optFourthInstallment As System.Windows.Forms.RadioButton
    Friend WithEvents optFifthInstallment As System.Windows.Forms.RadioButton
    Friend WithEvents optSixthInstallment As System.Windows.Forms.RadioButton
    Friend WithEvents txtReceiptNumberOffset As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents tabEmailOptions As System.Windows.Forms.TabPage
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtMailSmtpClient As System.Windows.Forms.TextBox
    Friend WithEvents txtMailBody As System.Windows.Forms.TextBox
    Friend WithEvents txtMailSubject As System.Windows.Forms.TextBox
    Friend WithEvents txtMailCC As System.Windows.Forms.TextBox
    Friend WithEvents txtMailTo As System.Windows.Forms.TextBox
    Friend WithEvents txtMailFrom As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents chkEnableAutoEmail As System.Windows.Forms.CheckBox
    Friend WithEvents tbExportOptions As System.Windows.Forms.TabPage
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoExportRangeBatches As System.Windows.Forms.RadioButton
    Friend WithEvents rdoExportAllBatches As System.Windows.Forms.RadioButton
    Friend WithEvents rdoExportLastBatch As System.Windows.Forms.RadioButton
    Friend WithEvents cmdSetPetExecutable As System.Windows.Forms.Button
    Friend WithEvents txtPetExe As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoExpTransDate As System.Windows.Forms.RadioButton
    Friend WithEvents rdoExpOriginal As System.Windows.Forms.RadioButton
    Friend WithEvents chkAutoUpdate As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseJanPostDate As System.Windows.Forms.CheckBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents cboJanPostDate As System.Windows.Forms.ComboBox
    Friend WithEvents cboBatchEditReportField As System.Windows.Forms.ComboBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents chkExportOtherPayment As System.Windows.Forms.CheckBox
End Class
