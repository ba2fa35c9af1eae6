<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmImportResult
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
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblNumberOfParcels As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblNumberOfParcelsImported As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblNumberOfParcelsDropped As System.Windows.Forms.Label
    Friend WithEvents txtDroppedParcels As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportResult))
        Me.btnOK = New System.Windows.Forms.Button()
        Me.lblNumberOfParcels = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblNumberOfParcelsImported = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblNumberOfParcelsDropped = New System.Windows.Forms.Label()
        Me.txtDroppedParcels = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnOK.Image = CType(resources.GetObject("btnOK.Image"), System.Drawing.Image)
        Me.btnOK.Location = New System.Drawing.Point(72, 248)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(72, 40)
        Me.btnOK.TabIndex = 6
        Me.btnOK.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblNumberOfParcels
        '
        Me.lblNumberOfParcels.AutoSize = True
        Me.lblNumberOfParcels.Location = New System.Drawing.Point(216, 16)
        Me.lblNumberOfParcels.Name = "lblNumberOfParcels"
        Me.lblNumberOfParcels.Size = New System.Drawing.Size(23, 13)
        Me.lblNumberOfParcels.TabIndex = 8
        Me.lblNumberOfParcels.Text = "****"
        Me.lblNumberOfParcels.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(99, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Number Of Parcels:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(143, 13)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Number Of Parcels Imported:"
        '
        'lblNumberOfParcelsImported
        '
        Me.lblNumberOfParcelsImported.AutoSize = True
        Me.lblNumberOfParcelsImported.Location = New System.Drawing.Point(216, 40)
        Me.lblNumberOfParcelsImported.Name = "lblNumberOfParcelsImported"
        Me.lblNumberOfParcelsImported.Size = New System.Drawing.Size(23, 13)
        Me.lblNumberOfParcelsImported.TabIndex = 10
        Me.lblNumberOfParcelsImported.Text = "****"
        Me.lblNumberOfParcelsImported.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(143, 13)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Number Of Parcels Dropped:"
        '
        'lblNumberOfParcelsDropped
        '
        Me.lblNumberOfParcelsDropped.AutoSize = True
        Me.lblNumberOfParcelsDropped.Location = New System.Drawing.Point(216, 64)
        Me.lblNumberOfParcelsDropped.Name = "lblNumberOfParcelsDropped"
        Me.lblNumberOfParcelsDropped.Size = New System.Drawing.Size(23, 13)
        Me.lblNumberOfParcelsDropped.TabIndex = 12
        Me.lblNumberOfParcelsDropped.Text = "****"
        Me.lblNumberOfParcelsDropped.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDroppedParcels
        '
        Me.txtDroppedParcels.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDroppedParcels.Location = New System.Drawing.Point(248, 24)
        Me.txtDroppedParcels.Multiline = True
        Me.txtDroppedParcels.Name = "txtDroppedParcels"
        Me.txtDroppedParcels.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDroppedParcels.Size = New System.Drawing.Size(200, 272)
        Me.txtDroppedParcels.TabIndex = 16
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Location = New System.Drawing.Point(16, 96)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(216, 96)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = resources.GetString("Label4.Text")
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(248, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(86, 13)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "Dropped Parcels"
        '
        'frmImportResult
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.btnOK
        Me.ClientSize = New System.Drawing.Size(456, 301)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtDroppedParcels)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblNumberOfParcelsDropped)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblNumberOfParcelsImported)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblNumberOfParcels)
        Me.Controls.Add(Me.btnOK)
        Me.MaximizeBox = False
        Me.Name = "frmImportResult"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Import Result"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
