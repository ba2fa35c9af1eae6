''' <summary>
''' Writes the property tax database out for safekeeping, either as a plain copy of the database
''' file or as a "~"-delimited text file of records tagged by year. For the text form, BackupYears
''' opens file number 1 and MoveYear reads settings, parcels, payments and address changes through
''' the shared connection cnn. Each Move routine formats one line, adds its length to BytesWritten
''' and prints it to file 1. Every line starts with a record type letter (M, S, P, T or A) followed
''' by the year letter, "C" or "P", and a "+" ends the file. DiskIsEmpty, DiskIsAlmostFull and
''' CloseDisk query a WMI disk object and split output across numbered files on drive A:, prompting
''' the user between disks.
''' </summary>
Module modBackup

    ''' <summary>
    ''' One module-wide instance, hidden before each message box in the disk routines and shown
    ''' again afterwards.
    ''' </summary>
    Private frmWait As New frmWait
    Private SimpleDataHasBeenWritten As Boolean = False
    ''' <summary>
    ''' Every field, the last one included, is followed by this character, so each record line ends
    ''' in "~" before its line break. A "~" inside a field value is written as is.
    ''' </summary>
    Private D As String = "~" 'The delimiter for the backup file
    Private PreviousYearExists As Boolean = False
    ''' <summary>
    ''' Number of the current output disk. CloseDisk raises it before prompting, so the second disk
    ''' gets a:\BackupDisk2. As a Byte it cannot pass 255.
    ''' </summary>
    Private DiskNum As Byte = 1
    ''' <summary>
    ''' Running total of the string lengths (characters, not encoded bytes) of the lines printed by
    ''' the Move routines. CloseDisk restarts it at 4.
    ''' </summary>
    Private BytesWritten As Integer = 0
    Private SpaceOnDisk As Integer = 1400000
    ''' <summary>
    ''' MoveYear and the record routines take a parameter of the same name, which hides this field
    ''' inside them.
    ''' </summary>
    Private TheYear As String = "C"
    Private floppy As Boolean

    ''' <summary>
    ''' Copies the database file itself rather than writing the text format. destination is ByRef,
    ''' so when the desktop path is completed with the file name the caller sees the full path. Any
    ''' other value is taken as the full target file path. Shows a message and returns False on any
    ''' exception.
    ''' </summary>
    Public Function Backup(ByRef destination As String) As Boolean
        'Struct the backup routines
        Try

            ' Plain string equality, so only an exact match of the desktop folder path gets the
            ' file name appended.
            If destination = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory).ToString Then
                destination = destination & "\PropertyTaxCollection.mdb"

            End If

            'Copy File
            FileCopy(LocalSettings.DatabasePath, destination)
            MsgBox("Backup Successful!", vbOKOnly, "Backup Database Message")

            Return True
        Catch ex As Exception
            MsgBox("Error while attempting to backup database.  Please contact support.", vbOKOnly, "Backup Database Message")
            Return False
        End Try



    End Function

    ''' <summary>
    ''' Writes the year-end backup file: this year's records ("C"), then the previous-year
    ''' database's ("P") when it exists, and the "+" end line. This year is open again afterwards.
    ''' </summary>
    Public Function BackupYears(ByVal destination As String) As Boolean
        Try
            ' File number 1 is shared with every Move routine and CloseDisk, so it must be open
            ' before MoveYear runs. The Finally block closes it on success or failure.
            FileOpen(1, destination, OpenMode.Output, OpenAccess.Write)
            MoveYear("C")
            ' When no previous-year database file exists, the output holds only the "C" section
            ' and the closing "+".
            If IO.File.Exists(LocalSettings.PreviousYearDatabasePath) Then
                SetupAndOpenConnectionPrevYear()
                MoveYear("P")
            End If
            ' Print adds no line break, so "+" is the last character of the file, right after the
            ' final record's line break.
            Print(1, "+")
            Return True
        Catch ex As Exception
            MsgBox("Error while attempting to backup database.  Please contact support.", vbOKOnly, "Backup Database Message")
            Return False
        Finally
            FileClose(1)
            ' Runs even after an error in the previous-year pass, so the current-year connection
            ' is set up again whatever happened.
            SetupAndOpenConnection()
        End Try
    End Function

    ''' <summary>
    ''' The settings rows, then every parcel, payment and address change of the open database.
    ''' </summary>
    Private Sub MoveYear(ByVal TheYear As String)
        Dim rs As ADODB.Recordset

        ' Order in the file: the M and S settings lines, then P parcel lines, T payment lines and
        ' A address change lines. An empty table writes no lines.
        MoveSimpleData(TheYear)
        rs = cnn.Execute("Select * From Parcels;")
        ' The loops never advance rs themselves. Each record routine calls MoveNext after
        ' printing, and without that call the loop would not end.
        Do While Not rs.EOF
            MoveParcelRecord(rs, TheYear)
        Loop
        rs = cnn.Execute("Select * From Payments;")
        Do While Not rs.EOF
            MovePaymentRecord(rs, TheYear)
        Loop
        rs = cnn.Execute("Select * From ChangedAddresses;")
        Do While Not rs.EOF
            MoveAddressChangeRecord(rs, TheYear)
        Loop
    End Sub

    Public Function DiskIsEmpty(ByRef CancelBackup As Boolean, ByRef disk As Management.ManagementObject) As Boolean

GetUpdates:
        ' Get refreshes the object's properties so they describe the disk now in the drive. The
        ' disk counts as empty only when free space equals total size exactly. CInt throws
        ' OverflowException if either value exceeds Integer.MaxValue.
        disk.Get()
        'compare total disk space to free space
        If CInt(disk("FreeSpace").ToString) = CInt(disk("Size").ToString) Then
            'if disk = empty return true
            Return True
        Else
            'Erase the disk
            'if the user wants to cancel 
            frmWait.Hide()
            ' Any answer other than No falls through to the delete branch.
            gnRetVal = MsgBox("The disk is not empty, would you like to delete the files on the disk?.", vbYesNo + vbCritical + vbQuestion, "Property Tax Collection")

            If gnRetVal = vbNo Then
                'cancel
                frmWait.Hide()
                CancelBackup = True
            Else
                frmWait.Show()
                CancelBackup = False
                ' Deletes every file in the root of drive A:, whichever disk object was passed in.
                ' The function still returns False, so callers get False both after a wipe and
                ' after a cancel and must read CancelBackup to tell the two apart.
                Kill("a:\*.*")
            End If
            Return False

        End If

    End Function

    ''' <summary>
    ''' Returns True when 10000 bytes or less are free, whatever the disk's size.
    ''' </summary>
    Public Function DiskIsAlmostFull(ByRef disk As Management.ManagementObject) As Boolean
