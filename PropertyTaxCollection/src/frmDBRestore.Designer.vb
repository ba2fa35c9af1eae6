<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDBRestore
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents fraSource As System.Windows.Forms.GroupBox
    Friend WithEvents optDesktop As System.Windows.Forms.RadioButton
    Friend WithEvents optFile As System.Windows.Forms.RadioButton
    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents btnRestore As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents dlgOpenFile As System.Windows.Forms.OpenFileDialog

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.fraSource = New System.Windows.Forms.GroupBox
        Me.optDesktop = New System.Windows.Forms.RadioButton
        Me.optFile = New System.Windows.Forms.RadioButton
        Me.txtFile = New System.Windows.Forms.TextBox
        Me.btnBrowse = New System.Windows.Forms.Button
        Me.btnRestore = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.dlgOpenFile = New System.Windows.Forms.OpenFileDialog
        Me.fraSource.SuspendLayout()
        Me.SuspendLayout()
        '
        'fraSource
        '
        Me.fraSource.Controls.Add(Me.optDesktop)
        Me.fraSource.Controls.Add(Me.optFile)
        Me.fraSource.Controls.Add(Me.txtFile)
        Me.fraSource.Controls.Add(Me.btnBrowse)
        Me.fraSource.Location = New System.Drawing.Point(8, 8)
        Me.fraSource.Name = "fraSource"
        Me.fraSource.Size = New System.Drawing.Size(400, 88)
        Me.fraSource.TabIndex = 0
        Me.fraSource.TabStop = False
        Me.fraSource.Text = "Restore the database from"
        '
        'optDesktop
        '
        Me.optDesktop.Checked = True
        Me.optDesktop.Location = New System.Drawing.Point(16, 24)
        Me.optDesktop.Name = "optDesktop"
        Me.optDesktop.Size = New System.Drawing.Size(368, 20)
        Me.optDesktop.TabIndex = 0
        Me.optDesktop.TabStop = True
        Me.optDesktop.Text = "Desktop (PropertyTaxCollection.mdb)"
        '
        'optFile
        '
        Me.optFile.Location = New System.Drawing.Point(16, 52)
        Me.optFile.Name = "optFile"
        Me.optFile.Size = New System.Drawing.Size(64, 20)
        Me.optFile.TabIndex = 1
        Me.optFile.Text = "File:"
        '
        'txtFile
        '
        Me.txtFile.Location = New System.Drawing.Point(80, 52)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.Size = New System.Drawing.Size(272, 20)
        Me.txtFile.TabIndex = 2
        '
        'btnBrowse
        '
        Me.btnBrowse.Location = New System.Drawing.Point(356, 50)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(32, 24)
        Me.btnBrowse.TabIndex = 3
        Me.btnBrowse.Text = "..."
        '
        'btnRestore
        '
        Me.btnRestore.Location = New System.Drawing.Point(256, 104)
        Me.btnRestore.Name = "btnRestore"
        Me.btnRestore.Size = New System.Drawing.Size(72, 32)
        Me.btnRestore.TabIndex = 1
        Me.btnRestore.Text = "Restore"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(336, 104)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 32)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        '
        'dlgOpenFile
        '
        Me.dlgOpenFile.Filter = "Property Tax Database (*.mdb)|*.mdb|All files (*.*)|*.*"
        Me.dlgOpenFile.Title = "Select the backup database"
        '
        'frmDBRestore
        '
        Me.AcceptButton = Me.btnRestore
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(416, 144)
        Me.Controls.Add(Me.fraSource)
        Me.Controls.Add(Me.btnRestore)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDBRestore"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Restore Database"
        Me.fraSource.ResumeLayout(False)
        Me.fraSource.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
