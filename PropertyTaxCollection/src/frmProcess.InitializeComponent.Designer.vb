Partial Class frmProcess
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProcess))
        Me.btnCancelParcel = New System.Windows.Forms.Button
        Me.lblParcel = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.Main = New System.Windows.Forms.TabPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnViewLegalDesc = New System.Windows.Forms.Button
        Me.lblTotalAcreage = New System.Windows.Forms.Label
        Me.lblPFCWoodlandTaxEqualizedValue = New System.Windows.Forms.Label
        Me.lblEqualizedValue = New System.Windows.Forms.Label
        Me.lblTotalAssessment = New System.Windows.Forms.Label
        Me.lblImprovementAssessment = New System.Windows.Forms.Label
        Me.lblLandAssessment = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.lblParcelType = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.chkCredit = New System.Windows.Forms.CheckBox
        Me.lblPaySixthInstallment = New System.Windows.Forms.Label
        Me.optSixthInstallment = New System.Windows.Forms.RadioButton
        Me.optOtherAmount = New System.Windows.Forms.RadioButton
        Me.lblPayFifthInstallment = New System.Windows.Forms.Label
        Me.lblPayFourthInstallment = New System.Windows.Forms.Label
        Me.optFifthInstallment = New System.Windows.Forms.RadioButton
        Me.optFourthInstallment = New System.Windows.Forms.RadioButton
        Me.btnForceOverpayment = New System.Windows.Forms.Button
        Me.lblParcelMessage = New System.Windows.Forms.Label
        Me.lblPayThirdInstallment = New System.Windows.Forms.Label
        Me.optThirdInstallment = New System.Windows.Forms.RadioButton
        Me.chkCash = New System.Windows.Forms.CheckBox
        Me.txtOperatorInitials = New System.Windows.Forms.TextBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.txtAmountPaid = New System.Windows.Forms.TextBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.txtReceiptNote = New System.Windows.Forms.TextBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.txtPaidBy = New System.Windows.Forms.TextBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.chkPostMarkDecember = New System.Windows.Forms.CheckBox
        Me.chkPrintReceipt = New System.Windows.Forms.CheckBox
        Me.lblPaySecondInstallment = New System.Windows.Forms.Label
        Me.lblPayFirstInstallment = New System.Windows.Forms.Label
        Me.lblPayBalance = New System.Windows.Forms.Label
        Me.dtReceiptDate = New System.Windows.Forms.DateTimePicker
        Me.txtCheckNumber = New System.Windows.Forms.TextBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.optSecondInstallment = New System.Windows.Forms.RadioButton
        Me.optFirstInstallment = New System.Windows.Forms.RadioButton
        Me.optBalance = New System.Windows.Forms.RadioButton
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.lblTotalPFCWoodlandTax = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.lblBalanceDue = New System.Windows.Forms.Label
        Me.lblTotalPaid = New System.Windows.Forms.Label
        Me.lblTotalTaxBill = New System.Windows.Forms.Label
        Me.lblTotalSpecialAssessments = New System.Windows.Forms.Label
        Me.lblLotteryCreditClaimed = New System.Windows.Forms.Label
        Me.lblTaxesLevied = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtPhysicalAddress = New System.Windows.Forms.TextBox
        Me.btnSaveNewAddress = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtLastName = New System.Windows.Forms.TextBox
        Me.txtFirstName = New System.Windows.Forms.TextBox
        Me.txtAddress1 = New System.Windows.Forms.TextBox
        Me.txtAddress2 = New System.Windows.Forms.TextBox
        Me.txtZip = New System.Windows.Forms.TextBox
        Me.txtState = New System.Windows.Forms.TextBox
        Me.txtCity = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.LotteryCredit = New System.Windows.Forms.TabPage
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.lblLotteryCreditClaimedOnLotteryCreditTab = New System.Windows.Forms.Label
        Me.btnClaimAdjustLotteryCredit = New System.Windows.Forms.Button
        Me.lblLotteryCreditCalculated = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.SpecialAssessments = New System.Windows.Forms.TabPage
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.lstSpecialAssessments = New System.Windows.Forms.ListView
        Me.SpecialCode = New System.Windows.Forms.ColumnHeader
        Me.TaxDue = New System.Windows.Forms.ColumnHeader
        Me.Description = New System.Windows.Forms.ColumnHeader
        Me.PFCWoodlandTax = New System.Windows.Forms.TabPage
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.lstPFCWoodlandTax = New System.Windows.Forms.ListView
        Me.Code = New System.Windows.Forms.ColumnHeader
        Me.Tax = New System.Windows.Forms.ColumnHeader
        Me.Acres = New System.Windows.Forms.ColumnHeader
        Me.Value = New System.Windows.Forms.ColumnHeader
        Me.WDescription = New System.Windows.Forms.ColumnHeader
        Me.PaymentHistory = New System.Windows.Forms.TabPage
        Me.lstPaymentHistory = New System.Windows.Forms.ListView
        Me.PaidBy = New System.Windows.Forms.ColumnHeader
        Me.CheckNumber = New System.Windows.Forms.ColumnHeader
        Me.ReceiptDate = New System.Windows.Forms.ColumnHeader
        Me.AmountPaid = New System.Windows.Forms.ColumnHeader
        Me.RefundAmount = New System.Windows.Forms.ColumnHeader
        Me.RefundType = New System.Windows.Forms.ColumnHeader
        Me.OtherAmount = New System.Windows.Forms.ColumnHeader
        Me.OtherDescription = New System.Windows.Forms.ColumnHeader
        Me.ReceiptNumber = New System.Windows.Forms.ColumnHeader
        Me.BatchNumber = New System.Windows.Forms.ColumnHeader
        Me.Operator1 = New System.Windows.Forms.ColumnHeader
        Me.PetType = New System.Windows.Forms.ColumnHeader
        Me.PMD = New System.Windows.Forms.ColumnHeader
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblBill = New System.Windows.Forms.Label
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.CurrentBatch = New System.Windows.Forms.StatusBarPanel
        Me.ParcelXofY = New System.Windows.Forms.StatusBarPanel
        Me.AmountLeftToPost = New System.Windows.Forms.StatusBarPanel
        Me.btnReprintReceipt = New System.Windows.Forms.Button
        Me.btnPost = New System.Windows.Forms.Button
        Me.btnReturnToSearch = New System.Windows.Forms.Button
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.btnPostAndReturn = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnPdfReceipt = New System.Windows.Forms.Button
        Me.TabControl1.SuspendLayout()
        Me.Main.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.LotteryCredit.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.SpecialAssessments.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.PFCWoodlandTax.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.PaymentHistory.SuspendLayout()
        CType(Me.CurrentBatch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ParcelXofY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AmountLeftToPost, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancelParcel
        '
        Me.btnCancelParcel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelParcel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancelParcel.Image = CType(resources.GetObject("btnCancelParcel.Image"), System.Drawing.Image)
        Me.btnCancelParcel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancelParcel.Location = New System.Drawing.Point(1003, 519)
        Me.btnCancelParcel.Name = "btnCancelParcel"
        Me.btnCancelParcel.Size = New System.Drawing.Size(150, 38)
        Me.btnCancelParcel.TabIndex = 3
        Me.btnCancelParcel.Text = "     E&xit Parcel F11"
        '
        'lblParcel
        '
        Me.lblParcel.AutoSize = True
        Me.lblParcel.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblParcel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblParcel.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParcel.Location = New System.Drawing.Point(72, 16)
        Me.lblParcel.Name = "lblParcel"
        Me.lblParcel.Size = New System.Drawing.Size(40, 24)
        Me.lblParcel.TabIndex = 7
        Me.lblParcel.Text = "****"
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.Main)
        Me.TabControl1.Controls.Add(Me.LotteryCredit)
        Me.TabControl1.Controls.Add(Me.SpecialAssessments)
        Me.TabControl1.Controls.Add(Me.PFCWoodlandTax)
        Me.TabControl1.Controls.Add(Me.PaymentHistory)
        Me.TabControl1.Location = New System.Drawing.Point(8, 40)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1299, 471)
        Me.TabControl1.TabIndex = 8
        '
        'Main
        '
        Me.Main.Controls.Add(Me.GroupBox2)
        Me.Main.Controls.Add(Me.GroupBox6)
        Me.Main.Controls.Add(Me.GroupBox5)
        Me.Main.Controls.Add(Me.GroupBox1)
        Me.Main.Location = New System.Drawing.Point(4, 22)
        Me.Main.Name = "Main"
        Me.Main.Size = New System.Drawing.Size(1291, 445)
        Me.Main.TabIndex = 0
        Me.Main.Text = "Main"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.btnViewLegalDesc)
        Me.GroupBox2.Controls.Add(Me.lblTotalAcreage)
        Me.GroupBox2.Controls.Add(Me.lblPFCWoodlandTaxEqualizedValue)
        Me.GroupBox2.Controls.Add(Me.lblEqualizedValue)
        Me.GroupBox2.Controls.Add(Me.lblTotalAssessment)
        Me.GroupBox2.Controls.Add(Me.lblImprovementAssessment)
        Me.GroupBox2.Controls.Add(Me.lblLandAssessment)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.lblParcelType)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Location = New System.Drawing.Point(472, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(811, 224)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Parcel Info"
        '
        'btnViewLegalDesc
        '
        Me.btnViewLegalDesc.Location = New System.Drawing.Point(152, 186)
        Me.btnViewLegalDesc.Name = "btnViewLegalDesc"
        Me.btnViewLegalDesc.Size = New System.Drawing.Size(104, 24)
        Me.btnViewLegalDesc.TabIndex = 29
        Me.btnViewLegalDesc.Text = "View Legal Desc"
        '
        'lblTotalAcreage
        '
        Me.lblTotalAcreage.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblTotalAcreage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotalAcreage.Location = New System.Drawing.Point(152, 168)
        Me.lblTotalAcreage.Name = "lblTotalAcreage"
        Me.lblTotalAcreage.Size = New System.Drawing.Size(104, 16)
        Me.lblTotalAcreage.TabIndex = 28
        Me.lblTotalAcreage.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPFCWoodlandTaxEqualizedValue
        '
        Me.lblPFCWoodlandTaxEqualizedValue.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblPFCWoodlandTaxEqualizedValue.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPFCWoodlandTaxEqualizedValue.Location = New System.Drawing.Point(152, 144)
        Me.lblPFCWoodlandTaxEqualizedValue.Name = "lblPFCWoodlandTaxEqualizedValue"
        Me.lblPFCWoodlandTaxEqualizedValue.Size = New System.Drawing.Size(104, 16)
        Me.lblPFCWoodlandTaxEqualizedValue.TabIndex = 27
        Me.lblPFCWoodlandTaxEqualizedValue.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblEqualizedValue
        '
        Me.lblEqualizedValue.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblEqualizedValue.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEqualizedValue.Location = New System.Drawing.Point(152, 120)
        Me.lblEqualizedValue.Name = "lblEqualizedValue"
        Me.lblEqualizedValue.Size = New System.Drawing.Size(104, 16)
        Me.lblEqualizedValue.TabIndex = 26
        Me.lblEqualizedValue.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTotalAssessment
        '
        Me.lblTotalAssessment.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblTotalAssessment.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotalAssessment.Location = New System.Drawing.Point(152, 96)
        Me.lblTotalAssessment.Name = "lblTotalAssessment"
        Me.lblTotalAssessment.Size = New System.Drawing.Size(104, 16)
        Me.lblTotalAssessment.TabIndex = 25
        Me.lblTotalAssessment.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblImprovementAssessment
        '
        Me.lblImprovementAssessment.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblImprovementAssessment.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblImprovementAssessment.Location = New System.Drawing.Point(152, 72)
        Me.lblImprovementAssessment.Name = "lblImprovementAssessment"
        Me.lblImprovementAssessment.Size = New System.Drawing.Size(104, 16)
        Me.lblImprovementAssessment.TabIndex = 24
        Me.lblImprovementAssessment.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLandAssessment
        '
        Me.lblLandAssessment.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblLandAssessment.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLandAssessment.Location = New System.Drawing.Point(152, 48)
        Me.lblLandAssessment.Name = "lblLandAssessment"
        Me.lblLandAssessment.Size = New System.Drawing.Size(104, 16)
        Me.lblLandAssessment.TabIndex = 23
        Me.lblLandAssessment.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(16, 168)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(77, 13)
        Me.Label16.TabIndex = 22
        Me.Label16.Text = "Total Acreage:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(16, 144)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(85, 13)
        Me.Label15.TabIndex = 21
        Me.Label15.Text = "MFL/FCL Value:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(16, 120)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(86, 13)
        Me.Label14.TabIndex = 20
        Me.Label14.Text = "Equalized Value:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(16, 96)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(93, 13)
        Me.Label13.TabIndex = 19
        Me.Label13.Text = "Total Assessment:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(16, 72)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(130, 13)
        Me.Label12.TabIndex = 18
        Me.Label12.Text = "Improvement Assessment:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(16, 48)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(93, 13)
        Me.Label11.TabIndex = 17
        Me.Label11.Text = "Land Assessment:"
        '
        'lblParcelType
        '
        Me.lblParcelType.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblParcelType.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblParcelType.Location = New System.Drawing.Point(152, 24)
        Me.lblParcelType.Name = "lblParcelType"
        Me.lblParcelType.Size = New System.Drawing.Size(104, 16)
        Me.lblParcelType.TabIndex = 16
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(16, 24)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(76, 13)
        Me.Label10.TabIndex = 14
        Me.Label10.Text = "Property Type:"
        '
        'GroupBox6
        '
        Me.GroupBox6.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox6.Controls.Add(Me.Label21)
        Me.GroupBox6.Controls.Add(Me.chkCredit)
        Me.GroupBox6.Controls.Add(Me.lblPaySixthInstallment)
        Me.GroupBox6.Controls.Add(Me.optSixthInstallment)
        Me.GroupBox6.Controls.Add(Me.optOtherAmount)
        Me.GroupBox6.Controls.Add(Me.lblPayFifthInstallment)
        Me.GroupBox6.Controls.Add(Me.lblPayFourthInstallment)
        Me.GroupBox6.Controls.Add(Me.optFifthInstallment)
        Me.GroupBox6.Controls.Add(Me.optFourthInstallment)
        Me.GroupBox6.Controls.Add(Me.btnForceOverpayment)
        Me.GroupBox6.Controls.Add(Me.lblParcelMessage)
        Me.GroupBox6.Controls.Add(Me.lblPayThirdInstallment)
        Me.GroupBox6.Controls.Add(Me.optThirdInstallment)
        Me.GroupBox6.Controls.Add(Me.chkCash)
        Me.GroupBox6.Controls.Add(Me.txtOperatorInitials)
        Me.GroupBox6.Controls.Add(Me.Label36)
        Me.GroupBox6.Controls.Add(Me.txtAmountPaid)
        Me.GroupBox6.Controls.Add(Me.Label35)
        Me.GroupBox6.Controls.Add(Me.txtReceiptNote)
        Me.GroupBox6.Controls.Add(Me.Label34)
        Me.GroupBox6.Controls.Add(Me.txtPaidBy)
        Me.GroupBox6.Controls.Add(Me.Label33)
        Me.GroupBox6.Controls.Add(Me.chkPostMarkDecember)
        Me.GroupBox6.Controls.Add(Me.chkPrintReceipt)
        Me.GroupBox6.Controls.Add(Me.lblPaySecondInstallment)
        Me.GroupBox6.Controls.Add(Me.lblPayFirstInstallment)
        Me.GroupBox6.Controls.Add(Me.lblPayBalance)
        Me.GroupBox6.Controls.Add(Me.dtReceiptDate)
        Me.GroupBox6.Controls.Add(Me.txtCheckNumber)
        Me.GroupBox6.Controls.Add(Me.Label31)
        Me.GroupBox6.Controls.Add(Me.Label32)
        Me.GroupBox6.Controls.Add(Me.optSecondInstallment)
        Me.GroupBox6.Controls.Add(Me.optFirstInstallment)
        Me.GroupBox6.Controls.Add(Me.optBalance)
        Me.GroupBox6.Location = New System.Drawing.Point(8, 232)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(1275, 207)
        Me.GroupBox6.TabIndex = 0
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Payment Information"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.Label21.ForeColor = System.Drawing.Color.Red
        Me.Label21.Location = New System.Drawing.Point(344, 152)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(0, 13)
        Me.Label21.TabIndex = 55
        Me.Label21.Visible = False
        '
        'chkCredit
        '
        Me.chkCredit.Location = New System.Drawing.Point(656, 24)
        Me.chkCredit.Name = "chkCredit"
        Me.chkCredit.Size = New System.Drawing.Size(72, 16)
        Me.chkCredit.TabIndex = 52
        Me.chkCredit.Text = "Credit"
        '
        'lblPaySixthInstallment
        '
        Me.lblPaySixthInstallment.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblPaySixthInstallment.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPaySixthInstallment.Location = New System.Drawing.Point(272, 84)
        Me.lblPaySixthInstallment.Name = "lblPaySixthInstallment"
        Me.lblPaySixthInstallment.Size = New System.Drawing.Size(80, 16)
        Me.lblPaySixthInstallment.TabIndex = 44
        Me.lblPaySixthInstallment.Text = "$0.00"
        Me.lblPaySixthInstallment.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'optSixthInstallment
        '
        Me.optSixthInstallment.Location = New System.Drawing.Point(192, 80)
        Me.optSixthInstallment.Name = "optSixthInstallment"
        Me.optSixthInstallment.Size = New System.Drawing.Size(80, 24)
        Me.optSixthInstallment.TabIndex = 43
        Me.optSixthInstallment.Text = "6th Inst"
        '
        'optOtherAmount
        '
        Me.optOtherAmount.Location = New System.Drawing.Point(192, 20)
        Me.optOtherAmount.Name = "optOtherAmount"
        Me.optOtherAmount.Size = New System.Drawing.Size(88, 24)
        Me.optOtherAmount.Text = "Other"
        '
        'lblPayFifthInstallment
        '
        Me.lblPayFifthInstallment.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblPayFifthInstallment.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPayFifthInstallment.Location = New System.Drawing.Point(272, 64)
        Me.lblPayFifthInstallment.Name = "lblPayFifthInstallment"
        Me.lblPayFifthInstallment.Size = New System.Drawing.Size(80, 16)
        Me.lblPayFifthInstallment.TabIndex = 42
        Me.lblPayFifthInstallment.Text = "$0.00"
        Me.lblPayFifthInstallment.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPayFourthInstallment
        '
        Me.lblPayFourthInstallment.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblPayFourthInstallment.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPayFourthInstallment.Location = New System.Drawing.Point(272, 44)
        Me.lblPayFourthInstallment.Name = "lblPayFourthInstallment"
        Me.lblPayFourthInstallment.Size = New System.Drawing.Size(80, 16)
        Me.lblPayFourthInstallment.TabIndex = 40
        Me.lblPayFourthInstallment.Text = "$0.00"
        Me.lblPayFourthInstallment.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'optFifthInstallment
        '
        Me.optFifthInstallment.Location = New System.Drawing.Point(192, 60)
        Me.optFifthInstallment.Name = "optFifthInstallment"
        Me.optFifthInstallment.Size = New System.Drawing.Size(88, 24)
        Me.optFifthInstallment.TabIndex = 41
        Me.optFifthInstallment.Text = "5th Inst"
        '
        'optFourthInstallment
        '
        Me.optFourthInstallment.Location = New System.Drawing.Point(192, 40)
        Me.optFourthInstallment.Name = "optFourthInstallment"
        Me.optFourthInstallment.Size = New System.Drawing.Size(88, 24)
        Me.optFourthInstallment.TabIndex = 39
        Me.optFourthInstallment.Text = "4th Inst"
        '
        'btnForceOverpayment
        '
        Me.btnForceOverpayment.Location = New System.Drawing.Point(576, 96)
        Me.btnForceOverpayment.Name = "btnForceOverpayment"
        Me.btnForceOverpayment.Size = New System.Drawing.Size(136, 24)
        Me.btnForceOverpayment.TabIndex = 51
        Me.btnForceOverpayment.Text = "Force Overpayment"
        '
        'lblParcelMessage
        '
        Me.lblParcelMessage.AutoSize = True
        Me.lblParcelMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParcelMessage.ForeColor = System.Drawing.Color.Red
        Me.lblParcelMessage.Location = New System.Drawing.Point(344, 120)
        Me.lblParcelMessage.Name = "lblParcelMessage"
        Me.lblParcelMessage.Size = New System.Drawing.Size(38, 24)
        Me.lblParcelMessage.TabIndex = 50
        Me.lblParcelMessage.Text = "****"
        Me.lblParcelMessage.Visible = False
        '
        'lblPayThirdInstallment
        '
        Me.lblPayThirdInstallment.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblPayThirdInstallment.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPayThirdInstallment.Location = New System.Drawing.Point(96, 84)
        Me.lblPayThirdInstallment.Name = "lblPayThirdInstallment"
        Me.lblPayThirdInstallment.Size = New System.Drawing.Size(80, 16)
        Me.lblPayThirdInstallment.TabIndex = 49
        Me.lblPayThirdInstallment.Text = "$0.00"
        Me.lblPayThirdInstallment.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'optThirdInstallment
        '
        Me.optThirdInstallment.Location = New System.Drawing.Point(16, 80)
        Me.optThirdInstallment.Name = "optThirdInstallment"
        Me.optThirdInstallment.Size = New System.Drawing.Size(80, 24)
        Me.optThirdInstallment.TabIndex = 38
        Me.optThirdInstallment.Text = "3rd Inst"
        '
        'chkCash
        '
        Me.chkCash.Location = New System.Drawing.Point(576, 24)
        Me.chkCash.Name = "chkCash"
        Me.chkCash.Size = New System.Drawing.Size(72, 16)
        Me.chkCash.TabIndex = 6
        Me.chkCash.Text = "Cash F5"
        '
        'txtOperatorInitials
        '
        Me.txtOperatorInitials.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtOperatorInitials.Location = New System.Drawing.Point(464, 72)
        Me.txtOperatorInitials.MaxLength = 3
        Me.txtOperatorInitials.Name = "txtOperatorInitials"
        Me.txtOperatorInitials.Size = New System.Drawing.Size(96, 20)
        Me.txtOperatorInitials.TabIndex = 2
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(376, 72)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(83, 13)
        Me.Label36.TabIndex = 46
        Me.Label36.Text = "Operator Initials:"
        '
        'txtAmountPaid
        '
        Me.txtAmountPaid.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAmountPaid.Location = New System.Drawing.Point(464, 48)
        Me.txtAmountPaid.MaxLength = 10
        Me.txtAmountPaid.Name = "txtAmountPaid"
        Me.txtAmountPaid.Size = New System.Drawing.Size(96, 20)
        Me.txtAmountPaid.TabIndex = 1
        Me.txtAmountPaid.Text = "$0.00"
        Me.txtAmountPaid.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(376, 48)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(70, 13)
        Me.Label35.TabIndex = 44
        Me.Label35.Text = "Amount Paid:"
        '
        'txtReceiptNote
        '
        Me.txtReceiptNote.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtReceiptNote.Location = New System.Drawing.Point(104, 136)
        Me.txtReceiptNote.MaxLength = 50
        Me.txtReceiptNote.Name = "txtReceiptNote"
        Me.txtReceiptNote.Size = New System.Drawing.Size(224, 20)
        Me.txtReceiptNote.TabIndex = 5
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(16, 136)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(73, 13)
        Me.Label34.TabIndex = 42
        Me.Label34.Text = "Receipt Note:"
        '
        'txtPaidBy
        '
        Me.txtPaidBy.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPaidBy.Location = New System.Drawing.Point(104, 112)
        Me.txtPaidBy.MaxLength = 60
        Me.txtPaidBy.Name = "txtPaidBy"
        Me.txtPaidBy.Size = New System.Drawing.Size(224, 20)
        Me.txtPaidBy.TabIndex = 4
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(16, 112)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(46, 13)
        Me.Label33.TabIndex = 40
        Me.Label33.Text = "Paid By:"
        '
        'chkPostMarkDecember
        '
        Me.chkPostMarkDecember.Location = New System.Drawing.Point(576, 72)
        Me.chkPostMarkDecember.Name = "chkPostMarkDecember"
        Me.chkPostMarkDecember.Size = New System.Drawing.Size(152, 22)
        Me.chkPostMarkDecember.TabIndex = 8
        Me.chkPostMarkDecember.Text = "Post Mark December F7"
        '
        'chkPrintReceipt
        '
        Me.chkPrintReceipt.Checked = True
        Me.chkPrintReceipt.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPrintReceipt.Location = New System.Drawing.Point(576, 48)
        Me.chkPrintReceipt.Name = "chkPrintReceipt"
        Me.chkPrintReceipt.Size = New System.Drawing.Size(112, 24)
        Me.chkPrintReceipt.TabIndex = 7
        Me.chkPrintReceipt.Text = "Print Receipt F6"
        '
        'lblPaySecondInstallment
        '
        Me.lblPaySecondInstallment.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblPaySecondInstallment.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPaySecondInstallment.Location = New System.Drawing.Point(96, 64)
        Me.lblPaySecondInstallment.Name = "lblPaySecondInstallment"
        Me.lblPaySecondInstallment.Size = New System.Drawing.Size(80, 16)
        Me.lblPaySecondInstallment.TabIndex = 37
        Me.lblPaySecondInstallment.Text = "$0.00"
        Me.lblPaySecondInstallment.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPayFirstInstallment
        '
        Me.lblPayFirstInstallment.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblPayFirstInstallment.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPayFirstInstallment.Location = New System.Drawing.Point(96, 44)
        Me.lblPayFirstInstallment.Name = "lblPayFirstInstallment"
        Me.lblPayFirstInstallment.Size = New System.Drawing.Size(80, 16)
        Me.lblPayFirstInstallment.TabIndex = 36
        Me.lblPayFirstInstallment.Text = "$0.00"
        Me.lblPayFirstInstallment.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPayBalance
        '
        Me.lblPayBalance.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblPayBalance.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPayBalance.Location = New System.Drawing.Point(96, 24)
        Me.lblPayBalance.Name = "lblPayBalance"
        Me.lblPayBalance.Size = New System.Drawing.Size(80, 16)
        Me.lblPayBalance.TabIndex = 34
        Me.lblPayBalance.Text = "$0.00"
        Me.lblPayBalance.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'dtReceiptDate
        '
        Me.dtReceiptDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtReceiptDate.Location = New System.Drawing.Point(464, 96)
        Me.dtReceiptDate.Name = "dtReceiptDate"
        Me.dtReceiptDate.Size = New System.Drawing.Size(96, 20)
        Me.dtReceiptDate.TabIndex = 3
        '
        'txtCheckNumber
        '
        Me.txtCheckNumber.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCheckNumber.Location = New System.Drawing.Point(464, 24)
        Me.txtCheckNumber.MaxLength = 20
        Me.txtCheckNumber.Name = "txtCheckNumber"
        Me.txtCheckNumber.Size = New System.Drawing.Size(96, 20)
        Me.txtCheckNumber.TabIndex = 0
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(376, 24)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(79, 13)
        Me.Label31.TabIndex = 30
        Me.Label31.Text = "Check number:"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(376, 96)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(71, 13)
        Me.Label32.TabIndex = 29
        Me.Label32.Text = "Receipt date:"
        '
        'optSecondInstallment
        '
        Me.optSecondInstallment.Location = New System.Drawing.Point(16, 60)
        Me.optSecondInstallment.Name = "optSecondInstallment"
        Me.optSecondInstallment.Size = New System.Drawing.Size(88, 24)
        Me.optSecondInstallment.TabIndex = 28
        Me.optSecondInstallment.Text = "2nd Inst"
        '
        'optFirstInstallment
        '
        Me.optFirstInstallment.Location = New System.Drawing.Point(16, 40)
        Me.optFirstInstallment.Name = "optFirstInstallment"
        Me.optFirstInstallment.Size = New System.Drawing.Size(88, 24)
        Me.optFirstInstallment.TabIndex = 27
        Me.optFirstInstallment.Text = "1st Inst"
        '
        'optBalance
        '
        Me.optBalance.Location = New System.Drawing.Point(16, 20)
        Me.optBalance.Name = "optBalance"
        Me.optBalance.Size = New System.Drawing.Size(88, 24)
        Me.optBalance.TabIndex = 25
        Me.optBalance.Text = "Balance"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.lblTotalPFCWoodlandTax)
        Me.GroupBox5.Controls.Add(Me.Label18)
        Me.GroupBox5.Controls.Add(Me.lblBalanceDue)
        Me.GroupBox5.Controls.Add(Me.lblTotalPaid)
        Me.GroupBox5.Controls.Add(Me.lblTotalTaxBill)
        Me.GroupBox5.Controls.Add(Me.lblTotalSpecialAssessments)
        Me.GroupBox5.Controls.Add(Me.lblLotteryCreditClaimed)
        Me.GroupBox5.Controls.Add(Me.lblTaxesLevied)
        Me.GroupBox5.Controls.Add(Me.Label30)
        Me.GroupBox5.Controls.Add(Me.Label29)
        Me.GroupBox5.Controls.Add(Me.Label28)
        Me.GroupBox5.Controls.Add(Me.Label27)
        Me.GroupBox5.Controls.Add(Me.Label26)
        Me.GroupBox5.Controls.Add(Me.Label25)
        Me.GroupBox5.Location = New System.Drawing.Point(240, 8)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(224, 224)
        Me.GroupBox5.TabIndex = 1
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Payment Status"
        '
        'lblTotalPFCWoodlandTax
        '
        Me.lblTotalPFCWoodlandTax.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblTotalPFCWoodlandTax.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotalPFCWoodlandTax.Location = New System.Drawing.Point(120, 96)
        Me.lblTotalPFCWoodlandTax.Name = "lblTotalPFCWoodlandTax"
        Me.lblTotalPFCWoodlandTax.Size = New System.Drawing.Size(96, 16)
        Me.lblTotalPFCWoodlandTax.TabIndex = 14
        Me.lblTotalPFCWoodlandTax.Text = "$0.00"
        Me.lblTotalPFCWoodlandTax.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(8, 96)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(106, 13)
        Me.Label18.TabIndex = 13
        Me.Label18.Text = "MFL/FCL Tax Total: "
        '
        'lblBalanceDue
        '
        Me.lblBalanceDue.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblBalanceDue.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBalanceDue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBalanceDue.Location = New System.Drawing.Point(120, 168)
        Me.lblBalanceDue.Name = "lblBalanceDue"
        Me.lblBalanceDue.Size = New System.Drawing.Size(96, 16)
        Me.lblBalanceDue.TabIndex = 12
        Me.lblBalanceDue.Text = "$0.00"
        Me.lblBalanceDue.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTotalPaid
        '
        Me.lblTotalPaid.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblTotalPaid.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotalPaid.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalPaid.Location = New System.Drawing.Point(120, 144)
        Me.lblTotalPaid.Name = "lblTotalPaid"
        Me.lblTotalPaid.Size = New System.Drawing.Size(96, 16)
        Me.lblTotalPaid.TabIndex = 11
        Me.lblTotalPaid.Text = "$0.00"
        Me.lblTotalPaid.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTotalTaxBill
        '
        Me.lblTotalTaxBill.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblTotalTaxBill.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotalTaxBill.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalTaxBill.Location = New System.Drawing.Point(120, 120)
        Me.lblTotalTaxBill.Name = "lblTotalTaxBill"
        Me.lblTotalTaxBill.Size = New System.Drawing.Size(96, 16)
        Me.lblTotalTaxBill.TabIndex = 10
        Me.lblTotalTaxBill.Text = "$0.00"
        Me.lblTotalTaxBill.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTotalSpecialAssessments
        '
        Me.lblTotalSpecialAssessments.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblTotalSpecialAssessments.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotalSpecialAssessments.Location = New System.Drawing.Point(120, 72)
        Me.lblTotalSpecialAssessments.Name = "lblTotalSpecialAssessments"
        Me.lblTotalSpecialAssessments.Size = New System.Drawing.Size(96, 16)
        Me.lblTotalSpecialAssessments.TabIndex = 9
        Me.lblTotalSpecialAssessments.Text = "$0.00"
        Me.lblTotalSpecialAssessments.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLotteryCreditClaimed
        '
        Me.lblLotteryCreditClaimed.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblLotteryCreditClaimed.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLotteryCreditClaimed.Location = New System.Drawing.Point(120, 48)
        Me.lblLotteryCreditClaimed.Name = "lblLotteryCreditClaimed"
        Me.lblLotteryCreditClaimed.Size = New System.Drawing.Size(96, 16)
        Me.lblLotteryCreditClaimed.TabIndex = 8
        Me.lblLotteryCreditClaimed.Text = "$0.00"
        Me.lblLotteryCreditClaimed.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTaxesLevied
        '
        Me.lblTaxesLevied.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblTaxesLevied.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTaxesLevied.Location = New System.Drawing.Point(120, 24)
        Me.lblTaxesLevied.Name = "lblTaxesLevied"
        Me.lblTaxesLevied.Size = New System.Drawing.Size(96, 16)
        Me.lblTaxesLevied.TabIndex = 7
        Me.lblTaxesLevied.Text = "$0.00"
        Me.lblTaxesLevied.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(8, 168)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(72, 13)
        Me.Label30.TabIndex = 6
        Me.Label30.Text = "Balance Due:"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(8, 144)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(58, 13)
        Me.Label29.TabIndex = 5
        Me.Label29.Text = "Total Paid:"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(8, 120)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(71, 13)
        Me.Label28.TabIndex = 4
        Me.Label28.Text = "Total Tax Bill:"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(8, 72)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(81, 13)
        Me.Label27.TabIndex = 3
        Me.Label27.Text = "Sp Asses Total:"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(8, 48)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(109, 13)
        Me.Label26.TabIndex = 2
        Me.Label26.Text = "Lottery Credit Claimed"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(8, 24)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(74, 13)
        Me.Label25.TabIndex = 1
        Me.Label25.Text = "Taxes Levied:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txtPhysicalAddress)
        Me.GroupBox1.Controls.Add(Me.btnSaveNewAddress)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.txtLastName)
        Me.GroupBox1.Controls.Add(Me.txtFirstName)
        Me.GroupBox1.Controls.Add(Me.txtAddress1)
        Me.GroupBox1.Controls.Add(Me.txtAddress2)
        Me.GroupBox1.Controls.Add(Me.txtZip)
        Me.GroupBox1.Controls.Add(Me.txtState)
        Me.GroupBox1.Controls.Add(Me.txtCity)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(224, 224)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Owner"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 168)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 32)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "Physical Address"
        '
        'txtPhysicalAddress
        '
        Me.txtPhysicalAddress.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPhysicalAddress.Location = New System.Drawing.Point(80, 168)
        Me.txtPhysicalAddress.MaxLength = 40
        Me.txtPhysicalAddress.Name = "txtPhysicalAddress"
        Me.txtPhysicalAddress.Size = New System.Drawing.Size(136, 20)
        Me.txtPhysicalAddress.TabIndex = 7
        '
        'btnSaveNewAddress
        '
        Me.btnSaveNewAddress.Location = New System.Drawing.Point(80, 192)
        Me.btnSaveNewAddress.Name = "btnSaveNewAddress"
        Me.btnSaveNewAddress.Size = New System.Drawing.Size(136, 24)
        Me.btnSaveNewAddress.TabIndex = 8
        Me.btnSaveNewAddress.Text = "Save New Address Only"
        Me.ToolTip1.SetToolTip(Me.btnSaveNewAddress, "Change The Address And Then Click This")
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(8, 144)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(55, 13)
        Me.Label9.TabIndex = 14
        Me.Label9.Text = "State/Zip:"
        '
        'txtLastName
        '
        Me.txtLastName.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtLastName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLastName.Location = New System.Drawing.Point(80, 24)
        Me.txtLastName.MaxLength = 30
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.Size = New System.Drawing.Size(136, 20)
        Me.txtLastName.TabIndex = 0
        '
        'txtFirstName
        '
        Me.txtFirstName.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtFirstName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFirstName.Location = New System.Drawing.Point(80, 48)
        Me.txtFirstName.MaxLength = 30
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(136, 20)
        Me.txtFirstName.TabIndex = 1
        '
        'txtAddress1
        '
        Me.txtAddress1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAddress1.Location = New System.Drawing.Point(80, 72)
        Me.txtAddress1.MaxLength = 30
        Me.txtAddress1.Name = "txtAddress1"
        Me.txtAddress1.Size = New System.Drawing.Size(136, 20)
        Me.txtAddress1.TabIndex = 2
        '
        'txtAddress2
        '
        Me.txtAddress2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAddress2.Location = New System.Drawing.Point(80, 96)
        Me.txtAddress2.MaxLength = 30
        Me.txtAddress2.Name = "txtAddress2"
        Me.txtAddress2.Size = New System.Drawing.Size(136, 20)
        Me.txtAddress2.TabIndex = 3
        '
        'txtZip
        '
        Me.txtZip.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtZip.Location = New System.Drawing.Point(120, 144)
        Me.txtZip.MaxLength = 10
        Me.txtZip.Name = "txtZip"
        Me.txtZip.Size = New System.Drawing.Size(96, 20)
        Me.txtZip.TabIndex = 6
        '
        'txtState
        '
        Me.txtState.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtState.Location = New System.Drawing.Point(80, 144)
        Me.txtState.MaxLength = 2
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(32, 20)
        Me.txtState.TabIndex = 5
        '
        'txtCity
        '
        Me.txtCity.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCity.Location = New System.Drawing.Point(80, 120)
        Me.txtCity.MaxLength = 30
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(136, 20)
        Me.txtCity.TabIndex = 4
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 120)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(27, 13)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "City:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 96)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(57, 13)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "Address 2:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 72)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(57, 13)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Address 1:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "First Name:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Last Name:"
        '
        'LotteryCredit
        '
        Me.LotteryCredit.Controls.Add(Me.GroupBox9)
        Me.LotteryCredit.Location = New System.Drawing.Point(4, 22)
        Me.LotteryCredit.Name = "LotteryCredit"
        Me.LotteryCredit.Size = New System.Drawing.Size(1291, 445)
        Me.LotteryCredit.TabIndex = 6
        Me.LotteryCredit.Text = "Lottery Credit"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.lblLotteryCreditClaimedOnLotteryCreditTab)
        Me.GroupBox9.Controls.Add(Me.btnClaimAdjustLotteryCredit)
        Me.GroupBox9.Controls.Add(Me.lblLotteryCreditCalculated)
        Me.GroupBox9.Controls.Add(Me.Label19)
        Me.GroupBox9.Controls.Add(Me.Label17)
        Me.GroupBox9.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(456, 120)
        Me.GroupBox9.TabIndex = 0
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Lottery Credit"
        '
        'lblLotteryCreditClaimedOnLotteryCreditTab
        '
        Me.lblLotteryCreditClaimedOnLotteryCreditTab.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblLotteryCreditClaimedOnLotteryCreditTab.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLotteryCreditClaimedOnLotteryCreditTab.Location = New System.Drawing.Point(152, 64)
        Me.lblLotteryCreditClaimedOnLotteryCreditTab.Name = "lblLotteryCreditClaimedOnLotteryCreditTab"
        Me.lblLotteryCreditClaimedOnLotteryCreditTab.Size = New System.Drawing.Size(100, 16)
        Me.lblLotteryCreditClaimedOnLotteryCreditTab.TabIndex = 39
        Me.lblLotteryCreditClaimedOnLotteryCreditTab.Text = "$0.00"
        Me.lblLotteryCreditClaimedOnLotteryCreditTab.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnClaimAdjustLotteryCredit
        '
        Me.btnClaimAdjustLotteryCredit.Location = New System.Drawing.Point(288, 64)
        Me.btnClaimAdjustLotteryCredit.Name = "btnClaimAdjustLotteryCredit"
        Me.btnClaimAdjustLotteryCredit.Size = New System.Drawing.Size(152, 23)
        Me.btnClaimAdjustLotteryCredit.TabIndex = 38
        Me.btnClaimAdjustLotteryCredit.Text = "Claim/Adjust Lottery Credit"
        '
        'lblLotteryCreditCalculated
        '
        Me.lblLotteryCreditCalculated.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblLotteryCreditCalculated.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLotteryCreditCalculated.Location = New System.Drawing.Point(152, 32)
        Me.lblLotteryCreditCalculated.Name = "lblLotteryCreditCalculated"
        Me.lblLotteryCreditCalculated.Size = New System.Drawing.Size(100, 16)
        Me.lblLotteryCreditCalculated.TabIndex = 34
        Me.lblLotteryCreditCalculated.Text = "$0.00"
        Me.lblLotteryCreditCalculated.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(16, 64)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(110, 13)
        Me.Label19.TabIndex = 1
        Me.Label19.Text = "Lottery credit claimed:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(16, 32)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(123, 13)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "Lottery credit calculated:"
        '
        'SpecialAssessments
        '
        Me.SpecialAssessments.Controls.Add(Me.GroupBox8)
        Me.SpecialAssessments.Location = New System.Drawing.Point(4, 22)
        Me.SpecialAssessments.Name = "SpecialAssessments"
        Me.SpecialAssessments.Size = New System.Drawing.Size(1291, 445)
        Me.SpecialAssessments.TabIndex = 3
        Me.SpecialAssessments.Text = "Special Assessments"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.lstSpecialAssessments)
        Me.GroupBox8.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(528, 216)
        Me.GroupBox8.TabIndex = 11
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Special Assessments"
        '
        'lstSpecialAssessments
        '
        Me.lstSpecialAssessments.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.SpecialCode, Me.TaxDue, Me.Description})
        Me.lstSpecialAssessments.FullRowSelect = True
        Me.lstSpecialAssessments.Location = New System.Drawing.Point(16, 24)
        Me.lstSpecialAssessments.MultiSelect = False
        Me.lstSpecialAssessments.Name = "lstSpecialAssessments"
        Me.lstSpecialAssessments.Size = New System.Drawing.Size(496, 184)
        Me.lstSpecialAssessments.TabIndex = 0
        Me.lstSpecialAssessments.UseCompatibleStateImageBehavior = False
        Me.lstSpecialAssessments.View = System.Windows.Forms.View.Details
        '
        'SpecialCode
        '
        Me.SpecialCode.Text = "Code"
        Me.SpecialCode.Width = 80
        '
        'TaxDue
        '
        Me.TaxDue.Text = "Tax"
        Me.TaxDue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TaxDue.Width = 90
        '
        'Description
        '
        Me.Description.Text = "Description"
        Me.Description.Width = 200
        '
        'PFCWoodlandTax
        '
        Me.PFCWoodlandTax.Controls.Add(Me.GroupBox7)
        Me.PFCWoodlandTax.Location = New System.Drawing.Point(4, 22)
        Me.PFCWoodlandTax.Name = "PFCWoodlandTax"
        Me.PFCWoodlandTax.Size = New System.Drawing.Size(1291, 445)
        Me.PFCWoodlandTax.TabIndex = 4
        Me.PFCWoodlandTax.Text = "MFL/FCL"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.lstPFCWoodlandTax)
        Me.GroupBox7.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(528, 216)
        Me.GroupBox7.TabIndex = 10
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "MFL/FCL Tax"
        '
        'lstPFCWoodlandTax
        '
        Me.lstPFCWoodlandTax.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Code, Me.Tax, Me.Acres, Me.Value, Me.WDescription})
        Me.lstPFCWoodlandTax.FullRowSelect = True
        Me.lstPFCWoodlandTax.Location = New System.Drawing.Point(16, 24)
        Me.lstPFCWoodlandTax.MultiSelect = False
        Me.lstPFCWoodlandTax.Name = "lstPFCWoodlandTax"
        Me.lstPFCWoodlandTax.Size = New System.Drawing.Size(496, 176)
        Me.lstPFCWoodlandTax.TabIndex = 0
        Me.lstPFCWoodlandTax.UseCompatibleStateImageBehavior = False
        Me.lstPFCWoodlandTax.View = System.Windows.Forms.View.Details
        '
        'Code
        '
        Me.Code.Text = "Code"
        Me.Code.Width = 80
        '
        'Tax
        '
        Me.Tax.Text = "Tax"
        Me.Tax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Tax.Width = 90
        '
        'Acres
        '
        Me.Acres.Text = "Acres"
        Me.Acres.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Acres.Width = 90
        '
        'Value
        '
        Me.Value.Text = "Value"
        Me.Value.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Value.Width = 90
        '
        'WDescription
        '
        Me.WDescription.Text = "Description"
        Me.WDescription.Width = 200
        '
        'PaymentHistory
        '
        Me.PaymentHistory.Controls.Add(Me.lstPaymentHistory)
        Me.PaymentHistory.Location = New System.Drawing.Point(4, 22)
        Me.PaymentHistory.Name = "PaymentHistory"
        Me.PaymentHistory.Size = New System.Drawing.Size(1291, 445)
        Me.PaymentHistory.TabIndex = 2
        Me.PaymentHistory.Text = "Payment History"
        '
        'lstPaymentHistory
        '
        Me.lstPaymentHistory.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstPaymentHistory.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.PaidBy, Me.CheckNumber, Me.ReceiptDate, Me.AmountPaid, Me.RefundAmount, Me.RefundType, Me.OtherAmount, Me.OtherDescription, Me.ReceiptNumber, Me.BatchNumber, Me.Operator1, Me.PetType, Me.PMD})
        Me.lstPaymentHistory.FullRowSelect = True
        Me.lstPaymentHistory.HideSelection = False
        Me.lstPaymentHistory.Location = New System.Drawing.Point(8, 8)
        Me.lstPaymentHistory.MultiSelect = False
        Me.lstPaymentHistory.Name = "lstPaymentHistory"
        Me.lstPaymentHistory.Size = New System.Drawing.Size(1271, 431)
        Me.lstPaymentHistory.TabIndex = 7
        Me.lstPaymentHistory.UseCompatibleStateImageBehavior = False
        Me.lstPaymentHistory.View = System.Windows.Forms.View.Details
        '
        'PaidBy
        '
        Me.PaidBy.Text = "Paid By"
        Me.PaidBy.Width = 200
        '
        'CheckNumber
        '
        Me.CheckNumber.Text = "Check Number"
        Me.CheckNumber.Width = 90
        '
        'ReceiptDate
        '
        Me.ReceiptDate.Text = "Receipt Date"
        Me.ReceiptDate.Width = 100
        '
        'AmountPaid
        '
        Me.AmountPaid.Text = "Amount Paid"
        Me.AmountPaid.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.AmountPaid.Width = 90
        '
        'RefundAmount
        '
        Me.RefundAmount.Text = "Refund Amount"
        Me.RefundAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.RefundAmount.Width = 90
        '
        'RefundType
        '
        Me.RefundType.Text = "Refund Type"
        Me.RefundType.Width = 90
        '
        'OtherAmount
        '
        Me.OtherAmount.Text = "Other Amount"
        Me.OtherAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.OtherAmount.Width = 90
        '
        'OtherDescription
        '
        Me.OtherDescription.Text = "Other Description"
        Me.OtherDescription.Width = 100
        '
        'ReceiptNumber
        '
        Me.ReceiptNumber.Text = "Receipt Number"
        Me.ReceiptNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ReceiptNumber.Width = 90
        '
        'BatchNumber
        '
        Me.BatchNumber.Text = "Batch Number"
        Me.BatchNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.BatchNumber.Width = 90
        '
        'Operator1
        '
        Me.Operator1.Text = "Operator"
        '
        'PetType
        '
        Me.PetType.Text = "Pet Type"
        Me.PetType.Width = 90
        '
        'PMD
        '
        Me.PMD.Text = "PMD"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 24)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Parcel:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(448, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 24)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Bill:"
        '
        'lblBill
        '
        Me.lblBill.AutoSize = True
        Me.lblBill.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblBill.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBill.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBill.Location = New System.Drawing.Point(488, 16)
        Me.lblBill.Name = "lblBill"
        Me.lblBill.Size = New System.Drawing.Size(40, 24)
        Me.lblBill.TabIndex = 10
        Me.lblBill.Text = "****"
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 567)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.CurrentBatch, Me.ParcelXofY, Me.AmountLeftToPost})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(1319, 22)
        Me.StatusBar1.TabIndex = 12
        Me.StatusBar1.Text = "StatusBar1"
        '
        'CurrentBatch
        '
        Me.CurrentBatch.Name = "CurrentBatch"
        Me.CurrentBatch.Text = "Current Batch: x"
        Me.CurrentBatch.Width = 120
        '
        'ParcelXofY
        '
        Me.ParcelXofY.Name = "ParcelXofY"
        Me.ParcelXofY.Text = "Parcel x of y"
        Me.ParcelXofY.Width = 150
        '
        'AmountLeftToPost
        '
        Me.AmountLeftToPost.Name = "AmountLeftToPost"
        Me.AmountLeftToPost.Text = "Amount Left To Post: $0.00"
        Me.AmountLeftToPost.Width = 200
        '
        'btnReprintReceipt
        '
        Me.btnReprintReceipt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnReprintReceipt.Image = CType(resources.GetObject("btnReprintReceipt.Image"), System.Drawing.Image)
        Me.btnReprintReceipt.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnReprintReceipt.Location = New System.Drawing.Point(838, 519)
        Me.btnReprintReceipt.Name = "btnReprintReceipt"
        Me.btnReprintReceipt.Size = New System.Drawing.Size(150, 38)
        Me.btnReprintReceipt.TabIndex = 2
        Me.btnReprintReceipt.Text = "&Reprint Receipt F10"
        Me.btnReprintReceipt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnPost
        '
        Me.btnPost.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPost.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPost.Image = CType(resources.GetObject("btnPost.Image"), System.Drawing.Image)
        Me.btnPost.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPost.Location = New System.Drawing.Point(396, 519)
        Me.btnPost.Name = "btnPost"
        Me.btnPost.Size = New System.Drawing.Size(150, 38)
        Me.btnPost.TabIndex = 0
        Me.btnPost.Text = "    &Post F8"
        '
        'btnReturnToSearch
        '
        Me.btnReturnToSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnReturnToSearch.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnReturnToSearch.Image = CType(resources.GetObject("btnReturnToSearch.Image"), System.Drawing.Image)
        Me.btnReturnToSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnReturnToSearch.Location = New System.Drawing.Point(1155, 519)
        Me.btnReturnToSearch.Name = "btnReturnToSearch"
        Me.btnReturnToSearch.Size = New System.Drawing.Size(150, 38)
        Me.btnReturnToSearch.TabIndex = 4
        Me.btnReturnToSearch.Text = "Return to Search F12"
        Me.btnReturnToSearch.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnReturnToSearch, "Cancel Multi Parcel Payments")
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'btnPostAndReturn
        '
        Me.btnPostAndReturn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPostAndReturn.Image = CType(resources.GetObject("btnPostAndReturn.Image"), System.Drawing.Image)
        Me.btnPostAndReturn.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPostAndReturn.Location = New System.Drawing.Point(548, 519)
        Me.btnPostAndReturn.Name = "btnPostAndReturn"
        Me.btnPostAndReturn.Size = New System.Drawing.Size(150, 38)
        Me.btnPostAndReturn.TabIndex = 1
        Me.btnPostAndReturn.Text = "         Post and Return F9"
        Me.ToolTip1.SetToolTip(Me.btnPostAndReturn, "Post And Return For Multi-Payment")
        '
        'btnPdfReceipt
        '
        Me.btnPdfReceipt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPdfReceipt.Image = CType(resources.GetObject("btnPdfReceipt.Image"), System.Drawing.Image)
        Me.btnPdfReceipt.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPdfReceipt.Location = New System.Drawing.Point(716, 519)
        Me.btnPdfReceipt.Name = "btnPdfReceipt"
        Me.btnPdfReceipt.Size = New System.Drawing.Size(116, 38)
        Me.btnPdfReceipt.TabIndex = 2
        Me.btnPdfReceipt.Text = "&PDF Receipt"
        Me.btnPdfReceipt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmProcess
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.btnCancelParcel
        Me.ClientSize = New System.Drawing.Size(1319, 589)
        Me.Controls.Add(Me.btnPostAndReturn)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblBill)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblParcel)
        Me.Controls.Add(Me.btnReturnToSearch)
        Me.Controls.Add(Me.btnPost)
        Me.Controls.Add(Me.btnPdfReceipt)
        Me.Controls.Add(Me.btnReprintReceipt)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnCancelParcel)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "frmProcess"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Process"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.TabControl1.ResumeLayout(False)
        Me.Main.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.LotteryCredit.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.SpecialAssessments.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.PFCWoodlandTax.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.PaymentHistory.ResumeLayout(False)
        CType(Me.CurrentBatch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ParcelXofY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AmountLeftToPost, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
