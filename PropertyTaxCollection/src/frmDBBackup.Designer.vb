<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDBBackup
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents fraDestination As System.Windows.Forms.GroupBox
    Friend WithEvents optDesktop As System.Windows.Forms.RadioButton
    Friend WithEvents optFolder As System.Windows.Forms.RadioButton
    Friend WithEvents txtFolder As System.Windows.Forms.TextBox
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents btnBackup As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents dlgFolder As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents chkYears As System.Windows.Forms.CheckBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.fraDestination = New System.Windows.Forms.GroupBox
        Me.optDesktop = New System.Windows.Forms.RadioButton
        Me.optFolder = New System.Windows.Forms.RadioButton
        Me.txtFolder = New System.Windows.Forms.TextBox
        Me.btnBrowse = New System.Windows.Forms.Button
        Me.btnBackup = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.dlgFolder = New System.Windows.Forms.FolderBrowserDialog
        Me.chkYears = New System.Windows.Forms.CheckBox
        Me.fraDestination.SuspendLayout()
        Me.SuspendLayout()
        '
        'fraDestination
        '
        Me.fraDestination.Controls.Add(Me.optDesktop)
        Me.fraDestination.Controls.Add(Me.optFolder)
        Me.fraDestination.Controls.Add(Me.txtFolder)
        Me.fraDestination.Controls.Add(Me.btnBrowse)
        Me.fraDestination.Location = New System.Drawing.Point(8, 8)
        Me.fraDestination.Name = "fraDestination"
        Me.fraDestination.Size = New System.Drawing.Size(400, 88)
        Me.fraDestination.TabIndex = 0
        Me.fraDestination.TabStop = False
        Me.fraDestination.Text = "Back up the database to"
        '
        'optDesktop
        '
        Me.optDesktop.Checked = True
        Me.optDesktop.Location = New System.Drawing.Point(16, 24)
        Me.optDesktop.Name = "optDesktop"
        Me.optDesktop.Size = New System.Drawing.Size(368, 20)
        Me.optDesktop.TabIndex = 0
        Me.optDesktop.TabStop = True
        Me.optDesktop.Text = "Desktop"
        '
        'optFolder
        '
        Me.optFolder.Location = New System.Drawing.Point(16, 52)
        Me.optFolder.Name = "optFolder"
        Me.optFolder.Size = New System.Drawing.Size(64, 20)
        Me.optFolder.TabIndex = 1
        Me.optFolder.Text = "Folder:"
        '
        'txtFolder
        '
        Me.txtFolder.Location = New System.Drawing.Point(80, 52)
        Me.txtFolder.Name = "txtFolder"
        Me.txtFolder.Size = New System.Drawing.Size(272, 20)
        Me.txtFolder.TabIndex = 2
        '
        'btnBrowse
        '
        Me.btnBrowse.Location = New System.Drawing.Point(356, 50)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(32, 24)
        Me.btnBrowse.TabIndex = 3
        Me.btnBrowse.Text = "..."
        '
        'btnBackup
        '
        Me.btnBackup.Location = New System.Drawing.Point(256, 104)
        Me.btnBackup.Name = "btnBackup"
        Me.btnBackup.Size = New System.Drawing.Size(72, 32)
        Me.btnBackup.TabIndex = 1
        Me.btnBackup.Text = "Backup"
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
        'chkYears
        '
        Me.chkYears.Location = New System.Drawing.Point(16, 104)
        Me.chkYears.Name = "chkYears"
        Me.chkYears.Size = New System.Drawing.Size(232, 32)
        Me.chkYears.TabIndex = 3
        Me.chkYears.Text = "Also write this and last year's data to BackupDisk1"
        '
        'dlgFolder
        '
        Me.dlgFolder.Description = "Choose the folder for the backup"
        '
        'frmDBBackup
        '
        Me.AcceptButton = Me.btnBackup
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(416, 144)
        Me.Controls.Add(Me.fraDestination)
        Me.Controls.Add(Me.btnBackup)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.chkYears)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDBBackup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Backup Database"
        Me.fraDestination.ResumeLayout(False)
        Me.fraDestination.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
