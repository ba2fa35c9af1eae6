Public Class frmDateRange
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Puts the two dates in the shared DateRange as month/day/year text (the form the callers
    ''' wrap in # for their queries and selection formulas); both ends are inclusive.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If dtpFromDate.Value.Date > dtpToDate.Value.Date Then
            gnRetVal = MsgBox("The From Date must not be after the To Date", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Property Tax Collection")
            Exit Sub
        End If
        DateRange.FromDate = dtpFromDate.Value.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture)
        DateRange.ToDate = dtpToDate.Value.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture)
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
