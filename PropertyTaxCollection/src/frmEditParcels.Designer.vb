<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditParcels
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEditParcels))
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblParcelNumber = New System.Windows.Forms.Label
        Me.lblBillNumber = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtBalanceDue = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtTaxAmount = New System.Windows.Forms.TextBox
        Me.txtLotteryCreditCalculated = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtLotteryCreditClaimed = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtFirstInstallment = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtSecondInstallment = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtThirdInstallment = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtEFMV = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtPWMTax1 = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtPWMTax2 = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtSpecialTax1 = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtSpecialTax2 = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtSpecialTax3 = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtSpecialTax4 = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtSpecialTax5 = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtSpecialTax6 = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtSpecialTax7 = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtSpecialTax8 = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtSpecialTax9 = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.txtSpecialTax10 = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.txtSpecialCode1 = New System.Windows.Forms.TextBox
        Me.txtSpecialCode2 = New System.Windows.Forms.TextBox
        Me.txtSpecialCode3 = New System.Windows.Forms.TextBox
        Me.txtSpecialCode4 = New System.Windows.Forms.TextBox
        Me.txtSpecialCode5 = New System.Windows.Forms.TextBox
        Me.txtSpecialCode6 = New System.Windows.Forms.TextBox
        Me.txtSpecialCode7 = New System.Windows.Forms.TextBox
        Me.txtSpecialCode8 = New System.Windows.Forms.TextBox
        Me.txtSpecialCode9 = New System.Windows.Forms.TextBox
        Me.txtSpecialCode10 = New System.Windows.Forms.TextBox
        Me.txtSpecialDesc1 = New System.Windows.Forms.TextBox
        Me.txtSpecialDesc2 = New System.Windows.Forms.TextBox
        Me.txtSpecialDesc3 = New System.Windows.Forms.TextBox
        Me.txtSpecialDesc4 = New System.Windows.Forms.TextBox
        Me.txtSpecialDesc5 = New System.Windows.Forms.TextBox
        Me.txtSpecialDesc6 = New System.Windows.Forms.TextBox
        Me.txtSpecialDesc7 = New System.Windows.Forms.TextBox
        Me.txtSpecialDesc8 = New System.Windows.Forms.TextBox
        Me.txtSpecialDesc9 = New System.Windows.Forms.TextBox
        Me.txtSpecialDesc10 = New System.Windows.Forms.TextBox
        Me.txtPWMCode2 = New System.Windows.Forms.TextBox
        Me.txtPWMCode1 = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtPWMDesc2 = New System.Windows.Forms.TextBox
        Me.txtPWMDesc1 = New System.Windows.Forms.TextBox
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Image = CType(resources.GetObject("btnOK.Image"), System.Drawing.Image)
        Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnOK.Location = New System.Drawing.Point(8, 464)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(72, 48)
        Me.btnOK.TabIndex = 44
        Me.btnOK.Text = "Save"
        Me.btnOK.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(80, 464)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 48)
        Me.btnCancel.TabIndex = 45
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Parcel Number:"
        '
        'lblParcelNumber
        '
        Me.lblParcelNumber.AutoSize = True
        Me.lblParcelNumber.Location = New System.Drawing.Point(112, 16)
        Me.lblParcelNumber.Name = "lblParcelNumber"
        Me.lblParcelNumber.Size = New System.Drawing.Size(23, 13)
        Me.lblParcelNumber.TabIndex = 9
        Me.lblParcelNumber.Text = "****"
        '
        'lblBillNumber
        '
        Me.lblBillNumber.AutoSize = True
        Me.lblBillNumber.Location = New System.Drawing.Point(368, 16)
        Me.lblBillNumber.Name = "lblBillNumber"
        Me.lblBillNumber.Size = New System.Drawing.Size(23, 13)
        Me.lblBillNumber.TabIndex = 11
        Me.lblBillNumber.Text = "****"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(272, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Bill Number:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 13)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Balance Due:"
        '
        'txtBalanceDue
        '
        Me.txtBalanceDue.Location = New System.Drawing.Point(152, 56)
        Me.txtBalanceDue.MaxLength = 10
        Me.txtBalanceDue.Name = "txtBalanceDue"
        Me.txtBalanceDue.Size = New System.Drawing.Size(100, 20)
        Me.txtBalanceDue.TabIndex = 0
        Me.txtBalanceDue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 80)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(67, 13)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Tax Amount:"
        '
        'txtTaxAmount
        '
        Me.txtTaxAmount.Location = New System.Drawing.Point(152, 80)
        Me.txtTaxAmount.MaxLength = 10
        Me.txtTaxAmount.Name = "txtTaxAmount"
        Me.txtTaxAmount.Size = New System.Drawing.Size(100, 20)
        Me.txtTaxAmount.TabIndex = 1
        Me.txtTaxAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtLotteryCreditCalculated
        '
        Me.txtLotteryCreditCalculated.Location = New System.Drawing.Point(152, 104)
        Me.txtLotteryCreditCalculated.MaxLength = 10
        Me.txtLotteryCreditCalculated.Name = "txtLotteryCreditCalculated"
        Me.txtLotteryCreditCalculated.Size = New System.Drawing.Size(100, 20)
        Me.txtLotteryCreditCalculated.TabIndex = 2
        Me.txtLotteryCreditCalculated.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(16, 104)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(125, 13)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "Lottery Credit Calculated:"
        '
        'txtLotteryCreditClaimed
        '
        Me.txtLotteryCreditClaimed.Location = New System.Drawing.Point(152, 128)
        Me.txtLotteryCreditClaimed.MaxLength = 10
        Me.txtLotteryCreditClaimed.Name = "txtLotteryCreditClaimed"
        Me.txtLotteryCreditClaimed.Size = New System.Drawing.Size(100, 20)
        Me.txtLotteryCreditClaimed.TabIndex = 3
        Me.txtLotteryCreditClaimed.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(16, 128)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(112, 13)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "Lottery Credit Claimed:"
        '
        'txtFirstInstallment
        '
        Me.txtFirstInstallment.Location = New System.Drawing.Point(152, 152)
        Me.txtFirstInstallment.MaxLength = 10
        Me.txtFirstInstallment.Name = "txtFirstInstallment"
        Me.txtFirstInstallment.Size = New System.Drawing.Size(100, 20)
        Me.txtFirstInstallment.TabIndex = 4
        Me.txtFirstInstallment.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(16, 152)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(82, 13)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "First Installment:"
        '
        'txtSecondInstallment
        '
        Me.txtSecondInstallment.Location = New System.Drawing.Point(152, 176)
        Me.txtSecondInstallment.MaxLength = 10
        Me.txtSecondInstallment.Name = "txtSecondInstallment"
        Me.txtSecondInstallment.Size = New System.Drawing.Size(100, 20)
        Me.txtSecondInstallment.TabIndex = 5
        Me.txtSecondInstallment.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(16, 176)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(100, 13)
        Me.Label8.TabIndex = 22
        Me.Label8.Text = "Second Installment:"
        '
        'txtThirdInstallment
        '
        Me.txtThirdInstallment.Location = New System.Drawing.Point(152, 200)
        Me.txtThirdInstallment.MaxLength = 10
        Me.txtThirdInstallment.Name = "txtThirdInstallment"
        Me.txtThirdInstallment.Size = New System.Drawing.Size(100, 20)
        Me.txtThirdInstallment.TabIndex = 6
        Me.txtThirdInstallment.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(16, 200)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(87, 13)
        Me.Label9.TabIndex = 24
        Me.Label9.Text = "Third Installment:"
        '
        'txtEFMV
        '
        Me.txtEFMV.Location = New System.Drawing.Point(152, 224)
        Me.txtEFMV.MaxLength = 10
        Me.txtEFMV.Name = "txtEFMV"
        Me.txtEFMV.Size = New System.Drawing.Size(100, 20)
        Me.txtEFMV.TabIndex = 7
        Me.txtEFMV.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(16, 224)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(39, 13)
        Me.Label10.TabIndex = 26
        Me.Label10.Text = "EFMV:"
        '
        'txtPWMTax1
        '
        Me.txtPWMTax1.Location = New System.Drawing.Point(400, 56)
        Me.txtPWMTax1.MaxLength = 10
        Me.txtPWMTax1.Name = "txtPWMTax1"
        Me.txtPWMTax1.Size = New System.Drawing.Size(100, 20)
        Me.txtPWMTax1.TabIndex = 9
        Me.txtPWMTax1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(272, 56)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(67, 13)
        Me.Label11.TabIndex = 28
        Me.Label11.Text = "PWM Tax 1:"
        '
        'txtPWMTax2
        '
        Me.txtPWMTax2.Location = New System.Drawing.Point(400, 80)
        Me.txtPWMTax2.MaxLength = 10
        Me.txtPWMTax2.Name = "txtPWMTax2"
        Me.txtPWMTax2.Size = New System.Drawing.Size(100, 20)
        Me.txtPWMTax2.TabIndex = 12
        Me.txtPWMTax2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(272, 80)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(67, 13)
        Me.Label12.TabIndex = 30
        Me.Label12.Text = "PWM Tax 2:"
        '
        'txtSpecialTax1
        '
        Me.txtSpecialTax1.Location = New System.Drawing.Point(400, 104)
        Me.txtSpecialTax1.MaxLength = 10
        Me.txtSpecialTax1.Name = "txtSpecialTax1"
        Me.txtSpecialTax1.Size = New System.Drawing.Size(100, 20)
        Me.txtSpecialTax1.TabIndex = 15
        Me.txtSpecialTax1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(272, 104)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(75, 13)
        Me.Label13.TabIndex = 32
        Me.Label13.Text = "Special Tax 1:"
        '
        'txtSpecialTax2
        '
        Me.txtSpecialTax2.Location = New System.Drawing.Point(400, 128)
        Me.txtSpecialTax2.MaxLength = 10
        Me.txtSpecialTax2.Name = "txtSpecialTax2"
        Me.txtSpecialTax2.Size = New System.Drawing.Size(100, 20)
        Me.txtSpecialTax2.TabIndex = 18
        Me.txtSpecialTax2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(272, 128)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(75, 13)
        Me.Label14.TabIndex = 34
        Me.Label14.Text = "Special Tax 2:"
        '
        'txtSpecialTax3
        '
        Me.txtSpecialTax3.Location = New System.Drawing.Point(400, 152)
        Me.txtSpecialTax3.MaxLength = 10
        Me.txtSpecialTax3.Name = "txtSpecialTax3"
        Me.txtSpecialTax3.Size = New System.Drawing.Size(100, 20)
        Me.txtSpecialTax3.TabIndex = 21
        Me.txtSpecialTax3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(272, 152)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(75, 13)
        Me.Label15.TabIndex = 36
        Me.Label15.Text = "Special Tax 3:"
        '
        'txtSpecialTax4
        '
        Me.txtSpecialTax4.Location = New System.Drawing.Point(400, 176)
        Me.txtSpecialTax4.MaxLength = 10
        Me.txtSpecialTax4.Name = "txtSpecialTax4"
        Me.txtSpecialTax4.Size = New System.Drawing.Size(100, 20)
        Me.txtSpecialTax4.TabIndex = 24
        Me.txtSpecialTax4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(272, 176)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(75, 13)
        Me.Label16.TabIndex = 38
        Me.Label16.Text = "Special Tax 4:"
        '
        'txtSpecialTax5
        '
        Me.txtSpecialTax5.Location = New System.Drawing.Point(400, 200)
        Me.txtSpecialTax5.MaxLength = 10
        Me.txtSpecialTax5.Name = "txtSpecialTax5"
        Me.txtSpecialTax5.Size = New System.Drawing.Size(100, 20)
        Me.txtSpecialTax5.TabIndex = 27
        Me.txtSpecialTax5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(272, 200)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(75, 13)
        Me.Label17.TabIndex = 40
        Me.Label17.Text = "Special Tax 5:"
        '
        'txtSpecialTax6
        '
        Me.txtSpecialTax6.Location = New System.Drawing.Point(400, 224)
        Me.txtSpecialTax6.MaxLength = 10
        Me.txtSpecialTax6.Name = "txtSpecialTax6"
        Me.txtSpecialTax6.Size = New System.Drawing.Size(100, 20)
        Me.txtSpecialTax6.TabIndex = 30
        Me.txtSpecialTax6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(272, 224)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(75, 13)
        Me.Label18.TabIndex = 42
        Me.Label18.Text = "Special Tax 6:"
        '
        'txtSpecialTax7
        '
        Me.txtSpecialTax7.Location = New System.Drawing.Point(400, 248)
        Me.txtSpecialTax7.MaxLength = 10
        Me.txtSpecialTax7.Name = "txtSpecialTax7"
        Me.txtSpecialTax7.Size = New System.Drawing.Size(100, 20)
        Me.txtSpecialTax7.TabIndex = 33
        Me.txtSpecialTax7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(272, 248)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(75, 13)
        Me.Label19.TabIndex = 44
        Me.Label19.Text = "Special Tax 7:"
        '
        'txtSpecialTax8
        '
        Me.txtSpecialTax8.Location = New System.Drawing.Point(400, 272)
        Me.txtSpecialTax8.MaxLength = 10
        Me.txtSpecialTax8.Name = "txtSpecialTax8"
        Me.txtSpecialTax8.Size = New System.Drawing.Size(100, 20)
        Me.txtSpecialTax8.TabIndex = 36
        Me.txtSpecialTax8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(272, 272)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(75, 13)
        Me.Label20.TabIndex = 46
        Me.Label20.Text = "Special Tax 8:"
        '
        'txtSpecialTax9
        '
        Me.txtSpecialTax9.Location = New System.Drawing.Point(400, 296)
        Me.txtSpecialTax9.MaxLength = 10
        Me.txtSpecialTax9.Name = "txtSpecialTax9"
        Me.txtSpecialTax9.Size = New System.Drawing.Size(100, 20)
        Me.txtSpecialTax9.TabIndex = 39
        Me.txtSpecialTax9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(272, 296)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(75, 13)
        Me.Label21.TabIndex = 48
        Me.Label21.Text = "Special Tax 9:"
        '
        'txtSpecialTax10
        '
        Me.txtSpecialTax10.Location = New System.Drawing.Point(400, 320)
        Me.txtSpecialTax10.MaxLength = 10
        Me.txtSpecialTax10.Name = "txtSpecialTax10"
        Me.txtSpecialTax10.Size = New System.Drawing.Size(100, 20)
        Me.txtSpecialTax10.TabIndex = 42
        Me.txtSpecialTax10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(272, 320)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(81, 13)
        Me.Label22.TabIndex = 50
        Me.Label22.Text = "Special Tax 10:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Red
        Me.GroupBox1.Location = New System.Drawing.Point(8, 344)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(464, 112)
        Me.GroupBox1.TabIndex = 51
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "CAUTION"
        '
        'Label23
        '
        Me.Label23.ForeColor = System.Drawing.Color.Red
        Me.Label23.Location = New System.Drawing.Point(8, 16)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(440, 72)
        Me.Label23.TabIndex = 11
        Me.Label23.Text = "THERE IS NO VERIFICATION OF THIS DATA ONCE YOU CLICK SAVE.  IF YOU CHANGE ONE VALU" & _
            "E, YOU MUST ADJUST OTHER VALUES ACCORDINGLY.  PROCEED AT YOUR OWN RISK."
        '
        'txtSpecialCode1
        '
        Me.txtSpecialCode1.Location = New System.Drawing.Point(352, 104)
        Me.txtSpecialCode1.MaxLength = 5
        Me.txtSpecialCode1.Name = "txtSpecialCode1"
        Me.txtSpecialCode1.Size = New System.Drawing.Size(48, 20)
        Me.txtSpecialCode1.TabIndex = 14
        '
        'txtSpecialCode2
        '
        Me.txtSpecialCode2.Location = New System.Drawing.Point(352, 128)
        Me.txtSpecialCode2.MaxLength = 5
        Me.txtSpecialCode2.Name = "txtSpecialCode2"
        Me.txtSpecialCode2.Size = New System.Drawing.Size(48, 20)
        Me.txtSpecialCode2.TabIndex = 17
        '
        'txtSpecialCode3
        '
        Me.txtSpecialCode3.Location = New System.Drawing.Point(352, 152)
        Me.txtSpecialCode3.MaxLength = 5
        Me.txtSpecialCode3.Name = "txtSpecialCode3"
        Me.txtSpecialCode3.Size = New System.Drawing.Size(48, 20)
        Me.txtSpecialCode3.TabIndex = 20
        '
        'txtSpecialCode4
        '
        Me.txtSpecialCode4.Location = New System.Drawing.Point(352, 176)
        Me.txtSpecialCode4.MaxLength = 5
        Me.txtSpecialCode4.Name = "txtSpecialCode4"
        Me.txtSpecialCode4.Size = New System.Drawing.Size(48, 20)
        Me.txtSpecialCode4.TabIndex = 23
        '
        'txtSpecialCode5
        '
        Me.txtSpecialCode5.Location = New System.Drawing.Point(352, 200)
        Me.txtSpecialCode5.MaxLength = 5
        Me.txtSpecialCode5.Name = "txtSpecialCode5"
        Me.txtSpecialCode5.Size = New System.Drawing.Size(48, 20)
        Me.txtSpecialCode5.TabIndex = 26
        '
        'txtSpecialCode6
        '
        Me.txtSpecialCode6.Location = New System.Drawing.Point(352, 224)
        Me.txtSpecialCode6.MaxLength = 5
        Me.txtSpecialCode6.Name = "txtSpecialCode6"
        Me.txtSpecialCode6.Size = New System.Drawing.Size(48, 20)
        Me.txtSpecialCode6.TabIndex = 29
        '
        'txtSpecialCode7
        '
        Me.txtSpecialCode7.Location = New System.Drawing.Point(352, 248)
        Me.txtSpecialCode7.MaxLength = 5
        Me.txtSpecialCode7.Name = "txtSpecialCode7"
        Me.txtSpecialCode7.Size = New System.Drawing.Size(48, 20)
        Me.txtSpecialCode7.TabIndex = 32
        '
        'txtSpecialCode8
        '
        Me.txtSpecialCode8.Location = New System.Drawing.Point(352, 272)
        Me.txtSpecialCode8.MaxLength = 5
        Me.txtSpecialCode8.Name = "txtSpecialCode8"
        Me.txtSpecialCode8.Size = New System.Drawing.Size(48, 20)
        Me.txtSpecialCode8.TabIndex = 35
        '
        'txtSpecialCode9
        '
        Me.txtSpecialCode9.Location = New System.Drawing.Point(352, 296)
        Me.txtSpecialCode9.MaxLength = 5
        Me.txtSpecialCode9.Name = "txtSpecialCode9"
        Me.txtSpecialCode9.Size = New System.Drawing.Size(48, 20)
        Me.txtSpecialCode9.TabIndex = 38
        '
        'txtSpecialCode10
        '
        Me.txtSpecialCode10.Location = New System.Drawing.Point(352, 320)
        Me.txtSpecialCode10.MaxLength = 5
        Me.txtSpecialCode10.Name = "txtSpecialCode10"
        Me.txtSpecialCode10.Size = New System.Drawing.Size(48, 20)
        Me.txtSpecialCode10.TabIndex = 41
        '
        'txtSpecialDesc1
        '
        Me.txtSpecialDesc1.Location = New System.Drawing.Point(500, 104)
        Me.txtSpecialDesc1.MaxLength = 25
        Me.txtSpecialDesc1.Name = "txtSpecialDesc1"
        Me.txtSpecialDesc1.Size = New System.Drawing.Size(136, 20)
        Me.txtSpecialDesc1.TabIndex = 16
        '
        'txtSpecialDesc2
        '
        Me.txtSpecialDesc2.Location = New System.Drawing.Point(500, 128)
        Me.txtSpecialDesc2.MaxLength = 25
        Me.txtSpecialDesc2.Name = "txtSpecialDesc2"
        Me.txtSpecialDesc2.Size = New System.Drawing.Size(136, 20)
        Me.txtSpecialDesc2.TabIndex = 19
        '
        'txtSpecialDesc3
        '
        Me.txtSpecialDesc3.Location = New System.Drawing.Point(500, 152)
        Me.txtSpecialDesc3.MaxLength = 25
        Me.txtSpecialDesc3.Name = "txtSpecialDesc3"
        Me.txtSpecialDesc3.Size = New System.Drawing.Size(136, 20)
        Me.txtSpecialDesc3.TabIndex = 22
        '
        'txtSpecialDesc4
        '
        Me.txtSpecialDesc4.Location = New System.Drawing.Point(500, 176)
        Me.txtSpecialDesc4.MaxLength = 25
        Me.txtSpecialDesc4.Name = "txtSpecialDesc4"
        Me.txtSpecialDesc4.Size = New System.Drawing.Size(136, 20)
        Me.txtSpecialDesc4.TabIndex = 25
        '
        'txtSpecialDesc5
        '
        Me.txtSpecialDesc5.Location = New System.Drawing.Point(500, 200)
        Me.txtSpecialDesc5.MaxLength = 25
        Me.txtSpecialDesc5.Name = "txtSpecialDesc5"
        Me.txtSpecialDesc5.Size = New System.Drawing.Size(136, 20)
        Me.txtSpecialDesc5.TabIndex = 28
        '
        'txtSpecialDesc6
        '
        Me.txtSpecialDesc6.Location = New System.Drawing.Point(500, 224)
        Me.txtSpecialDesc6.MaxLength = 25
        Me.txtSpecialDesc6.Name = "txtSpecialDesc6"
        Me.txtSpecialDesc6.Size = New System.Drawing.Size(136, 20)
        Me.txtSpecialDesc6.TabIndex = 31
        '
        'txtSpecialDesc7
        '
        Me.txtSpecialDesc7.Location = New System.Drawing.Point(500, 248)
        Me.txtSpecialDesc7.MaxLength = 25
        Me.txtSpecialDesc7.Name = "txtSpecialDesc7"
        Me.txtSpecialDesc7.Size = New System.Drawing.Size(136, 20)
        Me.txtSpecialDesc7.TabIndex = 34
        '
        'txtSpecialDesc8
        '
        Me.txtSpecialDesc8.Location = New System.Drawing.Point(500, 272)
        Me.txtSpecialDesc8.MaxLength = 25
        Me.txtSpecialDesc8.Name = "txtSpecialDesc8"
        Me.txtSpecialDesc8.Size = New System.Drawing.Size(136, 20)
        Me.txtSpecialDesc8.TabIndex = 37
        '
        'txtSpecialDesc9
        '
        Me.txtSpecialDesc9.Location = New System.Drawing.Point(500, 296)
        Me.txtSpecialDesc9.MaxLength = 25
        Me.txtSpecialDesc9.Name = "txtSpecialDesc9"
        Me.txtSpecialDesc9.Size = New System.Drawing.Size(136, 20)
        Me.txtSpecialDesc9.TabIndex = 40
        '
        'txtSpecialDesc10
        '
        Me.txtSpecialDesc10.Location = New System.Drawing.Point(500, 320)
        Me.txtSpecialDesc10.MaxLength = 25
        Me.txtSpecialDesc10.Name = "txtSpecialDesc10"
        Me.txtSpecialDesc10.Size = New System.Drawing.Size(136, 20)
        Me.txtSpecialDesc10.TabIndex = 43
        '
        'txtPWMCode2
        '
        Me.txtPWMCode2.Location = New System.Drawing.Point(352, 80)
        Me.txtPWMCode2.MaxLength = 3
        Me.txtPWMCode2.Name = "txtPWMCode2"
        Me.txtPWMCode2.Size = New System.Drawing.Size(48, 20)
        Me.txtPWMCode2.TabIndex = 11
        '
        'txtPWMCode1
        '
        Me.txtPWMCode1.Location = New System.Drawing.Point(352, 56)
        Me.txtPWMCode1.MaxLength = 3
        Me.txtPWMCode1.Name = "txtPWMCode1"
        Me.txtPWMCode1.Size = New System.Drawing.Size(48, 20)
        Me.txtPWMCode1.TabIndex = 8
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(360, 40)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(32, 13)
        Me.Label24.TabIndex = 74
        Me.Label24.Text = "Code"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(400, 40)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(25, 13)
        Me.Label25.TabIndex = 75
        Me.Label25.Text = "Tax"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(504, 40)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(60, 13)
        Me.Label26.TabIndex = 76
        Me.Label26.Text = "Description"
        '
        'txtPWMDesc2
        '
        Me.txtPWMDesc2.Location = New System.Drawing.Point(500, 80)
        Me.txtPWMDesc2.MaxLength = 25
        Me.txtPWMDesc2.Name = "txtPWMDesc2"
        Me.txtPWMDesc2.Size = New System.Drawing.Size(136, 20)
        Me.txtPWMDesc2.TabIndex = 13
        '
        'txtPWMDesc1
        '
        Me.txtPWMDesc1.Location = New System.Drawing.Point(500, 56)
        Me.txtPWMDesc1.MaxLength = 25
        Me.txtPWMDesc1.Name = "txtPWMDesc1"
        Me.txtPWMDesc1.Size = New System.Drawing.Size(136, 20)
        Me.txtPWMDesc1.TabIndex = 10
        '
        'frmEditParcels
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(648, 518)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtPWMDesc1)
        Me.Controls.Add(Me.txtPWMDesc2)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.txtPWMCode1)
        Me.Controls.Add(Me.txtPWMCode2)
        Me.Controls.Add(Me.txtSpecialDesc10)
        Me.Controls.Add(Me.txtSpecialDesc9)
        Me.Controls.Add(Me.txtSpecialDesc8)
        Me.Controls.Add(Me.txtSpecialDesc7)
        Me.Controls.Add(Me.txtSpecialDesc6)
        Me.Controls.Add(Me.txtSpecialDesc5)
        Me.Controls.Add(Me.txtSpecialDesc4)
        Me.Controls.Add(Me.txtSpecialDesc3)
        Me.Controls.Add(Me.txtSpecialDesc2)
        Me.Controls.Add(Me.txtSpecialDesc1)
        Me.Controls.Add(Me.txtSpecialCode10)
        Me.Controls.Add(Me.txtSpecialCode9)
        Me.Controls.Add(Me.txtSpecialCode8)
        Me.Controls.Add(Me.txtSpecialCode7)
        Me.Controls.Add(Me.txtSpecialCode6)
        Me.Controls.Add(Me.txtSpecialCode5)
        Me.Controls.Add(Me.txtSpecialCode4)
        Me.Controls.Add(Me.txtSpecialCode3)
        Me.Controls.Add(Me.txtSpecialCode2)
        Me.Controls.Add(Me.txtSpecialCode1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtSpecialTax10)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.txtSpecialTax9)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.txtSpecialTax8)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.txtSpecialTax7)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.txtSpecialTax6)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.txtSpecialTax5)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.txtSpecialTax4)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.txtSpecialTax3)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.txtSpecialTax2)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.txtSpecialTax1)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.txtPWMTax2)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txtPWMTax1)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtEFMV)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtThirdInstallment)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtSecondInstallment)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtFirstInstallment)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtLotteryCreditClaimed)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtLotteryCreditCalculated)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtTaxAmount)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtBalanceDue)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblBillNumber)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblParcelNumber)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Name = "frmEditParcels"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Edit Parcels"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblParcelNumber As System.Windows.Forms.Label
    Friend WithEvents lblBillNumber As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtBalanceDue As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtTaxAmount As System.Windows.Forms.TextBox
    Friend WithEvents txtLotteryCreditCalculated As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtLotteryCreditClaimed As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtFirstInstallment As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtSecondInstallment As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtThirdInstallment As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtEFMV As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtPWMTax1 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtPWMTax2 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtSpecialTax1 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtSpecialTax2 As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtSpecialTax3 As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtSpecialTax4 As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtSpecialTax5 As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtSpecialTax6 As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtSpecialTax7 As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtSpecialTax8 As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtSpecialTax9 As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtSpecialTax10 As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtSpecialCode1 As System.Windows.Forms.TextBox
    Friend WithEvents txtSpecialCode2 As System.Windows.Forms.TextBox
    Friend WithEvents txtSpecialCode3 As System.Windows.Forms.TextBox
    Friend WithEvents txtSpecialCode4 As System.Windows.Forms.TextBox
    Friend WithEvents txtSpecialCode5 As System.Windows.Forms.TextBox
    Friend WithEvents txtSpecialCode6 As System.Windows.Forms.TextBox
    Friend WithEvents txtSpecialCode7 As System.Windows.Forms.TextBox
    Friend WithEvents txtSpecialCode8 As System.Windows.Forms.TextBox
    Friend WithEvents txtSpecialCode9 As System.Windows.Forms.TextBox
    Friend WithEvents txtSpecialCode10 As System.Windows.Forms.TextBox
    Friend WithEvents txtSpecialDesc1 As System.Windows.Forms.TextBox
    Friend WithEvents txtSpecialDesc2 As System.Windows.Forms.TextBox
    Friend WithEvents txtSpecialDesc3 As System.Windows.Forms.TextBox
    Friend WithEvents txtSpecialDesc4 As System.Windows.Forms.TextBox
    Friend WithEvents txtSpecialDesc5 As System.Windows.Forms.TextBox
    Friend WithEvents txtSpecialDesc6 As System.Windows.Forms.TextBox
    Friend WithEvents txtSpecialDesc7 As System.Windows.Forms.TextBox
    Friend WithEvents txtSpecialDesc8 As System.Windows.Forms.TextBox
    Friend WithEvents txtSpecialDesc9 As System.Windows.Forms.TextBox
    Friend WithEvents txtSpecialDesc10 As System.Windows.Forms.TextBox
    Friend WithEvents txtPWMCode2 As System.Windows.Forms.TextBox
    Friend WithEvents txtPWMCode1 As System.Windows.Forms.TextBox
    Friend WithEvents txtPWMDesc2 As System.Windows.Forms.TextBox
    Friend WithEvents txtPWMDesc1 As System.Windows.Forms.TextBox
End Class
