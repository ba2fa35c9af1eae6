''' <summary>
''' Dialog that records the export choice in BatchExport and returns OK only when there is something
''' to export. On every failed check it shows a message and stays open, so the user can pick again
''' or cancel.
''' </summary>
Public Class frmSelectBatchRange
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' check the values they entered or selected before closing
        ' if they make a bad selection, alert them, select the offending value,
        ' then allow them to reselect it or cancel the form
        If optExportAll.Checked Then
            BatchExport.ExportType = "ALL"
            Dim rsRange As New ADODB.Recordset
            Dim strRange As String
            strRange = "Select BatchNumber From Payments Order By BatchNumber;"
            ' Only the first row matters here. Any payment row at all means there is something to
            ' export.
            rsRange = cnn.Execute(strRange)
            If Not rsRange.EOF Then
                rsRange.Close()
                rsRange = Nothing
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                rsRange.Close()
                rsRange = Nothing
                ' The dialog stays open, so another option can be chosen or the form cancelled.
                gnRetVal = MsgBox("There are no records to export", MsgBoxStyle.Exclamation, "Property Tax Collection")
            End If
        ElseIf optExportRange.Checked Then
            If ValuesOK() Then
                BatchExport.ExportType = "RANGE"
                ' These are stored as trimmed text. ValuesOK has already checked that both are
                ' numeric and inside the lowest and highest batch numbers.
                BatchExport.FromBatch = Trim(txtFromBatch.Text)
                BatchExport.ToBatch = Trim(txtToBatch.Text)
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        ElseIf optExportLastBatch.Checked Then
            BatchExport.ExportType = "LAST"
            ' get last batch number from user
            Dim frmCB As New frmChooseBatch
            ' On OK the batch number is read from gnSelectedBatchNumber. On Cancel this dialog
            ' stays open with nothing exported.
            frmCB.ShowDialog()
            If frmCB.DialogResult = System.Windows.Forms.DialogResult.OK Then
                ' must run a validity check on the batch number 
                ' Check for records in tables for this batch
                ' Must be something to export
                Dim rsRange As New ADODB.Recordset
                Dim strRange As String
                ' A batch counts as exportable only if at least one payment row carries exactly
                ' this number.
                strRange = "Select BatchNumber From Payments Where BatchNumber = " & gnSelectedBatchNumber & " Order By BatchNumber;"
                rsRange = cnn.Execute(strRange)
                If Not rsRange.EOF Then
                    BatchExport.BatchNumber = gnSelectedBatchNumber
                    rsRange.Close()
                    rsRange = Nothing
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                    Me.Close()
                Else
                    rsRange.Close()
                    rsRange = Nothing
                    gnRetVal = MsgBox("There are no records to export", MsgBoxStyle.Exclamation, "Property Tax Collection")
                End If
                ' If Yes, close form and do export
                ' If No, alert user and return to screen
            End If
            frmCB.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Checks that both values are numeric, that From is not above To, that From is not below the
    ''' lowest batch and that To is not above the highest. Only the bounds are checked, so a number
    ''' in a gap between batches still passes. Every path except the Return True ends the function,
    ''' which then returns False by default.
    ''' </summary>
    Private Function ValuesOK() As Boolean
        ' check to see if the values are numeric and they exist in the tables
        ' Must be correct sequence
        If IsNumeric(txtFromBatch.Text) Then
            If IsNumeric(txtToBatch.Text) Then
                ' IsNumeric accepts decimals, and they are rounded to even. "2.5" becomes 2 and
                ' "3.5" becomes 4.
                If Math.Round(CDbl(txtFromBatch.Text)) <= Math.Round(CDbl(txtToBatch.Text)) Then
                    ' check to see if this value exists in the first table
                    Dim rsRange As New ADODB.Recordset
                    Dim strRange As String
                    strRange = "Select Min(BatchNumber) as BatchNumber From Payments;"
                    rsRange = cnn.Execute(strRange)
                    If Not rsRange.EOF Then
                        ' Min over an empty table still returns one row holding Null. So the empty
                        ' table is caught here, not by EOF.
                        If IsNumeric(rsRange.Fields("BatchNumber").Value) Then
                            If Math.Round(CDbl(txtFromBatch.Text)) >= rsRange.Fields("BatchNumber").Value Then
                                ' check the second number
                                strRange = "Select Max(BatchNumber) as BatchNumber From Payments;"
                                rsRange.Close()
                                rsRange = cnn.Execute(strRange)
                                If Math.Round(CDbl(txtToBatch.Text)) <= rsRange.Fields("BatchNumber").Value Then
                                    Return True
                                Else
                                    ' second number is too high
                                    gnRetVal = MsgBox("Second number out of range", MsgBoxStyle.Exclamation, "Property Tax Collection")
                                    txtToBatch.Select()
                                    txtToBatch.SelectAll()
                                End If
                            Else
                                ' the first number is not in the table
                                gnRetVal = MsgBox("First number out of range", MsgBoxStyle.Exclamation, "Property Tax Collection")
                                txtFromBatch.Select()
                                txtFromBatch.SelectAll()
                            End If
                        Else
                            ' there are no records in the table
                            gnRetVal = MsgBox("There are no records to export", MsgBoxStyle.Exclamation, "Property Tax Collection")
                            txtToBatch.Select()
                            txtToBatch.SelectAll()
                        End If
                        rsRange.Close()
                        rsRange = Nothing
                    Else
                        rsRange.Close()
                        rsRange = Nothing
                        gnRetVal = MsgBox("There are no records to export", MsgBoxStyle.Exclamation, "Property Tax Collection")
                    End If
                Else
                    ' the first number is greater than the second
                    gnRetVal = MsgBox("The second value must be greater than or equal to the first value", MsgBoxStyle.Exclamation, "Property Tax Collection")
                    txtToBatch.Select()
                    txtToBatch.SelectAll()
                End If
            Else
                ' the second number is not numeric
                gnRetVal = MsgBox("Value must be numeric", MsgBoxStyle.Exclamation, "Property Tax Collection")
                txtToBatch.Select()
                txtToBatch.SelectAll()
            End If
        Else
            ' the first number is not numeric
            gnRetVal = MsgBox("Value must be numeric", MsgBoxStyle.Exclamation, "Property Tax Collection")
            txtFromBatch.Select()
            txtFromBatch.SelectAll()
        End If

    End Function

    Private Sub optExportRange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optExportRange.CheckedChanged
        If optExportRange.Checked Then
            txtFromBatch.Enabled = True
            txtToBatch.Enabled = True
            txtFromBatch.Select()
        Else
            txtFromBatch.Enabled = False
            txtToBatch.Enabled = False
            ' Leaving range mode clears both boxes, so coming back to it starts with them empty.
            txtFromBatch.Text = ""
            txtToBatch.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' ExportDefault must match one of these strings exactly. Any other value keeps the designer
    ''' default, "Export last batch". Checking the range option fires its CheckedChanged, which
    ''' enables the boxes.
    ''' </summary>
    Private Sub frmSelectBatchRange_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        If LocalSettings.ExportDefault = "Export Last Batch" Then
            optExportLastBatch.Checked = True
        ElseIf LocalSettings.ExportDefault = "Export All Batches" Then
            optExportAll.Checked = True
        ElseIf LocalSettings.ExportDefault = "Export Range of Batches" Then
            optExportRange.Checked = True
        End If

    End Sub
End Class
