Partial Public Class frmSelectBatchRange
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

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
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtFromBatch As System.Windows.Forms.TextBox
    Friend WithEvents txtToBatch As System.Windows.Forms.TextBox
    Friend WithEvents optExportRange As System.Windows.Forms.RadioButton
    Friend WithEvents optExportAll As System.Windows.Forms.RadioButton
    Friend WithEvents optExportLastBatch As System.Windows.Forms.RadioButton

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelectBatchRange))
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optExportLastBatch = New System.Windows.Forms.RadioButton()
        Me.txtToBatch = New System.Windows.Forms.TextBox()
        Me.txtFromBatch = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.optExportRange = New System.Windows.Forms.RadioButton()
        Me.optExportAll = New System.Windows.Forms.RadioButton()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Image = CType(resources.GetObject("btnOK.Image"), System.Drawing.Image)
        Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnOK.Location = New System.Drawing.Point(40, 144)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(72, 48)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        Me.btnOK.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(112, 144)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 48)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optExportLastBatch)
        Me.GroupBox1.Controls.Add(Me.txtToBatch)
        Me.GroupBox1.Controls.Add(Me.txtFromBatch)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.optExportRange)
        Me.GroupBox1.Controls.Add(Me.optExportAll)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(208, 128)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'optExportLastBatch
        '
        Me.optExportLastBatch.Checked = True
        Me.optExportLastBatch.Location = New System.Drawing.Point(16, 16)
        Me.optExportLastBatch.Name = "optExportLastBatch"
        Me.optExportLastBatch.Size = New System.Drawing.Size(128, 24)
        Me.optExportLastBatch.TabIndex = 15
        Me.optExportLastBatch.TabStop = True
        Me.optExportLastBatch.Text = "Export last batch"
        '
        'txtToBatch
        '
        Me.txtToBatch.Enabled = False
        Me.txtToBatch.Location = New System.Drawing.Point(112, 96)
        Me.txtToBatch.Name = "txtToBatch"
        Me.txtToBatch.Size = New System.Drawing.Size(72, 20)
        Me.txtToBatch.TabIndex = 3
        Me.txtToBatch.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFromBatch
        '
        Me.txtFromBatch.Enabled = False
        Me.txtFromBatch.Location = New System.Drawing.Point(16, 96)
        Me.txtFromBatch.Name = "txtFromBatch"
        Me.txtFromBatch.Size = New System.Drawing.Size(72, 20)
        Me.txtFromBatch.TabIndex = 2
        Me.txtFromBatch.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(96, 104)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(16, 13)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "to"
        '
        'optExportRange
        '
        Me.optExportRange.Location = New System.Drawing.Point(16, 64)
        Me.optExportRange.Name = "optExportRange"
        Me.optExportRange.Size = New System.Drawing.Size(168, 24)
        Me.optExportRange.TabIndex = 1
        Me.optExportRange.Text = "Export a range of batches"
        '
        'optExportAll
        '
        Me.optExportAll.Location = New System.Drawing.Point(16, 40)
        Me.optExportAll.Name = "optExportAll"
        Me.optExportAll.Size = New System.Drawing.Size(128, 24)
        Me.optExportAll.TabIndex = 0
        Me.optExportAll.Text = "Export all batches"
        '
        'frmSelectBatchRange
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(232, 200)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmSelectBatchRange"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select Batch Range"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
