<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPayment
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPayment))
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtParcelNumber = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.chkPMD = New System.Windows.Forms.CheckBox
        Me.txtOtherDescription = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtOtherAmount = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.optCash = New System.Windows.Forms.RadioButton
        Me.optCheck = New System.Windows.Forms.RadioButton
        Me.txtRefundAmount = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtOperatorInitials = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.chkCash = New System.Windows.Forms.CheckBox
        Me.txtCheckNumber = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtTaxPaid = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtPaidBy = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.grpPet = New System.Windows.Forms.GroupBox
        Me.optNA = New System.Windows.Forms.RadioButton
        Me.optCat = New System.Windows.Forms.RadioButton
        Me.optDog = New System.Windows.Forms.RadioButton
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.lblReceiptNumber = New System.Windows.Forms.Label
        Me.dtReceiptDate = New System.Windows.Forms.DateTimePicker
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtBatchNumber = New System.Windows.Forms.TextBox
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.grpPet.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(136, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(94, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Parcel Number:"
        '
        'txtParcelNumber
        '
        Me.txtParcelNumber.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtParcelNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtParcelNumber.Location = New System.Drawing.Point(232, 16)
        Me.txtParcelNumber.MaxLength = 30
        Me.txtParcelNumber.Name = "txtParcelNumber"
        Me.txtParcelNumber.Size = New System.Drawing.Size(272, 20)
        Me.txtParcelNumber.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkPMD)
        Me.GroupBox2.Controls.Add(Me.txtOtherDescription)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.txtOtherAmount)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.GroupBox1)
        Me.GroupBox2.Controls.Add(Me.txtRefundAmount)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.txtOperatorInitials)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.chkCash)
        Me.GroupBox2.Controls.Add(Me.txtCheckNumber)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.txtTaxPaid)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.txtPaidBy)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 96)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(496, 200)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        '
        'chkPMD
        '
        Me.chkPMD.Location = New System.Drawing.Point(176, 160)
        Me.chkPMD.Name = "chkPMD"
        Me.chkPMD.Size = New System.Drawing.Size(232, 24)
        Me.chkPMD.TabIndex = 34
        Me.chkPMD.Text = "Post Marked December"
        '
        'txtOtherDescription
        '
        Me.txtOtherDescription.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtOtherDescription.Location = New System.Drawing.Point(96, 128)
        Me.txtOtherDescription.MaxLength = 50
        Me.txtOtherDescription.Name = "txtOtherDescription"
        Me.txtOtherDescription.Size = New System.Drawing.Size(216, 20)
        Me.txtOtherDescription.TabIndex = 32
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(8, 128)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(64, 13)
        Me.Label11.TabIndex = 33
        Me.Label11.Text = "Other Desc:"
        '
        'txtOtherAmount
        '
        Me.txtOtherAmount.Location = New System.Drawing.Point(96, 104)
        Me.txtOtherAmount.MaxLength = 10
        Me.txtOtherAmount.Name = "txtOtherAmount"
        Me.txtOtherAmount.Size = New System.Drawing.Size(96, 20)
        Me.txtOtherAmount.TabIndex = 30
        Me.txtOtherAmount.Text = "$0.00"
        Me.txtOtherAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(8, 104)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(75, 13)
        Me.Label10.TabIndex = 31
        Me.Label10.Text = "Other Amount:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optCash)
        Me.GroupBox1.Controls.Add(Me.optCheck)
        Me.GroupBox1.Location = New System.Drawing.Point(320, 88)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(152, 56)
        Me.GroupBox1.TabIndex = 29
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Refund Type"
        '
        'optCash
        '
        Me.optCash.Location = New System.Drawing.Point(88, 24)
        Me.optCash.Name = "optCash"
        Me.optCash.Size = New System.Drawing.Size(56, 24)
        Me.optCash.TabIndex = 30
        Me.optCash.Text = "Cash"
        '
        'optCheck
        '
        Me.optCheck.Checked = True
        Me.optCheck.Location = New System.Drawing.Point(16, 24)
        Me.optCheck.Name = "optCheck"
        Me.optCheck.Size = New System.Drawing.Size(68, 24)
        Me.optCheck.TabIndex = 29
        Me.optCheck.TabStop = True
        Me.optCheck.Text = "Check"
        '
        'txtRefundAmount
        '
        Me.txtRefundAmount.Location = New System.Drawing.Point(96, 80)
        Me.txtRefundAmount.MaxLength = 10
        Me.txtRefundAmount.Name = "txtRefundAmount"
        Me.txtRefundAmount.Size = New System.Drawing.Size(96, 20)
        Me.txtRefundAmount.TabIndex = 23
        Me.txtRefundAmount.Text = "$0.00"
        Me.txtRefundAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(8, 80)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(84, 13)
        Me.Label9.TabIndex = 24
        Me.Label9.Text = "Refund Amount:"
        '
        'txtOperatorInitials
        '
        Me.txtOperatorInitials.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtOperatorInitials.Location = New System.Drawing.Point(96, 160)
        Me.txtOperatorInitials.MaxLength = 10
        Me.txtOperatorInitials.Name = "txtOperatorInitials"
        Me.txtOperatorInitials.Size = New System.Drawing.Size(56, 20)
        Me.txtOperatorInitials.TabIndex = 3
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 160)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(83, 13)
        Me.Label8.TabIndex = 22
        Me.Label8.Text = "Operator Initials:"
        '
        'chkCash
        '
        Me.chkCash.Location = New System.Drawing.Point(424, 56)
        Me.chkCash.Name = "chkCash"
        Me.chkCash.Size = New System.Drawing.Size(64, 24)
        Me.chkCash.TabIndex = 3
        Me.chkCash.Text = "Cash"
        '
        'txtCheckNumber
        '
        Me.txtCheckNumber.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCheckNumber.Location = New System.Drawing.Point(320, 56)
        Me.txtCheckNumber.MaxLength = 10
        Me.txtCheckNumber.Name = "txtCheckNumber"
        Me.txtCheckNumber.Size = New System.Drawing.Size(96, 20)
        Me.txtCheckNumber.TabIndex = 2
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(232, 56)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(81, 13)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "Check Number:"
        '
        'txtTaxPaid
        '
        Me.txtTaxPaid.Location = New System.Drawing.Point(96, 56)
        Me.txtTaxPaid.MaxLength = 10
        Me.txtTaxPaid.Name = "txtTaxPaid"
        Me.txtTaxPaid.Size = New System.Drawing.Size(96, 20)
        Me.txtTaxPaid.TabIndex = 1
        Me.txtTaxPaid.Text = "$0.00"
        Me.txtTaxPaid.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 56)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(52, 13)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "Tax Paid:"
        '
        'txtPaidBy
        '
        Me.txtPaidBy.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPaidBy.Location = New System.Drawing.Point(96, 24)
        Me.txtPaidBy.MaxLength = 60
        Me.txtPaidBy.Name = "txtPaidBy"
        Me.txtPaidBy.Size = New System.Drawing.Size(320, 20)
        Me.txtPaidBy.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(46, 13)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "Paid By:"
        '
        'grpPet
        '
        Me.grpPet.Controls.Add(Me.optNA)
        Me.grpPet.Controls.Add(Me.optCat)
        Me.grpPet.Controls.Add(Me.optDog)
        Me.grpPet.Location = New System.Drawing.Point(512, 96)
        Me.grpPet.Name = "grpPet"
        Me.grpPet.Size = New System.Drawing.Size(112, 160)
        Me.grpPet.TabIndex = 17
        Me.grpPet.TabStop = False
        Me.grpPet.Text = "Pet Type"
        '
        'optNA
        '
        Me.optNA.Checked = True
        Me.optNA.Location = New System.Drawing.Point(24, 88)
        Me.optNA.Name = "optNA"
        Me.optNA.Size = New System.Drawing.Size(64, 24)
        Me.optNA.TabIndex = 3
        Me.optNA.TabStop = True
        Me.optNA.Text = "N/A"
        '
        'optCat
        '
        Me.optCat.Location = New System.Drawing.Point(24, 56)
        Me.optCat.Name = "optCat"
        Me.optCat.Size = New System.Drawing.Size(64, 24)
        Me.optCat.TabIndex = 1
        Me.optCat.Text = "Cat"
        '
        'optDog
        '
        Me.optDog.Location = New System.Drawing.Point(24, 24)
        Me.optDog.Name = "optDog"
        Me.optDog.Size = New System.Drawing.Size(64, 24)
        Me.optDog.TabIndex = 0
        Me.optDog.Text = "Dog"
        '
        'btnOK
        '
        Me.btnOK.Image = CType(resources.GetObject("btnOK.Image"), System.Drawing.Image)
        Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnOK.Location = New System.Drawing.Point(232, 312)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(72, 48)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        Me.btnOK.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(304, 312)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 48)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblReceiptNumber
        '
        Me.lblReceiptNumber.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblReceiptNumber.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReceiptNumber.Location = New System.Drawing.Point(232, 72)
        Me.lblReceiptNumber.Name = "lblReceiptNumber"
        Me.lblReceiptNumber.Size = New System.Drawing.Size(64, 13)
        Me.lblReceiptNumber.TabIndex = 2
        Me.lblReceiptNumber.Text = "*"
        Me.lblReceiptNumber.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtReceiptDate
        '
        Me.dtReceiptDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtReceiptDate.Location = New System.Drawing.Point(408, 48)
        Me.dtReceiptDate.Name = "dtReceiptDate"
        Me.dtReceiptDate.Size = New System.Drawing.Size(96, 20)
        Me.dtReceiptDate.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(328, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(73, 13)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "Receipt Date:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(136, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(87, 13)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "Receipt Number:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(136, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(78, 13)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "Batch Number:"
        '
        'txtBatchNumber
        '
        Me.txtBatchNumber.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtBatchNumber.Location = New System.Drawing.Point(232, 48)
        Me.txtBatchNumber.Name = "txtBatchNumber"
        Me.txtBatchNumber.Size = New System.Drawing.Size(64, 20)
        Me.txtBatchNumber.TabIndex = 22
        Me.txtBatchNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'frmPayment
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(648, 368)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtBatchNumber)
        Me.Controls.Add(Me.lblReceiptNumber)
        Me.Controls.Add(Me.dtReceiptDate)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.grpPet)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.txtParcelNumber)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmPayment"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Payment"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.grpPet.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtParcelNumber As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkCash As System.Windows.Forms.CheckBox
    Friend WithEvents txtCheckNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtPaidBy As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtOperatorInitials As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents optDog As System.Windows.Forms.RadioButton
    Friend WithEvents optCat As System.Windows.Forms.RadioButton
    Friend WithEvents optNA As System.Windows.Forms.RadioButton
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblReceiptNumber As System.Windows.Forms.Label
    Friend WithEvents dtReceiptDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtRefundAmount As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optCash As System.Windows.Forms.RadioButton
    Friend WithEvents optCheck As System.Windows.Forms.RadioButton
    Friend WithEvents txtOtherAmount As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtOtherDescription As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents grpPet As System.Windows.Forms.GroupBox
    Friend WithEvents chkPMD As System.Windows.Forms.CheckBox
    Friend WithEvents txtTaxPaid As System.Windows.Forms.TextBox
    Friend WithEvents txtBatchNumber As System.Windows.Forms.TextBox
End Class
