' Lets an operator add or edit a payment held in the shared Payment object, which the caller must
' set up (including Mode) before showing the form. On load in EDIT mode the record's values are
' copied into the controls, and the parcel, amount and pet controls are locked. OK runs
' FieldsAreValid, which stops at the first bad field and may query the Parcels table through cnn.
' Only if every check passes does it copy the editable fields back into Payment and return
' DialogResult OK, so the caller knows Payment was updated; Cancel returns without changing
' Payment.
Option Strict Off
Option Explicit On

Imports ADODB
Partial Public Class frmPayment
    Inherits System.Windows.Forms.Form
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        'Validate fields
        If FieldsAreValid() = True Then
            ' CDbl then CInt rounds a decimal entry, so "12.6" is saved as 13; FieldsAreValid has
            ' already limited the magnitude, so this cannot overflow an Integer.
            Payment.BatchNumber = CInt(CDbl(txtBatchNumber.Text))
            ' Stored as typed: frmEditBatch writes it through a parameter, so O'BRIEN stays O'BRIEN.
            Payment.PaidBy = Trim(txtPaidBy.Text)

            Payment.CheckNumber = txtCheckNumber.Text
            ' Saves the picker's display text, so the stored format follows the control's format
            ' setting.
            Payment.ReceiptDate = dtReceiptDate.Text
            Payment.OperatorInitials = txtOperatorInitials.Text

            Payment.OtherDescription = Trim$(txtOtherDescription.Text)

            'Added 3.0.34 - Dec. 30. 2005 - BR-072
            'Post Marked December option added
            Payment.PMD = chkPMD.Checked

            'Added 3.0.34 - Dec. 30, 2005 - BR - 059
            'Refund Type stays blank unless something needs to be refunded
            If Payment.RefundAmount > 0 Then
                ' The refund type depends on the RefundAmount already in Payment, because this
                ' form never copies txtRefundAmount back; with a zero amount the type is blank
                ' whatever the option buttons show.
                If optCheck.Checked = True Then
                    Payment.RefundType = "CHECK"
                Else
                    Payment.RefundType = "CASH"
                End If
            Else
                Payment.RefundType = ""
            End If

            If optDog.Checked = True Then
                Payment.PetType = "DOG"
            ElseIf optCat.Checked = True Then
                Payment.PetType = "CAT"
            ElseIf optNA.Checked = True Then
                Payment.PetType = "N/A"
            Else
                ' With no pet option checked, the message appears but the form still closes with
                ' OK, and PetType keeps its earlier value.
                MsgBox("Error in form Add/Edit payment.  Error with option box", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "Property Tax Collection")
            End If
            DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Checks run in order and stop at the first failure, which focuses the field: blank parcel,
    ''' then blank payer, then the database lookup, then a numeric batch number, so the query runs
    ''' only when both are filled in.
    ''' </summary>
    Private Function FieldsAreValid() As Boolean
        If Trim(txtParcelNumber.Text) <> "" Then
            If Trim(txtPaidBy.Text) <> "" Then
                If ParcelExists(Trim(txtParcelNumber.Text)) = True Then
                    ' IsNumeric accepts entries such as "1,000" or "12.5"; the magnitude check
                    ' stops btnOK_Click's CInt from going out of range.
                    If IsNumeric(txtBatchNumber.Text) AndAlso Math.Abs(CDbl(txtBatchNumber.Text)) < Integer.MaxValue Then
                        Return True
                    End If
                    ' After each message, control drops through to the final Return False.
                    gnRetVal = MsgBox("Batch Number must be a number", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, "Property Tax Collection")
                    txtBatchNumber.Select()
                    txtBatchNumber.SelectAll()
                Else
                    gnRetVal = MsgBox("This Parcel Number does not exists.", _
                    MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, "Property Tax Collection")
                    txtParcelNumber.Select()
                    txtParcelNumber.SelectAll()
                End If
            Else
                gnRetVal = MsgBox("Paid by cannot be blank", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, "Property Tax Collection")
                txtPaidBy.Select()
            End If
        Else
            gnRetVal = MsgBox("Parcel Number cannot be blank", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, "Property Tax Collection")
            txtParcelNumber.Select()
            txtParcelNumber.SelectAll()
        End If

        Return False
    End Function
    ''' <summary>
    ''' Runs a parameterized ADO query on the shared connection cnn and returns True if at least one
    ''' Parcels row matches the trimmed parcel number.
    ''' </summary>
    Private Function ParcelExists(ByVal pn As String) As Boolean
        Dim rs As New Recordset
        Dim cmd As New Command
        Dim Sql As String

        Sql = "Select * From Parcels Where ParcelNumber = ?;"
        cmd.ActiveConnection = cnn
        cmd.CommandText = Sql
        cmd.Parameters.Append(cmd.CreateParameter("ParcelNumber", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, 255, pn))
        rs = cmd.Execute()
        ' EOF right after Execute means the query returned no rows.
        If (rs.EOF = True) Then
            rs.Close()
            rs = Nothing
            Return False
        End If

        rs.Close()
        rs = Nothing
        Return True
    End Function
    ''' <summary>
    ''' Unchecking clears the box, so any check number typed before Cash was ticked is lost.
    ''' </summary>
    Private Sub chkCash_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkCash.CheckedChanged
        If chkCash.Checked = True Then
            txtCheckNumber.Text = "CASH"
            txtCheckNumber.Enabled = False
        Else
            txtCheckNumber.Text = ""
            txtCheckNumber.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' ADD leaves every control at its designer default; only EDIT fills the form from Payment.
    ''' </summary>
    Private Sub frmPayment_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Select Case Payment.Mode
            Case "ADD"
            Case "EDIT"
                txtParcelNumber.Text = Payment.ParcelNumber
                txtPaidBy.Text = Payment.PaidBy
                ' Shows the amount with two decimals, e.g. 1234.5 appears as $1,234.50 under a US
                ' culture.
                txtTaxPaid.Text = FormatCurrency(Payment.TaxPaid, 2)
                txtRefundAmount.Text = FormatCurrency(Payment.RefundAmount, 2)
                txtOperatorInitials.Text = Payment.OperatorInitials
                txtCheckNumber.Text = Payment.CheckNumber
                txtBatchNumber.Text = CStr(Payment.BatchNumber)

                lblReceiptNumber.Text = CStr(Payment.ReceiptNumber)
                dtReceiptDate.Text = Payment.ReceiptDate
                txtOtherAmount.Text = FormatCurrency(Payment.OtherAmount, 2)
                txtOtherDescription.Text = Payment.OtherDescription

                'ADDED 3.0.34 - Post Marked December - BR-072
                chkPMD.Checked = Payment.PMD

                ' The controls locked here match the fields btnOK_Click never writes back to
                ' Payment.
                txtParcelNumber.Enabled = False
                txtTaxPaid.Enabled = False
                txtRefundAmount.Enabled = False
                txtOtherAmount.Enabled = False
                grpPet.Enabled = False

                'Added 3.0.34 - Refund Type Dec. 30, 2005 - BR-059
                If UCase(Payment.RefundType) = "CHECK" Then
                    optCheck.Checked = True
                Else
                    optCash.Checked = True
                End If

                ' The match is case-sensitive; an unmatched value leaves every pet option
                ' unchecked, so OK would then show the option-box message.
                Select Case Payment.PetType
                    Case "DOG"
                        optDog.Checked = True
                    Case "CAT"
                        optCat.Checked = True
                    Case "N/A"
                        optNA.Checked = True
                    Case "Error 1001"
                End Select
        End Select
    End Sub
End Class
