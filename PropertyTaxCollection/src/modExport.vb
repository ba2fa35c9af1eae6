''' <summary>
''' Writes payment and lottery-credit data from the Parcels and Payments tables to fixed-width .dat
''' files. CountyExport and ThirdPartyExport follow the same path. BatchBeingExportedIsClosed must
''' first approve the requested batches, and frmFileExport then supplies a target. A query chosen by
''' BatchExport.ExportType loads rows over the shared cnn connection, and the rows are counted so a
''' progress form can be sized. Each row is then written with Print and PrintLine on file number 1.
''' Both routines read the shared BatchExport, ServerSettings and LocalSettings objects, and both
''' call ExportReport after writing payment rows.
''' </summary>
Module modExport

    ''' <summary>
    ''' gcExportType picks the data set: COUNTY exports payments whose PetType is N/A, and LOTTERY
    ''' exports parcels whose lottery credit changed. Any other value leaves nExportRecords at 0, so
    ''' the routine only shows the no-records message.
    ''' </summary>
    Public Sub CountyExport()
        'This module is used to create a text file and export payment
        'data for importing into the county system. The file is then fully formated
        'so it is compatiable with the import routine.
        'ALL CHANGES TO THE WAY WE ARE EXPORTING TO THE COUNTY SHOULD BE
        '        MADE IN THE BASE20 MODULE IN THE PROPERY TAX COLLECTION PROJECT.
        Dim sSaveFileName As String
        ' The dialog is never shown. Only its FileName is read back, as the default file name used
        ' in the messages and in the desktop path.
        Dim cdSave As New System.Windows.Forms.SaveFileDialog 'Overwrite legacy variable name
        Dim sFileLocation As String               'Overwrite legacy variable name
        Dim nExportRecords As Integer
        Dim nCounter As Integer

        Dim sSQL As String
        Dim oPayment As ADODB.Recordset
        Dim oLotteries As ADODB.Recordset

        sSaveFileName = String.Empty
        cdSave.Title = "Save File As..."
        cdSave.Filter = "Dat File (*.dat)|*.dat"
        cdSave.InitialDirectory = "c:\\"
        ' Every type other than LOTTERY, COUNTY included, gets MUNIPMT.dat.
        If gcExportType = "LOTTERY" Then
            cdSave.FileName = "LOTTERY.dat"
        Else
            cdSave.FileName = "MUNIPMT.dat"
        End If
        cdSave.RestoreDirectory = True

        ' When this check returns False, the whole export is skipped and control falls through to
        ' the mail step at the end.
        If BatchBeingExportedIsClosed(BatchExport.ExportType, BatchExport.FromBatch, BatchExport.ToBatch, BatchExport.BatchNumber) = True Then
            Dim frmFileLocation As New frmFileExport
            sSQL = String.Empty

            frmFileLocation.ShowDialog()
            sFileLocation = frmFileLocation.ExportLoc
            ' A location of Nothing is treated as a cancel, and the routine leaves before reaching
            ' the mail step.
            If sFileLocation Is Nothing Then Exit Sub
            nExportRecords = 0

            'Check to see if there are data to export
            oPayment = New ADODB.Recordset
            ' Both recordsets are created up front so the cleanup code can test State on the one
            ' this export type never runs a query on.
            oLotteries = New ADODB.Recordset

            ' Batch values are concatenated straight into the SQL. RANGE is inclusive at both
            ' ends, so FromBatch 5 and ToBatch 7 select batches 5, 6 and 7.
            If gcExportType = "COUNTY" Then
                If BatchExport.ExportType = "ALL" Then
                    sSQL = "Select * From Parcels Par, Payments Pay Where Par.ParcelNumber = Pay.ParcelNumber and Pay.PetType = 'N/A';"
                ElseIf BatchExport.ExportType = "RANGE" Then
                    sSQL = "Select * From Parcels Par, Payments Pay Where Par.ParcelNumber = Pay.ParcelNumber and Pay.BatchNumber >= " & BatchExport.FromBatch & " and Pay.BatchNumber <= " & BatchExport.ToBatch & " and Pay.PetType = 'N/A';"
                ElseIf BatchExport.ExportType = "LAST" Then
                    sSQL = "Select * From Parcels Par, Payments Pay Where Par.ParcelNumber = Pay.ParcelNumber and Pay.BatchNumber = " & BatchExport.BatchNumber & " and Pay.PetType = 'N/A';"
                End If
                oPayment = cnn.Execute(sSQL)
                ' RecordCount walks to EOF and rewinds, so the write loop below still starts at
                ' the first row.
                nExportRecords = RecordCount(oPayment)
            End If

            If gcExportType = "LOTTERY" Then
                If BatchExport.ExportType = "ALL" Then
                    ' String.Format renders the Boolean True as the text True inside the SQL.
                    sSQL = String.Format("Select * From Parcels AS Par Where LotteryCreditChanged = {0};", True)
                ElseIf BatchExport.ExportType = "RANGE" Then
                    ' For lottery RANGE and LAST, a parcel qualifies by the batch number of the
                    ' single payment row that top 1 returns for it.
                    sSQL = String.Format("Select * From Parcels AS Par Where LotteryCreditChanged = {0} and (Select top 1 BatchNumber from payments as pay where pay.ParcelNumber = par.ParcelNumber) between {1} and {2};", True, BatchExport.FromBatch, BatchExport.ToBatch)
                ElseIf BatchExport.ExportType = "LAST" Then
                    sSQL = String.Format("Select * From Parcels AS Par Where LotteryCreditChanged = {0} and (Select top 1 BatchNumber from payments as pay where pay.ParcelNumber = par.ParcelNumber) = {1};", True, BatchExport.BatchNumber)
                End If

                oLotteries = cnn.Execute(sSQL)
                nExportRecords = RecordCount(oLotteries)   'called number of times a record was entered
            End If

            If nExportRecords > 0 Then
                ' The value "Desktop" is a marker that means the user's desktop folder plus the
                ' default file name; any other value is used as the full file path.
                Select Case sFileLocation
                    Case "Desktop"
                        If gcExportType = "LOTTERY" Then
                            MsgBox("The file called " & cdSave.FileName & " will be copied to your desktop.", MsgBoxStyle.Information, "Property Tax Collection")
                        Else
                            MsgBox("The file called " & cdSave.FileName & " will be copied to your desktop and your Export Totals Report will automatically run.", MsgBoxStyle.Information, "Property Tax Collection")
                        End If
                        sSaveFileName = System.Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory) & "\" & cdSave.FileName
                    Case Else
                        If gcExportType = "LOTTERY" Then
                            MsgBox("The file called " & cdSave.FileName & " will be copied to your chosen location.", MsgBoxStyle.Information, "Property Tax Collection")
                        Else
                            MsgBox("The file called " & cdSave.FileName & " will be copied to your chosen location and your Export Totals Report will automatically run.", MsgBoxStyle.Information, "Property Tax Collection")
                        End If
                        sSaveFileName = sFileLocation
                End Select
                Dim fiFileCheck As System.IO.FileInfo = New System.IO.FileInfo(sSaveFileName)
                ' Any existing file at the path is deleted before writing, so a successful run
                ' always leaves a file holding only this run's records.
                If fiFileCheck.Exists = True Then fiFileCheck.Delete()
                Dim frmProgressBar As New frmProgress
                frmProgressBar.Show()
                frmProgressBar.ProgressBar1.Minimum = 0
                ' Maximum equals the row count and the loop adds 1 per row, so the bar reaches
                ' Maximum exactly when the last record is written.
                frmProgressBar.ProgressBar1.Maximum = nExportRecords

                'Now write the data for the county export
                FileOpen(1, sSaveFileName, OpenMode.Output, OpenAccess.Write)
                If gcExportType = "COUNTY" Then
                    While Not oPayment.EOF
                        ' Print adds no line terminator, so every field of a record lands on one
                        ' line until the closing PrintLine. Field order and widths define the
                        ' record layout.
                        Print(1, CustumFunctions.PadL(CStr(oPayment.Fields("PR").Value), " ", 1))      'Property Record Identification
                        Print(1, CustumFunctions.PadR(CStr(oPayment.Fields("Par.ParcelNumber").Value), " ", 30))    'Parcel account number
                        Print(1, CustumFunctions.PadL(CStr(oPayment.Fields("BillNumber").Value), " ", 20))                  'Corresponds to "XY/YR TaxYear"
                        Print(1, CustumFunctions.PadL(CStr(oPayment.Fields("ReceiptNumber").Value), " ", 10))
                        Print(1, Format(oPayment.Fields("ReceiptDate").Value, "MMddyyyy"))
                        ' Both amounts are rounded to cents before subtracting, then scaled to
                        ' whole cents. For example, AmountPaid 125.456 becomes 125.46; with
                        ' OtherAmount 10.00 the result is 11546, passed to PadL with width 10.
                        Print(1, CustumFunctions.PadL(CStr(Math.Round((Math.Round(CDbl(oPayment.Fields("AmountPaid").Value), 2) - Math.Round(CDbl(oPayment.Fields("OtherAmount").Value), 2)) * 100, 2)), " ", 10))
                        ' Unlike the paid amount, the refund is scaled to cents without rounding
                        ' first.
                        Print(1, CustumFunctions.PadL(CStr(CDbl(oPayment.Fields("RefundAmount").Value) * 100), " ", 10))
                        ' This optional field inserts 10 extra characters and shifts every later
                        ' column, so the import side must use the same setting.
                        If ServerSettings.ExportOtherPayment = "Y" Then Print(1, CustumFunctions.PadL(CStr(CDbl(oPayment.Fields("OtherAmount").Value) * 100), " ", 10))
                        ' NoNull swaps a database null for vbNullChar before padding, so null text
                        ' fields still take their full width.
                        Print(1, CustumFunctions.PadR(CStr(CustumFunctions.NoNull(oPayment.Fields("CheckNumber").Value, vbNullChar)), " ", 10))
                        Print(1, CustumFunctions.PadR(CStr(CustumFunctions.NoNull(oPayment.Fields("PaidBy").Value, vbNullChar)), " ", 60))
                        Print(1, CustumFunctions.PadR(CStr(CustumFunctions.NoNull(oPayment.Fields("OperatorInitials").Value, vbNullChar)), " ", 3))
                        Print(1, CustumFunctions.PadL(CStr(oPayment.Fields("BatchNumber").Value), " ", 4))
                        Print(1, CustumFunctions.PadL(CStr(oPayment.Fields("TaxYear").Value), " ", 4))
                        ' The local export type decides how the record ends. Original ends the
                        ' line after BankCode, while IncludeTransactionDate adds an 8-character
                        ' transaction date first.
                        If LocalSettings.ExportType = ExportTypes.Original Then
                            PrintLine(1, CustumFunctions.PadL(CustumFunctions.NoNull(oPayment.Fields("BankCode").Value, vbNullChar), " ", 1))
                        ElseIf LocalSettings.ExportType = ExportTypes.IncludeTransactionDate Then
                            Print(1, CustumFunctions.PadL(CustumFunctions.NoNull(oPayment.Fields("BankCode").Value, vbNullChar), " ", 1))
                            PrintLine(1, Format(oPayment.Fields("TransactionDate").Value, "MMddyyyy"))
                        End If
                        oPayment.MoveNext()
                        frmProgressBar.ProgressBar1.Value += 1
                    End While
                End If
                'Code to export Lottery records
                If gcExportType = "LOTTERY" Then
                    While Not oLotteries.EOF
                        ' The lottery record keeps the county field widths so the same columns
                        ' line up. Payment-only fields are written as blanks of the matching
                        ' width.
                        Print(1, CStr("L"))                                                                        'Property Record Identification
                        Print(1, CustumFunctions.PadR(CStr(oLotteries.Fields("ParcelNumber").Value), " ", 30))     'Parcel account number
                        Print(1, CustumFunctions.PadL(CStr(oLotteries.Fields("BillNumber").Value), " ", 20))       'Corresponds to "XY/YR TaxYear"
                        Print(1, CStr("          "))                                                               'blank space - Position 51 to 60
                        Print(1, CStr("        "))                                                                 'leave date field blank
                        ' The credit is rounded to two places and written in cents, so 85.5
                        ' becomes 8550.
                        Print(1, CustumFunctions.PadL(CStr(Math.Round(CDbl(oLotteries.Fields("LotteryCreditClaimed").Value), 2) * 100), " ", 10))       'Lottery credit claimed
                        Print(1, CStr("          "))                                                               'Refund amount
                        ' The blank here keeps the lottery record the same width as a county
                        ' record when the optional other-amount field is switched on.
                        If ServerSettings.ExportOtherPayment = "Y" Then Print(1, CStr("          "))             'Other Amount
                        Print(1, CustumFunctions.PadR(CStr(oLotteries.Fields("PR").Value), " ", 10))               'Property indicator
                        Print(1, CustumFunctions.PadR(CStr(" "), " ", 60))                                         'Taxpayer name
                        Print(1, CStr("   "))                                                                         'Operator initials
                        Print(1, CStr("    "))                                                                       'Batch Number
                        Print(1, CustumFunctions.PadL(CStr(oLotteries.Fields("TaxYear").Value), " ", 4))          'Tax Year
                        ' PrintLine ends the record with a single trailing space.
                        PrintLine(1, CStr(" "))
                        oLotteries.MoveNext()
                        frmProgressBar.ProgressBar1.Value += 1
                    End While
                End If
                FileClose(1)
                frmProgressBar.Close()

                'This code will run the County Export Totals Report
                If gcExportType = "COUNTY" Then
                    ' The totals report runs only for county exports, which matches the messages
                    ' shown earlier.
                    ExportReport(BatchExport.ExportType, CStr(BatchExport.BatchNumber), BatchExport.FromBatch, BatchExport.ToBatch)
                End If

                'Close the recordsets
                If Not oPayment Is Nothing And oPayment.State = ADODB.ObjectStateEnum.adStateOpen Then oPayment.Close()
                If Not oLotteries Is Nothing And oLotteries.State = ADODB.ObjectStateEnum.adStateOpen Then oLotteries.Close()
                oPayment = Nothing
                oLotteries = Nothing
            Else
                'Close the recordsets
                If oPayment.State = ADODB.ObjectStateEnum.adStateOpen Then oPayment.Close()
                oPayment = Nothing
                If oLotteries.State = ADODB.ObjectStateEnum.adStateOpen Then oLotteries.Close()
                oLotteries = Nothing

                ' gnRetVal just stores the MsgBox result.
                gnRetVal = MsgBox("There are no records to export", MsgBoxStyle.Information, "Property Tax Collection")
            End If

        End If

        ' This line is reached after every path except the cancel exit, including a failed batch
        ' check and an empty result. sSaveFileName holds a written file's path only when the
        ' export branch ran.
        If AutoEmailSettings.MailEnabled = True Then MultipleRecipients(sSaveFileName)
    End Sub

    ''' <summary>
    ''' Counts rows by moving through the whole recordset, then leaves the cursor back on the first
    ''' row for the caller. Three rows return 3 with the cursor on row 1.
    ''' </summary>
    Private Function RecordCount(ByRef rs As ADODB.Recordset) As Integer
        Dim i As Integer = 0

        ' An empty recordset returns 0 at once, because MoveFirst is not called on it.
        If rs.EOF Then Return 0

        While Not rs.EOF
            i += 1
            rs.MoveNext()
        End While
        ' The rewind needs a cursor that can move backward. Callers depend on it, since they read
        ' the same recordset from the start afterward.
        rs.MoveFirst()
        Return i

    End Function

    ''' <summary>
    ''' Exports every matching payment, with no PetType filter, as a fixed-width record with dollar
    ''' amounts to two decimals. It always runs ExportReport after a successful write.
    ''' </summary>
    Public Sub ThirdPartyExport()
        'This module is used to create a text file and export payment
        'data for importing into the county system. The file is then fully formated
        'so it is compatiable with the import routine.
        Dim sSaveFileName As String
        Dim cdSave As New System.Windows.Forms.SaveFileDialog 'Overwrite legacy variable name
        Dim sSQL As String
        Dim oPayment As ADODB.Recordset

        cdSave.Title = "Save File As..."
        cdSave.Filter = "Dat File (*.dat)|*.dat"
        cdSave.InitialDirectory = "c:\\"
        cdSave.FileName = "3RDPARTY.dat"
        cdSave.RestoreDirectory = True

        If BatchBeingExportedIsClosed(BatchExport.ExportType, BatchExport.FromBatch, BatchExport.ToBatch, BatchExport.BatchNumber) = True Then
            Dim frmFileLocation As New frmFileExport
            Dim fiFileCheck As System.IO.FileInfo
            Dim sFileLocation As String              'Overwrite legacy variable name
            Dim nExportRecords, nCounter As Integer
            Dim frmProgressBar As New frmProgress

            sSQL = String.Empty
            sSaveFileName = String.Empty

            frmFileLocation.ShowDialog()
            sFileLocation = frmFileLocation.ExportLoc
            If sFileLocation Is Nothing Then Exit Sub

            ' The target path is resolved before the data query, so the message appears even when
            ' there turn out to be no payments.
            Select Case sFileLocation
                Case "Desktop"
                    MsgBox("The file called 3RDPARTY.dat will be copied to your desktop and your Municipality Export Totals Report will automatically print.", MsgBoxStyle.Information, "Property Tax Collection")
                    sSaveFileName = System.Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory) & "\3RDPARTY.dat"
                Case Else
                    MsgBox("The file called 3RDPARTY.dat will be copied to your chosen location and your Export Totals Report will automatically print.", MsgBoxStyle.Information, "Property Tax Collection")

                    sSaveFileName = sFileLocation
            End Select

            ' The existing file is deleted before the query runs, so an empty result leaves no
            ' file at this path.
            fiFileCheck = New System.IO.FileInfo(sSaveFileName)
            nExportRecords = 0

            'Check to see if there are data to export
            oPayment = New ADODB.Recordset

            'Delete old file version if it exists
            If fiFileCheck.Exists = True Then fiFileCheck.Delete()

            If BatchExport.ExportType = "ALL" Then
                sSQL = "Select * From Parcels Par, Payments Pay Where Par.ParcelNumber = Pay.ParcelNumber;"
            ElseIf BatchExport.ExportType = "RANGE" Then
                sSQL = "Select * From Parcels Par, Payments Pay Where Par.ParcelNumber = Pay.ParcelNumber and Pay.BatchNumber >= " & BatchExport.FromBatch & " and Pay.BatchNumber <= " & BatchExport.ToBatch & ";"
            ElseIf BatchExport.ExportType = "LAST" Then
                sSQL = "Select * From Parcels Par, Payments Pay Where Par.ParcelNumber = Pay.ParcelNumber and Pay.BatchNumber = " & BatchExport.BatchNumber & ";"
            End If

            oPayment = cnn.Execute(sSQL)

            ' Rows are counted inline the same way RecordCount does it, then rewound with
            ' MoveFirst before the write loop.
            If Not oPayment.EOF Then
                While Not oPayment.EOF
                    nExportRecords = nExportRecords + 1
                    oPayment.MoveNext()
                End While
                oPayment.MoveFirst()
                'Display progress bar
                frmProgressBar.Show()
                frmProgressBar.ProgressBar1.Minimum = 0
                frmProgressBar.ProgressBar1.Maximum = nExportRecords

                'Now write the data
                FileOpen(1, sSaveFileName, OpenMode.Output, OpenAccess.Write)
                While Not oPayment.EOF
                    '************************************************************
                    'If you edit this section you MUST consider what
                    'changes are necessary to 'the import routine in ReadData
                    'in Base20.
                    '************************************************************
                    Print(1, CustumFunctions.PadR(CStr(oPayment.Fields("Par.ParcelNumber").Value), " ", 30))                'Parcel account number
                    ' The date here includes slashes and takes 10 characters, unlike the
                    ' 8-character county date.
                    Print(1, Format(oPayment.Fields("ReceiptDate").Value, "MM/dd/yyyy"))
                    Print(1, CustumFunctions.PadL(CustumFunctions.NoNull(oPayment.Fields("ReceiptNumber").Value, vbNullChar), " ", 10))
                    ' The bank setting decides how refunds appear. With AmountPaid 100 and
                    ' RefundAmount 15, "Y" writes 100.00 and 15.00; any other value writes a net
                    ' 85.00 followed by 0.
                    If ServerSettings.SendRefundsFromBank = "Y" Then
                        Print(1, CustumFunctions.PadL(Format(CDbl(oPayment.Fields("AmountPaid").Value), "######0.00"), " ", 10))
                        Print(1, CustumFunctions.PadL(Format(CDbl(oPayment.Fields("RefundAmount").Value), "######0.00"), " ", 10))
                    Else
                        Print(1, CustumFunctions.PadL(Format(CDbl(oPayment.Fields("AmountPaid").Value) - CDbl(oPayment.Fields("RefundAmount").Value), "######0.00"), " ", 10))
                        Print(1, CustumFunctions.PadL("0", " ", 10))
                    End If
                    ' OtherAmount is formatted straight from the field value, without CDbl.
                    Print(1, CustumFunctions.PadL(Format(oPayment.Fields("OtherAmount").Value, "######0.00"), " ", 10))
                    Print(1, CustumFunctions.PadR(CustumFunctions.NoNull(oPayment.Fields("RefundType").Value, vbNullChar), " ", 10))
                    Print(1, CustumFunctions.PadR(CustumFunctions.NoNull(oPayment.Fields("OtherDescription").Value, vbNullChar), " ", 50))
                    Print(1, CustumFunctions.PadR(CustumFunctions.NoNull(oPayment.Fields("CheckNumber").Value, vbNullChar), " ", 10))
                    Print(1, CustumFunctions.PadR(CustumFunctions.NoNull(oPayment.Fields("PaidBy").Value, vbNullChar), " ", 60))
                    Print(1, CustumFunctions.PadR(CustumFunctions.NoNull(oPayment.Fields("OperatorInitials").Value, vbNullChar), " ", 3))
                    Print(1, CustumFunctions.PadL(CStr(oPayment.Fields("PetType").Value), " ", 10))                'PET type
                    ' The December postmark flag becomes a one-character Y or N.
                    If oPayment.Fields("PostMarkDecember").Value = True Then
                        Print(1, "Y")                                                                      'Postmark received in post office in December
                    Else
                        Print(1, "N")                                                                      'Postmark received in post office in December
                    End If

                    ' The bank code comes from server settings, so it is the same on every record.
                    Print(1, CustumFunctions.PadL(ServerSettings.BankCode, " ", 1))
                    PrintLine(1, CustumFunctions.PadL(CustumFunctions.NoNull(oPayment.Fields("ReceiptNote").Value, vbNullChar), " ", 50))
                    oPayment.MoveNext()
                    frmProgressBar.ProgressBar1.Value += 1
                End While
                FileClose(1)
                frmProgressBar.Close()
                ExportReport(BatchExport.ExportType, CStr(BatchExport.BatchNumber), BatchExport.FromBatch, BatchExport.ToBatch)
                '~~> Do not change this line of code as it reports upon the success of the export
                fiFileCheck = New System.IO.FileInfo(sSaveFileName)
                '************************************************************

                oPayment.Close()
                oPayment = Nothing
            Else
                ' When there are no rows, no file is opened and no report runs; only the message
                ' is shown.
                oPayment.Close()
                oPayment = Nothing
                gnRetVal = MsgBox("There are no payments to export", MsgBoxStyle.Information, "Property Tax Collection")
            End If

        End If

    End Sub

    ''' <summary>
    ''' Decides whether the requested batches may be exported, by comparing them with
    ''' ServerSettings.BatchNumber, which is treated as the open batch. On refusal it shows a
    ''' message and returns False.
    ''' </summary>
    Private Function BatchBeingExportedIsClosed(ByVal ExportType As String, ByVal FromBatch As String, ByVal ToBatch As String, ByVal BatchNum As String) As Boolean
        Dim sSQL As String
        Dim oPayments As New ADODB.Recordset

        ' An ExportType other than ALL, RANGE or LAST matches no case, so the function returns the
        ' Boolean default False without a message.
        Select Case ExportType
            Case "ALL"
                ' For ALL, the open batch must contain no payments yet; any payment row in it
                ' blocks the export.
                sSQL = "Select * From Payments Where BatchNumber = " & ServerSettings.BatchNumber & ";"

                oPayments = cnn.Execute(sSQL)
                If oPayments.EOF = True Then
                    oPayments.Close()
                    oPayments = Nothing
                    BatchBeingExportedIsClosed = True
                Else
                    oPayments.Close()
                    oPayments = Nothing
                    gnRetVal = MsgBox("All batches must be closed before data can be exported", MsgBoxStyle.Exclamation, "Property Tax Collection")
                    BatchBeingExportedIsClosed = False
                End If
            Case "RANGE"
                ' The range must end before the open batch. With open batch 42, a range ending at
                ' 41 passes and one ending at 42 fails. ToBatch must parse as a number for CDbl.
                If CDbl(ToBatch) < ServerSettings.BatchNumber Then
                    BatchBeingExportedIsClosed = True
                Else
                    gnRetVal = MsgBox("All batches must be closed before data can be exported", MsgBoxStyle.Exclamation, "Property Tax Collection")
                    BatchBeingExportedIsClosed = False
                End If
            Case "LAST"
                ' The single batch must be lower than the open batch number, so exporting the open
                ' batch itself is refused.
                If CDbl(BatchNum) < ServerSettings.BatchNumber Then
                    BatchBeingExportedIsClosed = True
                Else
                    gnRetVal = MsgBox("All batches must be closed before data can be exported", MsgBoxStyle.Exclamation, "Property Tax Collection")
                    BatchBeingExportedIsClosed = False
                End If
        End Select
    End Function


End Module
