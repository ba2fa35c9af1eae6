''' <summary>
''' Confirms a payment applied across several selected parcels. On load it checks the payment option
''' named by ServerSettings.PaymentTypeDefault. It shows the parcel count and the totals from
''' DataForMultipleSelectedParcelScreen for the balance and six installments, and pre-fills the
''' amount paid with the checked option's total. Picking another option replaces the amount with
''' that option's total and moves focus to the check number. OK validates the amount, writes the
''' flag, payment type, check number, receipt date and amount into
''' DataFromMultipleSelectedParcelScreen and closes with DialogResult.OK; Cancel closes with
''' DialogResult.Cancel and writes nothing there.
''' </summary>
Public Class frmMultipleParcelConfirmation

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Nothing is written to DataFromMultipleSelectedParcelScreen on this path, so DialogResult is
    ''' how the caller tells that no payment was confirmed.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        'validate
        If DataIsValid() Then
            'send back to calling screen
            DataFromMultipleSelectedParcelScreen.MultipleParcel = True

            ' The checked option picks the PaymentType text; these are the same seven strings
            ' ChoosePaymentOption recognizes.
            If optBalance.Checked = True Then
                DataFromMultipleSelectedParcelScreen.PaymentType = "BALANCE"
            ElseIf optFirstInstallment.Checked = True Then
                DataFromMultipleSelectedParcelScreen.PaymentType = "FIRST"
            ElseIf optSecondInstallment.Checked = True Then
                DataFromMultipleSelectedParcelScreen.PaymentType = "SECOND"
            ElseIf optThirdInstallment.Checked = True Then
                DataFromMultipleSelectedParcelScreen.PaymentType = "THIRD"
            ElseIf optFourthInstallment.Checked = True Then
                DataFromMultipleSelectedParcelScreen.PaymentType = "FOURTH"
            ElseIf optFifthInstallment.Checked = True Then
                DataFromMultipleSelectedParcelScreen.PaymentType = "FIFTH"
            ElseIf optSixthInstallment.Checked = True Then
                DataFromMultipleSelectedParcelScreen.PaymentType = "SIXTH"
            Else
                ' When no option is checked, PaymentType is not set here and the dialog stays
                ' open.
                MsgBox("Error finding payment option in multiple parcel selection screen ok", MsgBoxStyle.Information, "Property Tax Collection")
                Exit Sub
            End If

            ' The check number is trimmed but not required, so an empty box is sent back as an
            ' empty string; ReceiptDate is the picker's displayed text.
            DataFromMultipleSelectedParcelScreen.CheckNumber = Trim(Me.txtCheckNumber.Text)
            DataFromMultipleSelectedParcelScreen.ReceiptDate = Me.dtReceiptDate.Text
            ' DataIsValid has already confirmed this text is numeric and above zero; currency text
            ' such as "$1,234.50" converts to 1234.5.
            DataFromMultipleSelectedParcelScreen.AmountLeftToPost = CDbl(Trim(Me.txtAmountPaid.Text))

            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()

        End If
    End Sub

    ''' <summary>
    ''' Starts as True and turns False on the first failed amount check, showing a message. It
    ''' rejects non-numeric text such as "abc", and values of zero or less such as "$0.00", which
    ''' CDbl reads as 0. The payment option and check number are not checked here.
    ''' </summary>
    Private Function DataIsValid() As Boolean
        DataIsValid = True

        If IsNumeric(txtAmountPaid.Text) Then
            If CDbl(txtAmountPaid.Text) <= 0 Then
                gnRetVal = MsgBox("Amount paid must be > 0", MsgBoxStyle.Exclamation, "Property Tax Collection")
                DataIsValid = False
            End If
        Else
            gnRetVal = MsgBox("Amount paid must be numeric", MsgBoxStyle.Exclamation, "Property Tax Collection")
            DataIsValid = False
        End If

    End Function

    ''' <summary>
    ''' Order matters: checking an option in ChoosePaymentOption fires its CheckedChanged handler,
    ''' which copies a label before LoadTotalsForEachOption fills it. That is why
    ''' LoadTotalsForEachOption copies the filled total again.
    ''' </summary>
    Private Sub frmMultipleParcelConfirmation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ChoosePaymentOption()
        LoadTotalsForEachOption()
    End Sub

    Private Sub ChoosePaymentOption()

        ' The match ignores case through UCase; an unrecognized value checks nothing here and only
        ' shows a message.
        Select Case UCase(ServerSettings.PaymentTypeDefault)
            Case "BALANCE"
                Me.optBalance.Checked = True
            Case "FIRST"
                Me.optFirstInstallment.Checked = True
            Case "SECOND"
                Me.optSecondInstallment.Checked = True
            Case "THIRD"
                Me.optThirdInstallment.Checked = True
            Case "FOURTH"
                Me.optFourthInstallment.Checked = True
            Case "FIFTH"
                Me.optFifthInstallment.Checked = True
            Case "SIXTH"
                Me.optSixthInstallment.Checked = True
            Case Else
                MsgBox("Error finding payment option in multiple parcel selection screen load", MsgBoxStyle.Information, "Property Tax Collection")
        End Select

    End Sub

    Private Sub LoadTotalsForEachOption()

        ' Totals are shown as FormatCurrency text with two decimals, e.g. 1234.5 becomes
        ' "$1,234.50" under a US culture; the amount box copies this text, which IsNumeric and
        ' CDbl accept.
        Me.lblNumberOfSelectedParcels.Text = DataForMultipleSelectedParcelScreen.NumberOfParcelsSelected
        Me.lblBalance.Text = FormatCurrency(DataForMultipleSelectedParcelScreen.TotalBalance, 2)
        Me.lblFirstInstallment.Text = FormatCurrency(DataForMultipleSelectedParcelScreen.TotalFirst, 2)
        Me.lblSecondInstallment.Text = FormatCurrency(DataForMultipleSelectedParcelScreen.TotalSecond, 2)
        Me.lblThirdInstallment.Text = FormatCurrency(DataForMultipleSelectedParcelScreen.TotalThird, 2)
        Me.lblFourthInstallment.Text = FormatCurrency(DataForMultipleSelectedParcelScreen.TotalFourth, 2)
        Me.lblFifthInstallment.Text = FormatCurrency(DataForMultipleSelectedParcelScreen.TotalFifth, 2)
        Me.lblSixthInstallment.Text = FormatCurrency(DataForMultipleSelectedParcelScreen.TotalSixth, 2)

        ' Repeats what the option handlers did at load, now that the labels hold the real totals.
        If Me.optBalance.Checked = True Then
            txtAmountPaid.Text = Me.lblBalance.Text
        ElseIf Me.optFirstInstallment.Checked = True Then
            txtAmountPaid.Text = Me.lblFirstInstallment.Text
        ElseIf Me.optSecondInstallment.Checked = True Then
            txtAmountPaid.Text = Me.lblSecondInstallment.Text
        ElseIf Me.optThirdInstallment.Checked = True Then
            txtAmountPaid.Text = Me.lblThirdInstallment.Text
        ElseIf Me.optFourthInstallment.Checked = True Then
            txtAmountPaid.Text = Me.lblFourthInstallment.Text
        ElseIf Me.optFifthInstallment.Checked = True Then
            txtAmountPaid.Text = Me.lblFifthInstallment.Text
        ElseIf Me.optSixthInstallment.Checked = True Then
            txtAmountPaid.Text = Me.lblSixthInstallment.Text
        Else
            ' Reached when no option is checked, so the amount starts at zero and OK rejects it
            ' until the user enters an amount.
            txtAmountPaid.Text = "$0.00"
        End If
    End Sub

    Private Sub txtAmountPaid_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAmountPaid.Leave
        ' Only numeric text is reformatted, e.g. "250" becomes "$250.00"; other text is left as
        ' typed for DataIsValid to reject on OK.
        If IsNumeric(txtAmountPaid.Text) Then
            txtAmountPaid.Text = FormatCurrency(txtAmountPaid.Text, 2)
        End If
    End Sub

    Private Sub optBalance_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBalance.CheckedChanged
        ' CheckedChanged fires for the button being cleared as well as the one being checked, so
        ' only the newly checked one acts; any amount the user typed is overwritten.
        If optBalance.Checked = True Then
            txtAmountPaid.Text = Me.lblBalance.Text
            Me.txtCheckNumber.Focus()
        End If
    End Sub

    Private Sub optFirstInstallment_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optFirstInstallment.CheckedChanged
        If optFirstInstallment.Checked = True Then
            txtAmountPaid.Text = Me.lblFirstInstallment.Text
            Me.txtCheckNumber.Focus()
        End If
    End Sub

    Private Sub optSecondInstallment_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSecondInstallment.CheckedChanged
        If optSecondInstallment.Checked = True Then
            txtAmountPaid.Text = Me.lblSecondInstallment.Text
            Me.txtCheckNumber.Focus()
        End If
    End Sub

    Private Sub optThirdInstallment_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optThirdInstallment.CheckedChanged
        If optThirdInstallment.Checked = True Then
            txtAmountPaid.Text = Me.lblThirdInstallment.Text
            Me.txtCheckNumber.Focus()
        End If
    End Sub

    Private Sub optFourthInstallment_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optFourthInstallment.CheckedChanged
        If optFourthInstallment.Checked = True Then
            txtAmountPaid.Text = Me.lblFourthInstallment.Text
            Me.txtCheckNumber.Focus()
        End If
    End Sub

    Private Sub optFifthInstallment_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optFifthInstallment.CheckedChanged
        If optFifthInstallment.Checked = True Then
            txtAmountPaid.Text = Me.lblFifthInstallment.Text
            Me.txtCheckNumber.Focus()
        End If
    End Sub

    Private Sub optSixthInstallment_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSixthInstallment.CheckedChanged
        ' As with the other options, a typed amount is replaced by this option's total and focus
        ' moves on to the check number.
        If optSixthInstallment.Checked = True Then
            txtAmountPaid.Text = Me.lblSixthInstallment.Text
            Me.txtCheckNumber.Focus()
        End If
    End Sub
End Class
