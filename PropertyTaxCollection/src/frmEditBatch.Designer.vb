<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditBatch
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

    Friend WithEvents btnDeletePayment As System.Windows.Forms.Button
    Friend WithEvents btnEditPayment As System.Windows.Forms.Button
    Friend WithEvents lstPayments As System.Windows.Forms.ListView
    Friend WithEvents ReceiptDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents ReceiptNumber As System.Windows.Forms.ColumnHeader
    Friend WithEvents PetType As System.Windows.Forms.ColumnHeader
    Friend WithEvents [Operator] As System.Windows.Forms.ColumnHeader
    Friend WithEvents PaidBy As System.Windows.Forms.ColumnHeader
    Friend WithEvents CheckNumber As System.Windows.Forms.ColumnHeader
    Friend WithEvents ParcelNumber As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblBatchNumber As System.Windows.Forms.Label
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents RefundAmount As System.Windows.Forms.ColumnHeader
    Friend WithEvents RefundType As System.Windows.Forms.ColumnHeader
    Friend WithEvents OtherAmount As System.Windows.Forms.ColumnHeader
    Friend WithEvents OtherDescription As System.Windows.Forms.ColumnHeader
    Friend WithEvents TaxPaid As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnAddPayment As System.Windows.Forms.Button
    Friend WithEvents PMD As System.Windows.Forms.ColumnHeader
    Friend WithEvents AmountPaid As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnVoidPayment As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEditBatch))
        Me.btnDeletePayment = New System.Windows.Forms.Button
        Me.btnEditPayment = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.lstPayments = New System.Windows.Forms.ListView
        Me.ParcelNumber = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.PaidBy = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.AmountPaid = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.TaxPaid = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.RefundAmount = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.RefundType = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.CheckNumber = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ReceiptNumber = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ReceiptDate = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.PetType = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.OtherAmount = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.OtherDescription = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.PMD = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblBatchNumber = New System.Windows.Forms.Label
        Me.btnAddPayment = New System.Windows.Forms.Button
        Me.btnVoidPayment = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btnDeletePayment
        '
        Me.btnDeletePayment.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDeletePayment.Image = CType(resources.GetObject("btnDeletePayment.Image"), System.Drawing.Image)
        Me.btnDeletePayment.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDeletePayment.Location = New System.Drawing.Point(264, 480)
        Me.btnDeletePayment.Name = "btnDeletePayment"
        Me.btnDeletePayment.Size = New System.Drawing.Size(128, 40)
        Me.btnDeletePayment.TabIndex = 2
        Me.btnDeletePayment.Text = "          Delete Payment"
        '
        'btnEditPayment
        '
        Me.btnEditPayment.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEditPayment.Image = CType(resources.GetObject("btnEditPayment.Image"), System.Drawing.Image)
        Me.btnEditPayment.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEditPayment.Location = New System.Drawing.Point(136, 480)
        Me.btnEditPayment.Name = "btnEditPayment"
        Me.btnEditPayment.Size = New System.Drawing.Size(128, 40)
        Me.btnEditPayment.TabIndex = 3
        Me.btnEditPayment.Text = "        Edit Payment"
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Image = CType(resources.GetObject("btnExit.Image"), System.Drawing.Image)
        Me.btnExit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExit.Location = New System.Drawing.Point(712, 480)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(128, 40)
        Me.btnExit.TabIndex = 5
        Me.btnExit.Text = "Exit"
        '
        'lstPayments
        '
        Me.lstPayments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstPayments.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ParcelNumber, Me.PaidBy, Me.AmountPaid, Me.TaxPaid, Me.RefundAmount, Me.RefundType, Me.CheckNumber, Me.ReceiptNumber, Me.ReceiptDate, Me.PetType, Me.OtherAmount, Me.OtherDescription, Me.PMD})
        Me.lstPayments.FullRowSelect = True
        Me.lstPayments.HideSelection = False
        Me.lstPayments.Location = New System.Drawing.Point(8, 32)
        Me.lstPayments.MultiSelect = False
        Me.lstPayments.Name = "lstPayments"
        Me.lstPayments.Size = New System.Drawing.Size(832, 440)
        Me.lstPayments.TabIndex = 6
        Me.lstPayments.UseCompatibleStateImageBehavior = False
        Me.lstPayments.View = System.Windows.Forms.View.Details
        '
        'ParcelNumber
        '
        Me.ParcelNumber.Text = "Parcel Number"
        Me.ParcelNumber.Width = 100
        '
        'PaidBy
        '
        Me.PaidBy.Text = "Paid By"
        Me.PaidBy.Width = 200
        '
        'AmountPaid
        '
        Me.AmountPaid.Text = "Amount Paid"
        Me.AmountPaid.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.AmountPaid.Width = 90
        '
        'TaxPaid
        '
        Me.TaxPaid.Text = "Tax/Pet Paid"
        Me.TaxPaid.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TaxPaid.Width = 90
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
        'CheckNumber
        '
        Me.CheckNumber.Text = "Check Number"
        Me.CheckNumber.Width = 90
        '
        'ReceiptNumber
        '
        Me.ReceiptNumber.Text = "Receipt Number"
        Me.ReceiptNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ReceiptNumber.Width = 90
        '
        'ReceiptDate
        '
        Me.ReceiptDate.Text = "Receipt Date"
        Me.ReceiptDate.Width = 100
        '
        'PetType
        '
        Me.PetType.Text = "Pet Type"
        Me.PetType.Width = 90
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
        'PMD
        '
        Me.PMD.Text = "PMD"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 17)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Batch:"
        '
        'lblBatchNumber
        '
        Me.lblBatchNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBatchNumber.Location = New System.Drawing.Point(64, 8)
        Me.lblBatchNumber.Name = "lblBatchNumber"
        Me.lblBatchNumber.Size = New System.Drawing.Size(64, 16)
        Me.lblBatchNumber.TabIndex = 8
        Me.lblBatchNumber.Text = "***"
        '
        'btnAddPayment
        '
        Me.btnAddPayment.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAddPayment.Image = CType(resources.GetObject("btnAddPayment.Image"), System.Drawing.Image)
        Me.btnAddPayment.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAddPayment.Location = New System.Drawing.Point(8, 480)
        Me.btnAddPayment.Name = "btnAddPayment"
        Me.btnAddPayment.Size = New System.Drawing.Size(128, 40)
        Me.btnAddPayment.TabIndex = 9
        Me.btnAddPayment.Text = "         Add Payment"
        '
        'btnVoidPayment
        '
        Me.btnVoidPayment.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnVoidPayment.Location = New System.Drawing.Point(592, 480)
        Me.btnVoidPayment.Name = "btnVoidPayment"
        Me.btnVoidPayment.Size = New System.Drawing.Size(112, 40)
        Me.btnVoidPayment.TabIndex = 11
        Me.btnVoidPayment.Text = "Void Payment"
        '
        'frmEditBatch
        '
        Me.AcceptButton = Me.btnEditPayment
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(848, 525)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnVoidPayment)
        Me.Controls.Add(Me.btnAddPayment)
        Me.Controls.Add(Me.lblBatchNumber)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lstPayments)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnEditPayment)
        Me.Controls.Add(Me.btnDeletePayment)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmEditBatch"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Edit Batch"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
