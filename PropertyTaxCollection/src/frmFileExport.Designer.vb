Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmFileExport
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents txtPath As System.Windows.Forms.TextBox
    Public WithEvents obOther As System.Windows.Forms.RadioButton
	Public WithEvents obDesktop As System.Windows.Forms.RadioButton
	Public WithEvents fraSelect As System.Windows.Forms.GroupBox
	Public WithEvents cmdExportFile As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdBrowse As System.Windows.Forms.Button
	Friend WithEvents cdSaveFile As System.Windows.Forms.SaveFileDialog
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFileExport))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.fraSelect = New System.Windows.Forms.GroupBox()
        Me.cmdBrowse = New System.Windows.Forms.Button()
        Me.txtPath = New System.Windows.Forms.TextBox()
        Me.obOther = New System.Windows.Forms.RadioButton()
        Me.obDesktop = New System.Windows.Forms.RadioButton()
        Me.cdSaveFile = New System.Windows.Forms.SaveFileDialog()
        Me.cmdExportFile = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.fraSelect.SuspendLayout()
        Me.SuspendLayout()
        '
        'fraSelect
        '
        Me.fraSelect.BackColor = System.Drawing.SystemColors.Control
        Me.fraSelect.Controls.Add(Me.cmdBrowse)
        Me.fraSelect.Controls.Add(Me.txtPath)
        Me.fraSelect.Controls.Add(Me.obOther)
        Me.fraSelect.Controls.Add(Me.obDesktop)
        Me.fraSelect.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraSelect.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSelect.Location = New System.Drawing.Point(8, 8)
        Me.fraSelect.Name = "fraSelect"
        Me.fraSelect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraSelect.Size = New System.Drawing.Size(545, 113)
        Me.fraSelect.TabIndex = 0
        Me.fraSelect.TabStop = False
        Me.fraSelect.Text = "Select export destination"
        '
        'cmdBrowse
        '
        Me.cmdBrowse.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBrowse.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowse.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBrowse.Image = CType(resources.GetObject("cmdBrowse.Image"), System.Drawing.Image)
        Me.cmdBrowse.Location = New System.Drawing.Point(504, 67)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowse.Size = New System.Drawing.Size(35, 25)
        Me.cmdBrowse.TabIndex = 5
        Me.cmdBrowse.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdBrowse.UseVisualStyleBackColor = False
        '
        'txtPath
        '
        Me.txtPath.AcceptsReturn = True
        Me.txtPath.BackColor = System.Drawing.SystemColors.Window
        Me.txtPath.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPath.Enabled = False
        Me.txtPath.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPath.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPath.Location = New System.Drawing.Point(32, 72)
        Me.txtPath.MaxLength = 0
        Me.txtPath.Name = "txtPath"
        Me.txtPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPath.Size = New System.Drawing.Size(473, 20)
        Me.txtPath.TabIndex = 3
        '
        'obOther
        '
        Me.obOther.BackColor = System.Drawing.SystemColors.Control
        Me.obOther.Cursor = System.Windows.Forms.Cursors.Default
        Me.obOther.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.obOther.ForeColor = System.Drawing.SystemColors.ControlText
        Me.obOther.Location = New System.Drawing.Point(16, 48)
        Me.obOther.Name = "obOther"
        Me.obOther.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.obOther.Size = New System.Drawing.Size(81, 17)
        Me.obOther.TabIndex = 2
        Me.obOther.TabStop = True
        Me.obOther.Text = "Other..."
        Me.obOther.UseVisualStyleBackColor = False
        '
        'obDesktop
        '
        Me.obDesktop.BackColor = System.Drawing.SystemColors.Control
        Me.obDesktop.Checked = True
        Me.obDesktop.Cursor = System.Windows.Forms.Cursors.Default
        Me.obDesktop.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.obDesktop.ForeColor = System.Drawing.SystemColors.ControlText
        Me.obDesktop.Location = New System.Drawing.Point(16, 24)
        Me.obDesktop.Name = "obDesktop"
        Me.obDesktop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.obDesktop.Size = New System.Drawing.Size(97, 17)
        Me.obDesktop.TabIndex = 1
        Me.obDesktop.TabStop = True
        Me.obDesktop.Text = "Desktop"
        Me.obDesktop.UseVisualStyleBackColor = False
        '
        'cdSaveFile
        '
        '
        'cmdExportFile
        '
        Me.cmdExportFile.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExportFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExportFile.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExportFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExportFile.Image = CType(resources.GetObject("cmdExportFile.Image"), System.Drawing.Image)
        Me.cmdExportFile.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdExportFile.Location = New System.Drawing.Point(385, 128)
        Me.cmdExportFile.Name = "cmdExportFile"
        Me.cmdExportFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExportFile.Size = New System.Drawing.Size(81, 57)
        Me.cmdExportFile.TabIndex = 7
        Me.cmdExportFile.Text = "&Export"
        Me.cmdExportFile.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdExportFile.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Image = CType(resources.GetObject("cmdCancel.Image"), System.Drawing.Image)
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdCancel.Location = New System.Drawing.Point(472, 128)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(81, 57)
        Me.cmdCancel.TabIndex = 8
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'frmFileExport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(562, 192)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdExportFile)
        Me.Controls.Add(Me.fraSelect)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFileExport"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Export File"
        Me.fraSelect.ResumeLayout(False)
        Me.fraSelect.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
