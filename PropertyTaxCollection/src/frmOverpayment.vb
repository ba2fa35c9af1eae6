' A dialog that divides an overpayment into a refund paid by check or cash, a pet amount and an
' other amount, then writes the split into the shared OverPayment record and gcRefundType. On load
' the refund is seeded with the absolute overpayment unless glOverPaymentWasForced is set. Typing
' a pet amount recomputes the refund as the remainder. OK runs DataIsValid first and only saves
' and closes when it passes, which can also launch the configured pets program.
Imports System.IO

Public Class frmOverpayment
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel

        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim FileData As FileInfo

        If DataIsValid() Then

            ' gcRefundType follows the radio choice even when the refund is zero, so the next load
            ' of this form reselects it.
            If optCheck.Checked Then
                gcRefundType = "CHECK"
            Else
                gcRefundType = "CASH"
            End If

            ' CheckOrCash is filled only for a positive refund; a zero refund leaves it empty.
            If txtRefundAmount.Text > 0 Then
                If optCheck.Checked Then
                    OverPayment.CheckOrCash = "CHECK"
                Else
                    OverPayment.CheckOrCash = "CASH"
                End If
            Else
                OverPayment.CheckOrCash = ""
            End If

            If txtPetAmount.Text > 0 Then
                OverPayment.AddPet = True
                OverPayment.PetAmount = Math.Round(CDbl(txtPetAmount.Text), 2)

                If optDog.Checked Then
                    OverPayment.PetType = "DOG"
                ElseIf optCat.Checked Then
                    OverPayment.PetType = "CAT"
                Else
                    OverPayment.PetType = "N/A"
                End If

                ' The pets program is started only when a path is configured and dog or cat is
                ' chosen. A missing file just shows a message, and the save and close below still
                ' run.
                If Not String.IsNullOrEmpty(LocalSettings.PetExe) Then
                    FileData = New FileInfo(LocalSettings.PetExe)

                    If optDog.Checked Or optCat.Checked Then
                        If FileData.Exists Then Process.Start(FileData.FullName) Else gnRetVal = MsgBox("The selected path to the Pets program is not working.  Please check the settings in setup.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Property Tax Collection")
                    End If
                End If

            Else
                OverPayment.AddPet = False
                OverPayment.PetAmount = 0
            End If

            ' Amounts are stored rounded to two decimals.
            OverPayment.RefundAmount = Math.Round(CDbl(txtRefundAmount.Text), 2)
            OverPayment.OtherAmount = Math.Round(CDbl(txtOtherAmount.Text), 2)
            OverPayment.OtherDescription = Trim$(txtOtherDescription.Text)

            Me.DialogResult = DialogResult.OK
            Me.Close()

        End If
    End Sub
    ''' <summary>
    ''' Checks run in order and stop at the first failure, which shows a message and returns False.
    ''' The pet amount is checked only when N/A is not selected. The other amount need only be
    ''' numeric.
    ''' </summary>
    Private Function DataIsValid() As Boolean
        Dim dOtherAmount As Double
        Dim dRefundAmount As Double
        Dim dPetAmount As Double

        If Not optNA.Checked Then

            If IsNumeric(txtPetAmount.Text) Then
                If Math.Round(CDbl(txtPetAmount.Text), 2) <= 0 Then
                    gnRetVal = MsgBox("Pet amount must be greater than zero", MsgBoxStyle.Information, "Property Tax Collection")
                    Return False
                End If
            Else
                gnRetVal = MsgBox("Pet amount must be numeric", MsgBoxStyle.Information, "Property Tax Collection")
                Return False
            End If

        End If

        If Not IsNumeric(txtRefundAmount.Text) Then
            gnRetVal = MsgBox("Refund amount must be numeric", MsgBoxStyle.Information, "Property Tax Collection")
            Return False
        End If

        If Math.Round(CDbl(txtRefundAmount.Text), 2) < 0 Then
            gnRetVal = MsgBox("Refund amount cannot be negative", MsgBoxStyle.Information, "Property Tax Collection")
            Return False
        End If

        If Not IsNumeric(txtOtherAmount.Text) Then
            gnRetVal = MsgBox("Other amount must be numeric", MsgBoxStyle.Information, "Property Tax Collection")
            Return False
        End If

        ' Unless forced, the three amounts must add up to the absolute overpayment, for example
        ' -25.00 passes with pet 10, refund 15 and other 0.
        If Not glOverPaymentWasForced Then

            dPetAmount = CDbl(txtPetAmount.Text)
            dRefundAmount = CDbl(txtRefundAmount.Text)
            dOtherAmount = CDbl(txtOtherAmount.Text)

            If Math.Round(dPetAmount + dRefundAmount + dOtherAmount, 2) <> Math.Abs(CDbl(OverPayment.Overpayment)) Then
                gnRetVal = MsgBox("The pet amount and the refund amount must be equal to the overpayment amount.", MsgBoxStyle.Information, "Property Tax Collection")
                Return False
            End If

        End If

        Return True
    End Function

    Private Sub frmOverpayment_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Any value other than CHECK, including an empty one, selects cash.
        If gcRefundType = "CHECK" Then
            optCheck.Checked = True
        Else
            optCash.Checked = True
        End If

        If Not glOverPaymentWasForced Then
            txtRefundAmount.Text = FormatCurrency(Math.Abs(OverPayment.Overpayment), 2)
        End If
    End Sub

    ''' <summary>
    ''' The Leave handlers reformat numeric text as two-decimal currency and leave non-numeric text
    ''' unchanged for DataIsValid to report.
    ''' </summary>
    Private Sub txtPetAmount_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPetAmount.Leave
        If IsNumeric(txtPetAmount.Text) Then
            txtPetAmount.Text = FormatCurrency(txtPetAmount.Text, 2)
        End If
    End Sub

    Private Sub txtRefundAmount_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRefundAmount.Leave
        If IsNumeric(txtRefundAmount.Text) Then
            txtRefundAmount.Text = FormatCurrency(txtRefundAmount.Text, 2)
        End If
    End Sub

    ''' <summary>
    ''' Clearing N/A copies the refund into the pet amount, and TextChanged then recomputes the
    ''' refund. With an overpayment of 25 and a refund of 25, the pet amount becomes $25.00 and the
    ''' refund $0.00.
    ''' </summary>
    Private Sub optNA_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optNA.CheckedChanged
        If optNA.Checked Then
            txtPetAmount.Text = "$0.00"
            txtPetAmount.Enabled = False
        Else
            txtPetAmount.Enabled = True
            txtPetAmount.Text = FormatCurrency(txtRefundAmount.Text, 2)
        End If
    End Sub

    ''' <summary>
    ''' The Enter handlers select the whole field so that typing replaces the formatted value.
    ''' </summary>
    Private Sub txtRefundAmount_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRefundAmount.Enter
        txtRefundAmount.Select()
        txtRefundAmount.SelectAll()
    End Sub

    ''' <summary>
    ''' The refund is kept as the remainder, so an overpayment of -30 with a pet amount of 12.50
    ''' gives a refund of $17.50.
    ''' </summary>
    Private Sub txtPetAmount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPetAmount.TextChanged
        If IsNumeric(txtPetAmount.Text) And IsNumeric(Math.Abs(OverPayment.Overpayment)) Then
            txtRefundAmount.Text = FormatCurrency(Math.Abs(OverPayment.Overpayment) - CDbl(txtPetAmount.Text), 2)
        End If
    End Sub

    Private Sub txtPetAmount_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPetAmount.Enter
        txtPetAmount.Select()
        txtPetAmount.SelectAll()
    End Sub

    Private Sub txtOtherAmount_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOtherAmount.Enter
        txtOtherAmount.Select()
        txtOtherAmount.SelectAll()
    End Sub

    Private Sub txtOtherAmount_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOtherAmount.Leave
        If IsNumeric(txtOtherAmount.Text) Then
            txtOtherAmount.Text = FormatCurrency(txtOtherAmount.Text, 2)
        End If
    End Sub
End Class
