<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOverpayment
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOverpayment))
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtOtherDescription = New System.Windows.Forms.TextBox
        Me.txtOtherAmount = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.optNA = New System.Windows.Forms.RadioButton
        Me.optCat = New System.Windows.Forms.RadioButton
        Me.optDog = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.optCash = New System.Windows.Forms.RadioButton
        Me.optCheck = New System.Windows.Forms.RadioButton
        Me.txtRefundAmount = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtPetAmount = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Process1 = New System.Diagnostics.Process
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Image = CType(resources.GetObject("btnOK.Image"), System.Drawing.Image)
        Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnOK.Location = New System.Drawing.Point(184, 280)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(72, 48)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "OK"
        Me.btnOK.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(256, 280)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 48)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.txtOtherDescription)
        Me.GroupBox3.Controls.Add(Me.txtOtherAmount)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.GroupBox4)
        Me.GroupBox3.Controls.Add(Me.GroupBox1)
        Me.GroupBox3.Controls.Add(Me.txtRefundAmount)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.txtPetAmount)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(520, 248)
        Me.GroupBox3.TabIndex = 21
        Me.GroupBox3.TabStop = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(216, 176)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(63, 13)
        Me.Label9.TabIndex = 30
        Me.Label9.Text = "Description:"
        '
        'txtOtherDescription
        '
        Me.txtOtherDescription.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtOtherDescription.Location = New System.Drawing.Point(216, 192)
        Me.txtOtherDescription.MaxLength = 50
        Me.txtOtherDescription.Name = "txtOtherDescription"
        Me.txtOtherDescription.Size = New System.Drawing.Size(264, 20)
        Me.txtOtherDescription.TabIndex = 29
        '
        'txtOtherAmount
        '
        Me.txtOtherAmount.Location = New System.Drawing.Point(104, 192)
        Me.txtOtherAmount.Name = "txtOtherAmount"
        Me.txtOtherAmount.Size = New System.Drawing.Size(100, 20)
        Me.txtOtherAmount.TabIndex = 28
        Me.txtOtherAmount.Text = "$0.00"
        Me.txtOtherAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(16, 192)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(75, 13)
        Me.Label8.TabIndex = 27
        Me.Label8.Text = "Other Amount:"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.optNA)
        Me.GroupBox4.Controls.Add(Me.optCat)
        Me.GroupBox4.Controls.Add(Me.optDog)
        Me.GroupBox4.Location = New System.Drawing.Point(216, 48)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(272, 56)
        Me.GroupBox4.TabIndex = 26
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Pet Type"
        '
        'optNA
        '
        Me.optNA.Checked = True
        Me.optNA.Location = New System.Drawing.Point(128, 24)
        Me.optNA.Name = "optNA"
        Me.optNA.Size = New System.Drawing.Size(64, 16)
        Me.optNA.TabIndex = 3
        Me.optNA.TabStop = True
        Me.optNA.Text = "No Pet"
        '
        'optCat
        '
        Me.optCat.Location = New System.Drawing.Point(72, 24)
        Me.optCat.Name = "optCat"
        Me.optCat.Size = New System.Drawing.Size(48, 16)
        Me.optCat.TabIndex = 1
        Me.optCat.Text = "Cat"
        '
        'optDog
        '
        Me.optDog.Location = New System.Drawing.Point(8, 24)
        Me.optDog.Name = "optDog"
        Me.optDog.Size = New System.Drawing.Size(48, 16)
        Me.optDog.TabIndex = 0
        Me.optDog.Text = "Dog"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optCash)
        Me.GroupBox1.Controls.Add(Me.optCheck)
        Me.GroupBox1.Location = New System.Drawing.Point(216, 112)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(272, 56)
        Me.GroupBox1.TabIndex = 25
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Refund Type"
        '
        'optCash
        '
        Me.optCash.Location = New System.Drawing.Point(72, 24)
        Me.optCash.Name = "optCash"
        Me.optCash.Size = New System.Drawing.Size(56, 24)
        Me.optCash.TabIndex = 20
        Me.optCash.Text = "Cash"
        '
        'optCheck
        '
        Me.optCheck.Checked = True
        Me.optCheck.Location = New System.Drawing.Point(8, 24)
        Me.optCheck.Name = "optCheck"
        Me.optCheck.Size = New System.Drawing.Size(56, 24)
        Me.optCheck.TabIndex = 19
        Me.optCheck.TabStop = True
        Me.optCheck.Text = "Check"
        '
        'txtRefundAmount
        '
        Me.txtRefundAmount.Location = New System.Drawing.Point(104, 120)
        Me.txtRefundAmount.Name = "txtRefundAmount"
        Me.txtRefundAmount.Size = New System.Drawing.Size(100, 20)
        Me.txtRefundAmount.TabIndex = 24
        Me.txtRefundAmount.Text = "$0.00"
        Me.txtRefundAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 120)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(84, 13)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "Refund Amount:"
        '
        'txtPetAmount
        '
        Me.txtPetAmount.Location = New System.Drawing.Point(104, 56)
        Me.txtPetAmount.Name = "txtPetAmount"
        Me.txtPetAmount.Size = New System.Drawing.Size(100, 20)
        Me.txtPetAmount.TabIndex = 22
        Me.txtPetAmount.Text = "$0.00"
        Me.txtPetAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 13)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = "Pet Amount:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(461, 13)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "You can apply the difference towards a pet, a refund, an other amount, or a combination of both."
        '
        'Process1
        '
        Me.Process1.StartInfo.Domain = ""
        Me.Process1.StartInfo.LoadUserProfile = False
        Me.Process1.StartInfo.Password = Nothing
        Me.Process1.StartInfo.StandardErrorEncoding = Nothing
        Me.Process1.StartInfo.StandardOutputEncoding = Nothing
        Me.Process1.StartInfo.UserName = ""
        Me.Process1.SynchronizingObject = Me
        '
        'frmOverpayment
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(546, 336)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmOverpayment"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Overpayment"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optCash As System.Windows.Forms.RadioButton
    Friend WithEvents optCheck As System.Windows.Forms.RadioButton
    Friend WithEvents txtRefundAmount As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtPetAmount As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents optDog As System.Windows.Forms.RadioButton
    Friend WithEvents optCat As System.Windows.Forms.RadioButton
    Friend WithEvents optNA As System.Windows.Forms.RadioButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtOtherDescription As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtOtherAmount As System.Windows.Forms.TextBox
    Friend WithEvents Process1 As System.Diagnostics.Process
End Class
