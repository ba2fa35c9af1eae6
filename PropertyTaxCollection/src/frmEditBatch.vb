' Lists one batch's payments (those with a positive amount, in the batch given by
' gnSelectedBatchNumber) and lets the operator edit, delete or void them, or leave to add a
' payment elsewhere. Each row keeps its PaymentID in Tag. EditPayment reads the columns back by
' position, so the column order in LoadPaymentsToGrid and the subitem indexes there must stay in
' step. Editing fills the shared Payment object, shows frmPayment modally and, on OK, runs a
' parameterized update and reloads the grid. Delete and void remove the database row and the list
' row and call RecalculateBalanceDue for the parcel.
Option Explicit On

Imports ADODB

Public Class frmEditBatch

    Private Sub frmEditBatch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Cleared on every load so that only the Add button leaves it True when the form closes.
        glUseOtherBatch = False

        'First display the batch number
        lblBatchNumber.Text = gnSelectedBatchNumber

        LoadPaymentsToGrid()

    End Sub

    Private Sub LoadPaymentsToGrid()

        Dim rs As Recordset
        Dim lvwItem As ListViewItem
        Dim bUseHighlight As Boolean
        Dim sParcelNumber As String
        Dim cSQL As String

        ' Alternates row shading: the first row is AliceBlue, the second keeps the default colour,
        ' the third is AliceBlue again, and so on.
        bUseHighlight = False

        lstPayments.Items.Clear()
        lstPayments.BeginUpdate()

        rs = New Recordset
        ' Zero or negative amounts are left out, and rows are ordered by receipt number.
        cSQL = "Select * From Payments Where AmountPaid > 0 and BatchNumber = " & gnSelectedBatchNumber & " Order By ReceiptNumber;"

        rs = cnn.Execute(cSQL)
        While Not rs.EOF
            sParcelNumber = rs.Fields("ParcelNumber").Value
            lvwItem = New ListViewItem(sParcelNumber)
            ' The PaymentID kept here is the key used by delete, void and edit.
            lvwItem.Tag = rs.Fields("PaymentID").Value
            lvwItem.SubItems.Add(rs.Fields("PaidBy").Value)
            lvwItem.SubItems.Add(FormatCurrency(NoNull(rs.Fields("AmountPaid").Value, "N"), 2))
            ' Subitem 3 holds the net tax, that is paid minus refund minus other. For example, 500
            ' paid, 20 refunded and 30 other gives 450.00. EditPayment reads this column, not the
            ' gross one, as TaxPaid.
            lvwItem.SubItems.Add(FormatCurrency(NoNull(rs.Fields("AmountPaid").Value, "N") - NoNull(rs.Fields("RefundAmount").Value, "N") - NoNull(rs.Fields("OtherAmount").Value, "N"), 2))
            lvwItem.SubItems.Add(FormatCurrency(NoNull(rs.Fields("RefundAmount").Value, "N"), 2))
            lvwItem.SubItems.Add(NoNull(rs.Fields("RefundType").Value))
            lvwItem.SubItems.Add(NoNull(rs.Fields("CheckNumber").Value))
            lvwItem.SubItems.Add(NoNull(rs.Fields("ReceiptNumber").Value, "N"))
            lvwItem.SubItems.Add(CDate(rs.Fields("ReceiptDate").Value))
            lvwItem.SubItems.Add(NoNull(rs.Fields("OperatorInitials").Value))
            lvwItem.SubItems.Add(NoNull(rs.Fields("PetType").Value))
            lvwItem.SubItems.Add(FormatCurrency(NoNull(rs.Fields("OtherAmount").Value, "N"), 2))
            lvwItem.SubItems.Add(NoNull(rs.Fields("OtherDescription").Value))
            ' EditPayment passes this text to CBool, so it must be text CBool accepts, such as
            ' True or False.
            lvwItem.SubItems.Add(NoNull(rs.Fields("PostMarkDecember").Value))

            If Not bUseHighlight Then
                lvwItem.BackColor = Color.AliceBlue
                bUseHighlight = True
            Else
                bUseHighlight = False
            End If

            lstPayments.Items.Add(lvwItem)
            rs.MoveNext()
        End While

        lstPayments.EndUpdate()

        ' The recordset is closed only after every row has been read into the grid.
        rs.Close()
        rs = Nothing

    End Sub

    Private Sub btnCancelChanges_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnDeletePayment_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeletePayment.Click
        '*******************************************************************************************
        'Allows to completely delete a payment from the Payment table
        'Use with caution or else New Jersey Stae Auditors will have a heart attack!!!
        '*******************************************************************************************

        If lstPayments.SelectedItems.Count > 0 Then
            gnRetVal = MsgBox("Are you sure you want to delete this payment?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Property Tax Collection")
            If gnRetVal = vbYes Then
                Dim cSQL As String
                ' The payment is identified by the PaymentID kept in the row's Tag.
                cSQL = "Delete From Payments Where PaymentID = " & lstPayments.SelectedItems(0).Tag & " ;"
                cnn.Execute(cSQL, , CommandTypeEnum.adCmdText + ExecuteOptionEnum.adExecuteNoRecords)
                'Recalculate Total amount due
                RecalculateBalanceDue(lstPayments.SelectedItems(0).Text)
                ' Removed last because the recalculation above reads the parcel number from the
                ' selected row, and a removed row is no longer selected.
                lstPayments.SelectedItems(0).Remove()
            End If
        End If
        ' Returns focus to the list after the prompt.
        lstPayments.Select()
    End Sub

    Private Sub btnEditPayment_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditPayment.Click
        EditPayment()
    End Sub

    Private Sub EditPayment()

        If lstPayments.SelectedItems.Count > 0 Then
            Dim cSQL As String
            ' The shared Payment object is how frmPayment receives the row. Mode "EDIT" is set
            ' before the dialog opens.
            With Payment

                .Mode = "EDIT"
                .BatchNumber = gnSelectedBatchNumber
                .ParcelNumber = lstPayments.SelectedItems(0).Text
                .PaidBy = lstPayments.SelectedItems(0).SubItems(1).Text
                ' CDbl converts the currency-formatted net column back to a number.
                .TaxPaid = CDbl(lstPayments.SelectedItems(0).SubItems(3).Text)
                .RefundAmount = CDbl(NoNull(lstPayments.SelectedItems(0).SubItems(4).Text, "N"))
                .RefundType = lstPayments.SelectedItems(0).SubItems(5).Text
                .CheckNumber = lstPayments.SelectedItems(0).SubItems(6).Text
                .ReceiptNumber = CInt(lstPayments.SelectedItems(0).SubItems(7).Text)
                .ReceiptDate = lstPayments.SelectedItems(0).SubItems(8).Text
                .OperatorInitials = lstPayments.SelectedItems(0).SubItems(9).Text
                .PetType = UCase(lstPayments.SelectedItems(0).SubItems(10).Text)
                .OtherAmount = CDbl(NoNull(lstPayments.SelectedItems(0).SubItems(11).Text, "N"))
                .OtherDescription = lstPayments.SelectedItems(0).SubItems(12).Text
                ' Fails if subitem 13 holds text CBool cannot convert.
                .PMD = CBool(lstPayments.SelectedItems(0).SubItems(13).Text)
                .PaymentID = CLng(lstPayments.SelectedItems(0).Tag)
            End With

            Dim frmPayment As New frmPayment
            frmPayment.ShowDialog()
            lstPayments.Select()
            ' The result is checked after the modal dialog closes. On Cancel nothing is written
            ' and the grid is left as it was.
            If frmPayment.DialogResult = Windows.Forms.DialogResult.OK Then

                ' The statement writes only these nine columns. Amounts, parcel, receipt number
                ' and pet type held in Payment are not written by it. The ? placeholders are bound
                ' by position, so the Append calls below must follow this order.
                cSQL = "Update Payments Set PaidBy = ?, " & _
                    "CheckNumber = ?, " & _
                    "RefundType = ?, " & _
                    "OperatorInitials = ?, " & _
                    "ReceiptDate = ?, " & _
                    "OtherDescription = ?, " & _
                    "PostMarkDecember = ?, " & _
                    "TransactionDate = ?, " & _
                      "BatchNumber = ? " & _
                      "Where PaymentID = ? ; "

                Dim cmd As New ADODB.Command
                cmd.ActiveConnection = cnn
                cmd.CommandText = cSQL
                cmd.CommandType = CommandTypeEnum.adCmdText
                ' PaidBy, CheckNumber, RefundType and OperatorInitials go in as text parameters,
                ' in placeholder order.
                cmd.Parameters.Append(TextParameter(cmd, Payment.PaidBy))
                cmd.Parameters.Append(TextParameter(cmd, Payment.CheckNumber))
                cmd.Parameters.Append(TextParameter(cmd, Payment.RefundType))
                cmd.Parameters.Append(TextParameter(cmd, Payment.OperatorInitials))
                cmd.Parameters.Append(cmd.CreateParameter("", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, CDate(Payment.ReceiptDate)))
                cmd.Parameters.Append(TextParameter(cmd, Payment.OtherDescription))
                ' PMD is the postmark flag that also feeds the TransactionDate calculation on the
                ' next parameter.
                cmd.Parameters.Append(cmd.CreateParameter("", DataTypeEnum.adBoolean, ParameterDirectionEnum.adParamInput, 0, CBool(Payment.PMD)))
                ' The date the payment counts on follows the edited receipt date and postmark, as at posting.
                cmd.Parameters.Append(cmd.CreateParameter("", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, frmProcess.PostDateFor(CDate(Payment.ReceiptDate), Payment.PMD)))
                ' Uses whatever value Payment.BatchNumber holds after the dialog closes.
                cmd.Parameters.Append(cmd.CreateParameter("", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, Payment.BatchNumber))
                ' The PaymentID from the row's Tag, bound to the WHERE clause as the last
                ' placeholder.
                cmd.Parameters.Append(cmd.CreateParameter("", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 0, Payment.PaymentID))
                cmd.Execute(, , ExecuteOptionEnum.adExecuteNoRecords)
                ' Reloads from the database so the grid shows the stored values, and shading
                ' restarts from the first row.
                LoadPaymentsToGrid()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Builds an input string parameter. Nothing becomes an empty string, and the size is the
    ''' string length with a floor of 1. For example, "" gets size 1 and "ABC" gets size 3.
    ''' </summary>
    Private Shared Function TextParameter(ByVal cmd As ADODB.Command, ByVal value As String) As ADODB.Parameter
        Dim sValue As String = If(value, "")
        Return cmd.CreateParameter("", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, Math.Max(1, sValue.Length), sValue)
    End Function

    Private Sub lstPayments_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstPayments.DoubleClick
        EditPayment()
    End Sub

    Private Sub btnAddPayment_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddPayment.Click

        ' Sets the shared flag, then closes the form without changing any payment.
        glUseOtherBatch = True
        Me.Close()

    End Sub

    Private Sub btnVoidPayment_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnVoidPayment.Click
        '*******************************************************************************************
        'Allows to completely delete a payment from the Payment table
        'Use with caution or else New Jersey Stae Auditors will have a heart attack!!!
        '*******************************************************************************************

        If lstPayments.SelectedItems.Count = 1 Then
            '-----------------------------------------------
            gcParcelToProcess = lstPayments.SelectedItems(0).Text
            ' Set only for the duration of PrintReceipt, and cleared again below on both answers.
            glVoidedPayment = True
            ' The receipt is printed before the delete, so the payment is still in the table when
            ' PrintReceipt runs.
            Call PrintReceipt(gcParcelToProcess, modReports.PrintAction.Print)

            ' The payment is deleted only after the operator confirms that the receipt printed.
            gnRetVal = MsgBox("Was the Printing of the Receipt Successful? " & ControlChars.NewLine & "Pressing Yes will delete the payment from this Batch", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Property Tax Collection")
            If gnRetVal = vbYes Then
                Dim cSQL As String
                ' Same delete as btnDeletePayment, keyed by the row's PaymentID.
                cSQL = "Delete From Payments Where PaymentID = " & lstPayments.SelectedItems(0).Tag & " ;"
                cnn.Execute(cSQL, , CommandTypeEnum.adCmdText + ExecuteOptionEnum.adExecuteNoRecords)
                'Recalculate Total amount due
                RecalculateBalanceDue(lstPayments.SelectedItems(0).Text)
                ' As in delete, the row is removed after RecalculateBalanceDue has read its parcel
                ' number.
                lstPayments.SelectedItems(0).Remove()
            End If
            ' Answering No keeps the payment, so Void can be pressed again to reprint.
            If gnRetVal = vbNo Then
                MsgBox("Please press Void Payment again to Print the Receipt." & ControlChars.NewLine & "The payment was not deleted from this batch.", MsgBoxStyle.OkOnly, "Property Tax Collection")
            End If

            glVoidedPayment = False
            lstPayments.Select()
        Else
            ' Reached when no row or more than one row is selected.
            MsgBox("Please select only one payment to Void", MsgBoxStyle.OkOnly, "Property Tax Collection")
        End If

    End Sub
End Class
