<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMultipleParcelConfirmation
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMultipleParcelConfirmation))
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblSixthInstallment = New System.Windows.Forms.Label
        Me.optSixthInstallment = New System.Windows.Forms.RadioButton
        Me.lblFifthInstallment = New System.Windows.Forms.Label
        Me.lblFourthInstallment = New System.Windows.Forms.Label
        Me.optFifthInstallment = New System.Windows.Forms.RadioButton
        Me.optFourthInstallment = New System.Windows.Forms.RadioButton
        Me.txtAmountPaid = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblThirdInstallment = New System.Windows.Forms.Label
        Me.optThirdInstallment = New System.Windows.Forms.RadioButton
        Me.lblSecondInstallment = New System.Windows.Forms.Label
        Me.lblFirstInstallment = New System.Windows.Forms.Label
        Me.lblBalance = New System.Windows.Forms.Label
        Me.dtReceiptDate = New System.Windows.Forms.DateTimePicker
        Me.txtCheckNumber = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.optSecondInstallment = New System.Windows.Forms.RadioButton
        Me.optFirstInstallment = New System.Windows.Forms.RadioButton
        Me.optBalance = New System.Windows.Forms.RadioButton
        Me.lblNumberOfSelectedParcels = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Image = CType(resources.GetObject("btnOK.Image"), System.Drawing.Image)
        Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnOK.Location = New System.Drawing.Point(152, 224)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(72, 48)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        Me.btnOK.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(224, 224)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 48)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblSixthInstallment)
        Me.GroupBox1.Controls.Add(Me.optSixthInstallment)
        Me.GroupBox1.Controls.Add(Me.lblFifthInstallment)
        Me.GroupBox1.Controls.Add(Me.lblFourthInstallment)
        Me.GroupBox1.Controls.Add(Me.optFifthInstallment)
        Me.GroupBox1.Controls.Add(Me.optFourthInstallment)
        Me.GroupBox1.Controls.Add(Me.txtAmountPaid)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.lblThirdInstallment)
        Me.GroupBox1.Controls.Add(Me.optThirdInstallment)
        Me.GroupBox1.Controls.Add(Me.lblSecondInstallment)
        Me.GroupBox1.Controls.Add(Me.lblFirstInstallment)
        Me.GroupBox1.Controls.Add(Me.lblBalance)
        Me.GroupBox1.Controls.Add(Me.dtReceiptDate)
        Me.GroupBox1.Controls.Add(Me.txtCheckNumber)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.optSecondInstallment)
        Me.GroupBox1.Controls.Add(Me.optFirstInstallment)
        Me.GroupBox1.Controls.Add(Me.optBalance)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 40)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(456, 176)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Totals for selected parcels"
        '
        'lblSixthInstallment
        '
        Me.lblSixthInstallment.BackColor = System.Drawing.SystemColors.Window
        Me.lblSixthInstallment.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSixthInstallment.Location = New System.Drawing.Point(144, 144)
        Me.lblSixthInstallment.Name = "lblSixthInstallment"
        Me.lblSixthInstallment.Size = New System.Drawing.Size(104, 16)
        Me.lblSixthInstallment.TabIndex = 32
        Me.lblSixthInstallment.Text = "$0.00"
        Me.lblSixthInstallment.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'optSixthInstallment
        '
        Me.optSixthInstallment.Location = New System.Drawing.Point(16, 140)
        Me.optSixthInstallment.Name = "optSixthInstallment"
        Me.optSixthInstallment.Size = New System.Drawing.Size(128, 24)
        Me.optSixthInstallment.TabIndex = 31
        Me.optSixthInstallment.Text = "Sixth Installment"
        '
        'lblFifthInstallment
        '
        Me.lblFifthInstallment.BackColor = System.Drawing.SystemColors.Window
        Me.lblFifthInstallment.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFifthInstallment.Location = New System.Drawing.Point(144, 124)
        Me.lblFifthInstallment.Name = "lblFifthInstallment"
        Me.lblFifthInstallment.Size = New System.Drawing.Size(104, 16)
        Me.lblFifthInstallment.TabIndex = 30
        Me.lblFifthInstallment.Text = "$0.00"
        Me.lblFifthInstallment.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblFourthInstallment
        '
        Me.lblFourthInstallment.BackColor = System.Drawing.SystemColors.Window
        Me.lblFourthInstallment.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFourthInstallment.Location = New System.Drawing.Point(144, 104)
        Me.lblFourthInstallment.Name = "lblFourthInstallment"
        Me.lblFourthInstallment.Size = New System.Drawing.Size(104, 16)
        Me.lblFourthInstallment.TabIndex = 29
        Me.lblFourthInstallment.Text = "$0.00"
        Me.lblFourthInstallment.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'optFifthInstallment
        '
        Me.optFifthInstallment.Location = New System.Drawing.Point(16, 120)
        Me.optFifthInstallment.Name = "optFifthInstallment"
        Me.optFifthInstallment.Size = New System.Drawing.Size(128, 24)
        Me.optFifthInstallment.TabIndex = 28
        Me.optFifthInstallment.Text = "Fifth Installment"
        '
        'optFourthInstallment
        '
        Me.optFourthInstallment.Location = New System.Drawing.Point(16, 100)
        Me.optFourthInstallment.Name = "optFourthInstallment"
        Me.optFourthInstallment.Size = New System.Drawing.Size(128, 24)
        Me.optFourthInstallment.TabIndex = 27
        Me.optFourthInstallment.Text = "Fourth Installment"
        '
        'txtAmountPaid
        '
        Me.txtAmountPaid.Location = New System.Drawing.Point(352, 64)
        Me.txtAmountPaid.MaxLength = 10
        Me.txtAmountPaid.Name = "txtAmountPaid"
        Me.txtAmountPaid.Size = New System.Drawing.Size(96, 20)
        Me.txtAmountPaid.TabIndex = 1
        Me.txtAmountPaid.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(264, 68)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 13)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "Amount Paid:"
        '
        'lblThirdInstallment
        '
        Me.lblThirdInstallment.BackColor = System.Drawing.SystemColors.Window
        Me.lblThirdInstallment.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblThirdInstallment.Location = New System.Drawing.Point(144, 84)
        Me.lblThirdInstallment.Name = "lblThirdInstallment"
        Me.lblThirdInstallment.Size = New System.Drawing.Size(104, 16)
        Me.lblThirdInstallment.TabIndex = 25
        Me.lblThirdInstallment.Text = "$0.00"
        Me.lblThirdInstallment.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'optThirdInstallment
        '
        Me.optThirdInstallment.Location = New System.Drawing.Point(16, 80)
        Me.optThirdInstallment.Name = "optThirdInstallment"
        Me.optThirdInstallment.Size = New System.Drawing.Size(128, 24)
        Me.optThirdInstallment.TabIndex = 24
        Me.optThirdInstallment.Text = "Third Installment"
        '
        'lblSecondInstallment
        '
        Me.lblSecondInstallment.BackColor = System.Drawing.SystemColors.Window
        Me.lblSecondInstallment.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSecondInstallment.Location = New System.Drawing.Point(144, 64)
        Me.lblSecondInstallment.Name = "lblSecondInstallment"
        Me.lblSecondInstallment.Size = New System.Drawing.Size(104, 16)
        Me.lblSecondInstallment.TabIndex = 23
        Me.lblSecondInstallment.Text = "$0.00"
        Me.lblSecondInstallment.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblFirstInstallment
        '
        Me.lblFirstInstallment.BackColor = System.Drawing.SystemColors.Window
        Me.lblFirstInstallment.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFirstInstallment.Location = New System.Drawing.Point(144, 44)
        Me.lblFirstInstallment.Name = "lblFirstInstallment"
        Me.lblFirstInstallment.Size = New System.Drawing.Size(104, 16)
        Me.lblFirstInstallment.TabIndex = 22
        Me.lblFirstInstallment.Text = "$0.00"
        Me.lblFirstInstallment.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblBalance
        '
        Me.lblBalance.BackColor = System.Drawing.SystemColors.Window
        Me.lblBalance.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBalance.Location = New System.Drawing.Point(144, 24)
        Me.lblBalance.Name = "lblBalance"
        Me.lblBalance.Size = New System.Drawing.Size(104, 16)
        Me.lblBalance.TabIndex = 20
        Me.lblBalance.Text = "$0.00"
        Me.lblBalance.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'dtReceiptDate
        '
        Me.dtReceiptDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtReceiptDate.Location = New System.Drawing.Point(352, 24)
        Me.dtReceiptDate.Name = "dtReceiptDate"
        Me.dtReceiptDate.Size = New System.Drawing.Size(96, 20)
        Me.dtReceiptDate.TabIndex = 2
        '
        'txtCheckNumber
        '
        Me.txtCheckNumber.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCheckNumber.Location = New System.Drawing.Point(352, 44)
        Me.txtCheckNumber.MaxLength = 20
        Me.txtCheckNumber.Name = "txtCheckNumber"
        Me.txtCheckNumber.Size = New System.Drawing.Size(96, 20)
        Me.txtCheckNumber.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(264, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(79, 13)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Check number:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(264, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Receipt date:"
        '
        'optSecondInstallment
        '
        Me.optSecondInstallment.Location = New System.Drawing.Point(16, 60)
        Me.optSecondInstallment.Name = "optSecondInstallment"
        Me.optSecondInstallment.Size = New System.Drawing.Size(128, 24)
        Me.optSecondInstallment.TabIndex = 9
        Me.optSecondInstallment.Text = "Second Installment"
        '
        'optFirstInstallment
        '
        Me.optFirstInstallment.Location = New System.Drawing.Point(16, 40)
        Me.optFirstInstallment.Name = "optFirstInstallment"
        Me.optFirstInstallment.Size = New System.Drawing.Size(128, 24)
        Me.optFirstInstallment.TabIndex = 8
        Me.optFirstInstallment.Text = "First Installment"
        '
        'optBalance
        '
        Me.optBalance.Location = New System.Drawing.Point(16, 20)
        Me.optBalance.Name = "optBalance"
        Me.optBalance.Size = New System.Drawing.Size(128, 24)
        Me.optBalance.TabIndex = 6
        Me.optBalance.Text = "Balance"
        '
        'lblNumberOfSelectedParcels
        '
        Me.lblNumberOfSelectedParcels.AutoSize = True
        Me.lblNumberOfSelectedParcels.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumberOfSelectedParcels.Location = New System.Drawing.Point(184, 16)
        Me.lblNumberOfSelectedParcels.Name = "lblNumberOfSelectedParcels"
        Me.lblNumberOfSelectedParcels.Size = New System.Drawing.Size(28, 16)
        Me.lblNumberOfSelectedParcels.TabIndex = 24
        Me.lblNumberOfSelectedParcels.Text = "****"
        '
        'frmMultipleParcelConfirmation
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(472, 280)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblNumberOfSelectedParcels)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmMultipleParcelConfirmation"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Multiple Parcel Confirmation"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region

    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optSecondInstallment As System.Windows.Forms.RadioButton
    Friend WithEvents optFirstInstallment As System.Windows.Forms.RadioButton
    Friend WithEvents optBalance As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtCheckNumber As System.Windows.Forms.TextBox
    Friend WithEvents dtReceiptDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblBalance As System.Windows.Forms.Label
    Friend WithEvents lblFirstInstallment As System.Windows.Forms.Label
    Friend WithEvents lblSecondInstallment As System.Windows.Forms.Label
    Friend WithEvents lblNumberOfSelectedParcels As System.Windows.Forms.Label
    Friend WithEvents optThirdInstallment As System.Windows.Forms.RadioButton
    Friend WithEvents lblThirdInstallment As System.Windows.Forms.Label
    Friend WithEvents txtAmountPaid As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblSixthInstallment As System.Windows.Forms.Label
    Friend WithEvents optSixthInstallment As System.Windows.Forms.RadioButton
    Friend WithEvents lblFifthInstallment As System.Windows.Forms.Label
    Friend WithEvents lblFourthInstallment As System.Windows.Forms.Label
    Friend WithEvents optFifthInstallment As System.Windows.Forms.RadioButton
    Friend WithEvents optFourthInstallment As System.Windows.Forms.RadioButton
End Class
