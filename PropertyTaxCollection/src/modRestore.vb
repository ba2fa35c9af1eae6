' Restores the tax database in one of two ways: Restore copies a whole database file over the
' local one, while RestoreYears rebuilds it from a "~"-delimited text backup. RestoreYears empties
' three tables and then reads the backup line by line, sending each record to the Restore routine
' for its table. Each of those routines writes one row through the shared connection cnn. The
' module field TheYear tracks which database cnn is writing to. The first previous-year record
' calls SwitchToPrevDB, which points cnn at the previous-year database, and the Finally block
' always reopens the current-year connection.
Option Explicit On

Imports System.IO

Module modRestore
    Private floppy As Boolean
    Private frmWait As New frmWait
    ''' <summary>
    ''' Delimiter passed to every CustumFunctions.GetNextField call, so it must match the character
    ''' that separates fields in the backup text.
    ''' </summary>
    Private D As String = "~"
    Private PreviousYearExists As Boolean = False
    Private DiskNum As Byte = 1
    ''' <summary>
    ''' "C" while records go to the current-year database and "P" after SwitchToPrevDB. RestoreYears
    ''' tests it so the switch happens at most once per run, and resets it at the start of each run.
    ''' </summary>
    Private TheYear As String = "C"

    'never create a backup disk called BackupDisk +(1,2,3,4,5) in the root directory,
    'cause it WILL get deleted on the cleanup
    Private BackupDisk1 As New System.IO.FileInfo("a:\BackupDisk1")
    Private BackupDisk2 As New System.IO.FileInfo("a:\BackupDisk2")
    Private BackupDisk3 As New System.IO.FileInfo("a:\BackupDisk3")
    Private BackupDisk4 As New System.IO.FileInfo("a:\BackupDisk4")
    Private BackupDisk5 As New System.IO.FileInfo("a:\BackupDisk5")
    Private BackupDisk6 As New System.IO.FileInfo("a:\BackupDisk6")
    Private BackupDisk7 As New System.IO.FileInfo("a:\BackupDisk7")
    Private BackupDisk8 As New System.IO.FileInfo("a:\BackupDisk8")
    Private BackupDisk9 As New System.IO.FileInfo("a:\BackupDisk9")
    Private BackupDisk10 As New System.IO.FileInfo("a:\BackupDisk10")

    ''' <summary>
    ''' Module field initializers run once, when the module is first used, so these hold the
    ''' LocalSettings paths as they were at that moment.
    ''' </summary>
    Private PreviousYearDatabasePath As String = LocalSettings.DatabasePath
    Private PreviousYearDatabaseFileInfo As New FileInfo(LocalSettings.PreviousYearDatabasePath)


    'modified to take the source location from the user and pass it
    'since users may not want to/or cannot put the file on the Desktop.
    Public Function Restore(ByRef source As String) As Boolean
        Try
            ' The default file name is appended only when source is exactly the desktop folder
            ' path. For example, a desktop of "C:\Users\x\Desktop" becomes
            ' "C:\Users\x\Desktop\PropertyTaxCollection.mdb". Any other source is taken as the
            ' full path of the file to copy. Because source is ByRef, the caller sees the appended
            ' name.
            If source = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory).ToString Then
                source = source & "\PropertyTaxCollection.mdb"
                ' No Return runs on this path, so the function gives the Boolean default False,
                ' the same result the Catch gives on an error.
                If File.Exists(source) = False Then
                    MsgBox(("A backup database file does not exist on the Desktop, please run the backup process first."), , "Restore Database Message")
                    Exit Function
                End If
            End If

            ' Overwrites the live database file. An exception from the copy, such as a missing
            ' source file or a target in use, goes to the Catch below.
            FileCopy(source, LocalSettings.DatabasePath)
            Return True

        Catch ex As Exception
            MsgBox("Error while attempting to restore database.  Please contact support.", , "Restore Database Message")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Reads a year-end backup file (modBackup.BackupYears): its "C" records replace this year's
    ''' data, and the first "P" record moves the rest into the previous-year database
    ''' (SwitchToPrevDB). The "+" and disk number lines are skipped. This year is open afterwards.
    ''' </summary>
    Public Function RestoreYears(ByVal source As String) As Boolean
        Dim line As String
        Dim code As String

        Try
            ' Resetting to "C" makes a repeated call start in the current-year database even if an
            ' earlier run ended after switching.
            TheYear = "C"
            ' Clearing happens before the file is even opened. If reading later fails, the current
            ' database keeps only the rows written up to the failure.
            EmptyDB("C")
            ' File number 1 is fixed here and is released by the Finally block whether or not the
            ' loop finishes.
            FileOpen(1, source, OpenMode.Input, OpenAccess.Read)
            Do Until EOF(1)
                line = LineInput(1)
                ' The first field is the record type and the year, e.g. "PC" or "TP".
                code = CustumFunctions.GetNextField(line, D)
                ' Only two-character codes are dispatched, and every other line is ignored. For
                ' example, "PC" adds a parcel to the current year and "TP" adds a payment to the
                ' previous year.
                If Len(code) = 2 Then
                    ' The switch runs before the Select, so the record that triggers it is the
                    ' first one written to the previous-year database. Once TheYear is "P", any
                    ' later record, even one ending in "C", also goes to the previous-year
                    ' database.
                    If Right(code, 1) = "P" And TheYear = "C" Then SwitchToPrevDB()
                    ' The first letter picks the target table, and an unknown letter is skipped
                    ' without error. "M" and "S" records overwrite settings in whichever database
                    ' cnn is open on at that point.
                    Select Case Left(code, 1)
                        Case "M" : RestoreMuniInfo(line)
                        Case "S" : RestoreSysInfo(line)
                        Case "P" : RestoreParcel(line)
                        Case "T" : RestorePayment(line)
                        Case "A" : RestoreAddressChange(line)
                    End Select
                End If
            Loop
            Return True
        Catch ex As Exception
            ' Any exception from a Restore routine or a bad file stops the remaining lines. Rows
            ' already written are kept, because nothing is undone.
            MsgBox("Error while attempting to restore database.  Please contact support.", , "Restore Database Message")
            Return False
        Finally
            FileClose(1)
            ' Runs on success and on failure alike, so cnn ends on the current-year database even
            ' after SwitchToPrevDB has redirected it.
            SetupAndOpenConnection()
        End Try
    End Function

    ''' <summary>
    ''' Deletes every row of the three per-parcel tables in whichever database cnn is open on at
    ''' call time. The CorP argument does not affect which database that is. MunicipalityInfo and
    ''' SystemSettings are not cleared, because their restore routines update the existing row
    ''' instead of adding one.
    ''' </summary>
    Private Sub EmptyDB(ByVal CorP As String)
        Dim rsBackup As New ADODB.Recordset
        Dim insertstr As String
        insertstr = "Delete From ChangedAddresses;"
        ' Execute returns a recordset for the delete, which is assigned but never read.
        rsBackup = cnn.Execute(insertstr)

        insertstr = "Delete From Payments;"
        rsBackup = cnn.Execute(insertstr)

        insertstr = "Delete From Parcels;"
        rsBackup = cnn.Execute(insertstr)

    End Sub

    ''' <summary>
    ''' Overwrites the row the recordset opens on, without AddNew, so MunicipalityInfo must already
    ''' contain a row. Each GetNextField call takes the next field from the line, which is passed
    ''' ByRef so the same line can be read across calls.
    ''' </summary>
    Private Sub RestoreMuniInfo(ByRef line As String)
        Dim rsBackup As New ADODB.Recordset
        Dim insertstr As String

        insertstr = "Select * From MunicipalityInfo;"
        ' A dynamic cursor with optimistic locking gives an updatable recordset, which Update
        ' below needs.
        rsBackup.Open(insertstr, cnn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

        ' The order of these assignments is the field order of an "M" record. Inserting or moving
        ' one line shifts every later column.
        rsBackup.Fields("Treasurer").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("Municipality").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("Address1").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("Address2").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("City").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("State").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("Zip").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("County").Value = CustumFunctions.GetNextField(line, D)
        ' Values are assigned as strings, and ADO converts them to the column types. A value that
        ' cannot be converted raises an error, and RestoreYears catches it.
        rsBackup.Update()
        rsBackup.Close()

    End Sub

    ''' <summary>
    ''' Same pattern as RestoreMuniInfo. It updates the existing SystemSettings row with sixteen
    ''' fields taken in the order of an "S" record.
    ''' </summary>
    Private Sub RestoreSysInfo(ByRef line As String)
        Dim rsBackup As New ADODB.Recordset
        Dim insertstr As String

        insertstr = "Select * From SystemSettings;"
        rsBackup.Open(insertstr, cnn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

        rsBackup.Fields("TaxYear").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("NumberOfReceiptsToPrint").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("ReceiptType").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("ReceiptsPerPage").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("PrintReceiptByDefault").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("RealEstateReceiptMessage").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("PersonalPropertyReceiptMessage").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("BankAcountNumber").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("PaymentTypeDefault").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("BatchNumber").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("BankCode").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("ReceiptNumber").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("CreateRefundLotteryCredit").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("DisplayForceOverpaymentButton").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("UseSixPayments").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("SendRefundsFromBank").Value = CustumFunctions.GetNextField(line, D)

        rsBackup.Update()
        rsBackup.Close()

    End Sub


    ''' <summary>
    ''' Appends one Parcels row from a "P" record. The order of the assignments below must match the
    ''' order of fields in the record.
    ''' </summary>
    Private Sub RestoreParcel(ByRef line As String)
        Dim rsBackup As New ADODB.Recordset
        Dim insertstr As String

        ' "Where 1=2" matches no rows, so the recordset carries the table's columns without
        ' loading existing parcels, and AddNew can append to it.
        insertstr = "Select * From Parcels Where 1=2;"
        rsBackup.Open(insertstr, cnn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

        rsBackup.AddNew()

        ' These two columns are fixed at 1 and take no field from the line, so the first field of
        ' the record goes to PR.
        rsBackup.Fields("MunicipalityID").Value = 1
        rsBackup.Fields("SystemID").Value = 1
        rsBackup.Fields("PR").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("ParcelNumber").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("LastName").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("FirstName").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("Address1").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("Address2").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("City").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("State").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("Zip").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("TotalAcres").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("Description1").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("Description2").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("Description3").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("Description4").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("Description5").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("LandAssessment").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("ImprovementAssessment").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("TaxAmount").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("LotteryCreditCalculated").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("LotteryCreditClaimed").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("LotteryCreditClaimedOriginal").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("LotteryCreditChanged").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("PWMCode1").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("PWMTax1").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("PWMAcres1").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("PWMValue1").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("PWMDesc1").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("PWMCode2").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("PWMTax2").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("PWMAcres2").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("PWMValue2").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("PWMDesc2").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("SpecialAssessmentCode1").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("SpecialAssessmentTax1").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("SpecialAssessmentDesc1").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("SpecialAssessmentCode2").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("SpecialAssessmentTax2").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("SpecialAssessmentDesc2").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("SpecialAssessmentCode3").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("SpecialAssessmentTax3").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("SpecialAssessmentDesc3").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("SpecialAssessmentCode4").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("SpecialAssessmentTax4").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("SpecialAssessmentDesc4").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("SpecialAssessmentCode5").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("SpecialAssessmentTax5").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("SpecialAssessmentDesc5").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("SpecialAssessmentCode6").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("SpecialAssessmentTax6").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("SpecialAssessmentDesc6").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("SpecialAssessmentCode7").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("SpecialAssessmentTax7").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("SpecialAssessmentDesc7").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("SpecialAssessmentCode8").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("SpecialAssessmentTax8").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("SpecialAssessmentDesc8").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("SpecialAssessmentCode9").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("SpecialAssessmentTax9").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("SpecialAssessmentDesc9").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("SpecialAssessmentCode10").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("SpecialAssessmentTax10").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("SpecialAssessmentDesc10").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("BalanceDue").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("BillNumber").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("BalanceDue").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("TaxYear").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("DelinquentCode").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("FirstPayment").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("SecondPayment").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("ThirdPayment").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("FourthPayment").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("FifthPayment").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("SixthPayment").Value = CustumFunctions.GetNextField(line, D)
        ' EFMV and PhysicalAddress are the last two fields. Anything after them on the line is not
        ' read.
        rsBackup.Fields("EFMV").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("PhysicalAddress").Value = CustumFunctions.GetNextField(line, D)

        rsBackup.Update()
        rsBackup.Close()

    End Sub

    ''' <summary>
    ''' Appends one Payments row. Its sixteen fields run in record order from BatchNumber to
    ''' ReceiptNote.
    ''' </summary>
    Private Sub RestorePayment(ByRef line As String)
        Dim rsBackup As New ADODB.Recordset
        Dim insertstr As String

        ' An empty recordset opened only to append, as in RestoreParcel.
        insertstr = "Select * From Payments Where 1=2;"
        rsBackup.Open(insertstr, cnn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

        rsBackup.AddNew()
        rsBackup.Fields("BatchNumber").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("ParcelNumber").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("ReceiptNumber").Value = CustumFunctions.GetNextField(line, D)
        ' ReceiptDate, like every other field here, is assigned from text. Its format must be one
        ' that ADO can convert to the column type, or Update fails.
        rsBackup.Fields("ReceiptDate").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("CheckNumber").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("OperatorInitials").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("AmountPaid").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("RefundAmount").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("RefundType").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("OtherAmount").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("OtherDescription").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("PaidBy").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("PetType").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("PostMarkDecember").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("BankCode").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("ReceiptNote").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Update()
        rsBackup.Close()

    End Sub

    ''' <summary>
    ''' Appends one ChangedAddresses row with eighteen fields: the parcel number, the old name and
    ''' address, the new name and address, and a date.
    ''' </summary>
    Private Sub RestoreAddressChange(ByRef line As String)
        Dim rsBackup As New ADODB.Recordset
        Dim insertstr As String

        ' An empty recordset opened only to append, as in RestoreParcel.
        insertstr = "Select * From ChangedAddresses Where 1=2;"
        rsBackup.Open(insertstr, cnn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

        rsBackup.AddNew()
        rsBackup.Fields("ParcelNumber").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("OldLastName").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("OldFirstName").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("OldAddress1").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("OldAddress2").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("OldCity").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("OldState").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("OldZip").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("OldPhysicalAddress").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("NewLastName").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("NewFirstName").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("NewAddress1").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("NewAddress2").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("NewCity").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("NewState").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("NewZip").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Fields("NewPhysicalAddress").Value = CustumFunctions.GetNextField(line, D)
        ' The date is the last field of an "A" record.
        rsBackup.Fields("Date").Value = CustumFunctions.GetNextField(line, D)
        rsBackup.Update()
        rsBackup.Close()

    End Sub

    ''' <summary>
    ''' Redirects cnn to the previous-year database, creating that file first if needed. It leaves
    ''' the database's three per-parcel tables empty, ready for the "P" records that follow.
    ''' </summary>
    Private Sub SwitchToPrevDB()
        ' Set first, so the check in RestoreYears will not call this again during the same run.
        TheYear = "P"

        ' Built at call time, so it reflects whether the file exists now, not when the module was
        ' first used.
        Dim PreviousDB As New FileInfo(LocalSettings.PreviousYearDatabasePath)

        'check for the previous years database, if it exists,
        'use it, otherwise, copy the current one as the template for the
        'next year.   
        If PreviousDB.Exists Then
            ' Emptying after connecting clears rows left in the three per-parcel tables by an
            ' earlier restore into the same file.
            SetupAndOpenConnectionPrevYear()
            Call EmptyDB("P") 'Clean the database in case this is a re-run
        Else
            'copy current db as the next tax year database
            FileCopy(LocalSettings.DatabasePath, LocalSettings.PreviousYearDatabasePath)

            ' The file copied above is the current database as it stands mid-restore, including
            ' any rows this run has already written. EmptyDB then clears its parcels, payments and
            ' address changes, but MunicipalityInfo and SystemSettings keep their copied values
            ' until "M" or "S" records overwrite them.
            SetupAndOpenConnectionPrevYear()
            Call EmptyDB("P") 'Clean the database in case this is a re-run
        End If
    End Sub

    ''' <summary>
    ''' Checks each of the ten fixed names in the root of C: and deletes only those that exist, so a
    ''' missing file is skipped. There is no handler here, so a file that cannot be deleted, such as
    ''' a read-only one or one in use, raises an error out of this Sub.
    ''' </summary>
    Private Sub CleanUp()

        'Cleans up all the temp datafiles created in case the restore was canceled or had errors
        Dim dskcBackupDisk1 As New FileInfo("c:\BackupDisk1")
        Dim dskcBackupDisk2 As New FileInfo("c:\BackupDisk2")
        Dim dskcBackupDisk3 As New FileInfo("c:\BackupDisk3")
        Dim dskcBackupDisk4 As New FileInfo("c:\BackupDisk4")
        Dim dskcBackupDisk5 As New FileInfo("c:\BackupDisk5")
        Dim dskcBackupDisk6 As New FileInfo("c:\BackupDisk6")
        Dim dskcBackupDisk7 As New FileInfo("c:\BackupDisk7")
        Dim dskcBackupDisk8 As New FileInfo("c:\BackupDisk8")
        Dim dskcBackupDisk9 As New FileInfo("c:\BackupDisk9")
        Dim dskcBackupDisk10 As New FileInfo("c:\BackupDisk10")

        'Delete the BackupDisk files from the disk
        If dskcBackupDisk1.Exists Then dskcBackupDisk1.Delete()
        If dskcBackupDisk2.Exists Then dskcBackupDisk2.Delete()
        If dskcBackupDisk3.Exists Then dskcBackupDisk3.Delete()
        If dskcBackupDisk4.Exists Then dskcBackupDisk4.Delete()
        If dskcBackupDisk5.Exists Then dskcBackupDisk5.Delete()
        If dskcBackupDisk6.Exists Then dskcBackupDisk6.Delete()
        If dskcBackupDisk7.Exists Then dskcBackupDisk7.Delete()
        If dskcBackupDisk8.Exists Then dskcBackupDisk8.Delete()
        If dskcBackupDisk9.Exists Then dskcBackupDisk9.Delete()
        If dskcBackupDisk10.Exists Then dskcBackupDisk10.Delete()
    End Sub
End Module