GetUpdates:
        ' Re-reads the WMI properties so FreeSpace reflects files written since the object was
        ' fetched.
        disk.Get()
        If CInt(disk("FreeSpace").ToString) > 10000 Then
            Return False
        Else

            Return True

        End If

    End Function

    Private Sub MoveSimpleData(ByVal TheYear As String)

        'Move the x file
        Dim ss As String = ""

        Dim rs As New ADODB.Recordset

        ' Only the current row of MunicipalityInfo is read, and likewise for SystemSettings, so
        ' any further rows are ignored. The first line reads "MC~" for the current year, followed
        ' by eight values that each end in "~".
        rs = cnn.Execute("Select * From MunicipalityInfo;")

        ss = "M" + TheYear + D
        ss += rs.Fields("Treasurer").Value & D
        ss += rs.Fields("Municipality").Value & D
        ss += rs.Fields("Address1").Value & D
        ss += rs.Fields("Address2").Value & D
        ss += rs.Fields("City").Value & D
        ss += rs.Fields("State").Value & D
        ss += rs.Fields("Zip").Value & D
        ss += rs.Fields("County").Value & D & vbNewLine
        rs.Close()


        rs = cnn.Execute("Select * From SystemSettings;")

        ' The S line is appended to ss, so both lines go out in one Print call and one
        ' BytesWritten update.
        ss = ss & "S" & TheYear & D  'Simple data
        ss += rs.Fields("TaxYear").Value & D
        ss += rs.Fields("NumberOfReceiptsToPrint").Value & D
        ss += rs.Fields("ReceiptType").Value & D
        ss += rs.Fields("ReceiptsPerPage").Value & D
        ss += rs.Fields("PrintReceiptByDefault").Value & D
        ss += rs.Fields("RealEstateReceiptMessage").Value & D
        ss += rs.Fields("PersonalPropertyReceiptMessage").Value & D
        ss += rs.Fields("BankAcountNumber").Value & D
        ss += rs.Fields("PaymentTypeDefault").Value & D
        ss += rs.Fields("BatchNumber").Value & D
        ss += rs.Fields("BankCode").Value & D
        ss += rs.Fields("ReceiptNumber").Value & D
        ss += rs.Fields("CreateRefundLotteryCredit").Value & D
        ss += rs.Fields("DisplayForceOverpaymentButton").Value & D
        ss += rs.Fields("UseSixPayments").Value & D
        ss += rs.Fields("SendRefundsFromBank").Value & D & vbNewLine
        rs.Close()

        ' ss.Length covers both lines and their line breaks together.
        BytesWritten = BytesWritten + ss.Length
        Print(1, ss)

    End Sub
    Private Sub MoveParcelRecord(ByRef rs As ADODB.Recordset, ByVal TheYear As String)
        Dim ss As String = ""
        ' Fields are positional with no names, so adding, removing or moving any line shifts every
        ' later field of the P record. BalanceDue is written twice, and both slots count.
        ss = "P" & TheYear & D
        ss += rs.Fields("PR").Value & D
        ss += rs.Fields("ParcelNumber").Value & D
        ss += rs.Fields("LastName").Value & D
        ss += rs.Fields("FirstName").Value & D
        ss += rs.Fields("Address1").Value & D
        ss += rs.Fields("Address2").Value & D
        ss += rs.Fields("City").Value & D
        ss += rs.Fields("State").Value & D
        ss += rs.Fields("Zip").Value & D
        ss += rs.Fields("TotalAcres").Value & D
        ss += rs.Fields("Description1").Value & D
        ss += rs.Fields("Description2").Value & D
        ss += rs.Fields("Description3").Value & D
        ss += rs.Fields("Description4").Value & D
        ss += rs.Fields("Description5").Value & D
        ss += rs.Fields("LandAssessment").Value & D
        ss += rs.Fields("ImprovementAssessment").Value & D
        ss += rs.Fields("TaxAmount").Value & D
        ss += rs.Fields("LotteryCreditCalculated").Value & D
        ss += rs.Fields("LotteryCreditClaimed").Value & D
        ss += rs.Fields("LotteryCreditClaimedOriginal").Value & D
        ss += rs.Fields("LotteryCreditChanged").Value & D
        ss += rs.Fields("PWMCode1").Value & D
        ss += rs.Fields("PWMTax1").Value & D
        ss += rs.Fields("PWMAcres1").Value & D
        ss += rs.Fields("PWMValue1").Value & D
        ss += rs.Fields("PWMDesc1").Value & D
        ss += rs.Fields("PWMCode2").Value & D
        ss += rs.Fields("PWMTax2").Value & D
        ss += rs.Fields("PWMAcres2").Value & D
        ss += rs.Fields("PWMValue2").Value & D
        ss += rs.Fields("PWMDesc2").Value & D
        ss += rs.Fields("SpecialAssessmentCode1").Value & D
        ss += rs.Fields("SpecialAssessmentTax1").Value & D
        ss += rs.Fields("SpecialAssessmentDesc1").Value & D
        ss += rs.Fields("SpecialAssessmentCode2").Value & D
        ss += rs.Fields("SpecialAssessmentTax2").Value & D
        ss += rs.Fields("SpecialAssessmentDesc2").Value & D
        ss += rs.Fields("SpecialAssessmentCode3").Value & D
        ss += rs.Fields("SpecialAssessmentTax3").Value & D
        ss += rs.Fields("SpecialAssessmentDesc3").Value & D
        ss += rs.Fields("SpecialAssessmentCode4").Value & D
        ss += rs.Fields("SpecialAssessmentTax4").Value & D
        ss += rs.Fields("SpecialAssessmentDesc4").Value & D
        ss += rs.Fields("SpecialAssessmentCode5").Value & D
        ss += rs.Fields("SpecialAssessmentTax5").Value & D
        ss += rs.Fields("SpecialAssessmentDesc5").Value & D
        ss += rs.Fields("SpecialAssessmentCode6").Value & D
        ss += rs.Fields("SpecialAssessmentTax6").Value & D
        ss += rs.Fields("SpecialAssessmentDesc6").Value & D
        ss += rs.Fields("SpecialAssessmentCode7").Value & D
        ss += rs.Fields("SpecialAssessmentTax7").Value & D
        ss += rs.Fields("SpecialAssessmentDesc7").Value & D
        ss += rs.Fields("SpecialAssessmentCode8").Value & D
        ss += rs.Fields("SpecialAssessmentTax8").Value & D
        ss += rs.Fields("SpecialAssessmentDesc8").Value & D
        ss += rs.Fields("SpecialAssessmentCode9").Value & D
        ss += rs.Fields("SpecialAssessmentTax9").Value & D
        ss += rs.Fields("SpecialAssessmentDesc9").Value & D
        ss += rs.Fields("SpecialAssessmentCode10").Value & D
        ss += rs.Fields("SpecialAssessmentTax10").Value & D
        ss += rs.Fields("SpecialAssessmentDesc10").Value & D
        ss += rs.Fields("BalanceDue").Value & D
        ss += rs.Fields("BillNumber").Value & D
        ss += rs.Fields("BalanceDue").Value & D
        ss += rs.Fields("TaxYear").Value & D
        ss += rs.Fields("DelinquentCode").Value & D
        ss += rs.Fields("FirstPayment").Value & D
        ss += rs.Fields("SecondPayment").Value & D
        ss += rs.Fields("ThirdPayment").Value & D
        ' The fourth to sixth payments go through NoNull with "N"c as its second argument, unlike
        ' the first three.
        ss += NoNull(rs.Fields("FourthPayment").Value, "N"c) & D
        ss += NoNull(rs.Fields("FifthPayment").Value, "N"c) & D
        ss += NoNull(rs.Fields("SixthPayment").Value, "N"c) & D
        ss += rs.Fields("EFMV").Value & D
        ' PhysicalAddress goes through NoNull with its default second argument.
        ss += NoNull(rs.Fields("PhysicalAddress").Value) & D & vbNewLine

        BytesWritten = BytesWritten + ss.Length
        Print(1, ss)
        ' Advancing here is what moves MoveYear's parcel loop on.
        rs.MoveNext()
    End Sub

    Private Sub MovePaymentRecord(ByRef rs As ADODB.Recordset, ByVal TheYear As String)
        Dim ss As String = ""
        ' T lines follow the same positional rule: the field order below is the record layout.
        ss = "T" & TheYear & D
        ss += rs.Fields("BatchNumber").Value & D
        ss += rs.Fields("ParcelNumber").Value & D
        ss += rs.Fields("ReceiptNumber").Value & D
        ss += rs.Fields("ReceiptDate").Value & D
        ss += rs.Fields("CheckNumber").Value & D
        ss += rs.Fields("OperatorInitials").Value & D
        ss += rs.Fields("AmountPaid").Value & D
        ss += rs.Fields("RefundAmount").Value & D
        ss += rs.Fields("RefundType").Value & D
        ss += rs.Fields("OtherAmount").Value & D
        ss += rs.Fields("OtherDescription").Value & D
        ss += rs.Fields("PaidBy").Value & D
        ss += rs.Fields("PetType").Value & D
        ss += rs.Fields("PostMarkDecember").Value & D
        ss += rs.Fields("BankCode").Value & D
        ss += rs.Fields("ReceiptNote").Value & D & vbNewLine

        BytesWritten = BytesWritten + ss.Length
        Print(1, ss)
        rs.MoveNext()
    End Sub


    Private Sub MoveAddressChangeRecord(ByRef rs As ADODB.Recordset, ByVal TheYear As String)
        Dim ss As String = ""
        ss = "A" & TheYear & D
        ss += rs.Fields("ParcelNumber").Value & D
        ss += rs.Fields("OldLastName").Value & D
        ss += rs.Fields("OldFirstName").Value & D
        ss += rs.Fields("OldAddress1").Value & D
        ss += rs.Fields("OldAddress2").Value & D
        ss += rs.Fields("OldCity").Value & D
        ss += rs.Fields("OldState").Value & D
        ss += rs.Fields("OldZip").Value & D
        ss += rs.Fields("OldPhysicalAddress").Value & D
        ss += rs.Fields("NewLastName").Value & D
        ss += rs.Fields("NewFirstName").Value & D
        ss += rs.Fields("NewAddress1").Value & D
        ss += rs.Fields("NewAddress2").Value & D
        ss += rs.Fields("NewCity").Value & D
        ss += rs.Fields("NewState").Value & D
        ss += rs.Fields("NewZip").Value & D
        ss += rs.Fields("NewPhysicalAddress").Value & D
        ' A missing change date is written as today's short date in the current culture, so every
        ' A line carries a date.
        If IsDBNull(rs.Fields("Date").Value) Then
            ss += Now.ToShortDateString & D & vbNewLine
        Else
            ss += rs.Fields("Date").Value & D & vbNewLine
        End If


        BytesWritten = BytesWritten + ss.Length
        Print(1, ss)
        ' Advancing here is what moves MoveYear's address change loop on.
        rs.MoveNext()
    End Sub

    ''' <summary>
    ''' Ends the current disk file with "+", asks for the next disk and opens a:\BackupDiskN on it.
    ''' Returns False only when that disk is not empty and the user declines to delete its files,
    ''' and in that case no new file is open.
    ''' </summary>
    Private Function CloseDisk(ByRef disk As Management.ManagementObject) As Boolean

        Print(1, "+")
        FileClose(1)
        DiskNum = DiskNum + 1
        frmWait.Hide()
        gnRetVal = MsgBox("Insert floppy disk " & DiskNum, vbInformation, "Property Tax Collection")
        frmWait.Show()

GetUpdates:
        ' Starts True, but it is only read when DiskIsEmpty returns False, and every False path
        ' sets it.
        Dim ba As Boolean = True
        If DiskIsEmpty(ba, disk) = False Then
            If ba = True Then
                frmWait.Hide()
                gnRetVal = MsgBox("Backup cancelled by user", vbExclamation, "Property Tax Collection")
                Application.DoEvents()
                Return False
            End If
        End If
        ' After a wipe, DiskIsEmpty is not called again, so the file is opened straight after
        ' Kill.
        FileOpen(1, "a:\BackupDisk" & DiskNum, OpenMode.Output, OpenAccess.Write)
        ' The first line of each disk file is its disk number, written with a line break by
        ' PrintLine.
        PrintLine(1, DiskNum)
        BytesWritten = 4
        Application.DoEvents()
        Return True

    End Function

End Module
