' Records a pet payment: on OK the form checks the payer and a positive numeric amount, posts the
' payment with the dog or cat type to a batch and the current receipt number, advances the receipt
' number and closes with OK. It may then launch a configured pets program.
Option Strict Off
Option Explicit On
Public Class frmAddPet

    Dim BatchToPostTo As Integer

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim sPetType As String

        If Trim(txtPaidBy.Text) = "" Then
            gnRetVal = MsgBox("Paid by cannot be blank", MsgBoxStyle.Exclamation, "Property Tax Collection")
            txtPaidBy.Select()
            Exit Sub
        End If

        If Not IsNumeric(txtAmountPaid.Text) Then
            gnRetVal = MsgBox("Amount paid must be numeric", MsgBoxStyle.Exclamation, "Property Tax Collection")
            txtAmountPaid.Select()
            txtAmountPaid.SelectAll()
            Exit Sub
        Else
            If CDbl(txtAmountPaid.Text) <= 0 Then
                gnRetVal = MsgBox("Amount paid must be greater than zero", MsgBoxStyle.Exclamation, "Property Tax Collection")
                txtAmountPaid.Select()
                txtAmountPaid.SelectAll()
                Exit Sub
            End If
        End If

        ' If neither option is checked the type stays empty and the payment is still posted.
        sPetType = String.Empty
        If optDog.Checked Then
            sPetType = "DOG"
        ElseIf optCat.Checked Then
            sPetType = "CAT"
        End If

        'Get current batch
        LoadServerSettings()
        LoadLocalSettings()

        ' glUseOtherBatch picks gnSelectedBatchNumber over the server's current batch.
        If glUseOtherBatch Then
            BatchToPostTo = gnSelectedBatchNumber
        Else
            ' The string from ToString goes into an Integer field; Option Strict Off allows the
            ' implicit conversion.
            BatchToPostTo = ServerSettings.BatchNumber.ToString
        End If

        CreatePayment("-999999", Trim(txtPaidBy.Text), Trim(txtCheckNumber.Text), CDbl(txtAmountPaid.Text), BatchToPostTo, _
                      ServerSettings.ReceiptNumber, CStr(Date.Today), CStr(Date.Today), sPetType, LocalSettings.OperatorInitials, _
                      0, "", 0, "", False, "")

        ' Runs after CreatePayment has read ServerSettings.ReceiptNumber, so the payment keeps the
        ' number read before this call.
        IncrementReceiptNumber()

        'SUCCESS
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

        ' This runs after Close, and the option buttons are still read here.
        If Not String.IsNullOrEmpty(LocalSettings.PetExe) Then
            Dim fiPet As New System.IO.FileInfo(LocalSettings.PetExe)

            If optDog.Checked Or optCat.Checked Then
                If fiPet.Exists Then
                    Process.Start(fiPet.FullName)
                Else
                    gnRetVal = MsgBox("The selected path to the Pets program is not working.  Please check the settings in setup.", MsgBoxStyle.Information, "Property Tax Collection")
                End If
            End If
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtAmountPaid_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAmountPaid.Leave
        If IsNumeric(txtAmountPaid.Text) Then
            ' Under a US culture, "12.5" becomes "$12.50". The OK handler still accepts it because
            ' IsNumeric and CDbl take currency text.
            txtAmountPaid.Text = FormatCurrency(txtAmountPaid.Text, 2)
        End If
    End Sub

End Class
