''' <summary>
''' The settings and the shared records that the forms pass to each other. Local settings are the
''' program's own (My.Settings); server, municipality and email settings are the single rows of
''' SystemSettings, MunicipalityInfo and AutoEmailSettings in the database that cnn is open on.
''' </summary>
Module modSettings

    ''' <summary>
    ''' Local settings store the export type through SaveLocalSettings and read it back with a cast.
    ''' A saved value therefore maps to the member with the same underlying number: Original is 0
    ''' and IncludeTransactionDate is 1. Reordering or inserting members changes what already saved
    ''' settings mean.
    ''' </summary>
    Public Enum ExportTypes
        Original
        IncludeTransactionDate
    End Enum

    ''' <summary>
    ''' Mirrors per-machine My.Settings values one to one, but some names differ: DatabasePath is
    ''' saved as Database, PreviousYearDatabasePath as PreviousYearDatabase and AutoUpdate as
    ''' CheckForUpdates. A new field must be added to both LoadLocalSettings and SaveLocalSettings,
    ''' or it is lost between runs.
    ''' </summary>
    Public Structure LocalSettingsType
        Dim DatabasePath As String
        Dim PreviousYearDatabasePath As String
        Dim ReportsPath As String
        Dim SearchDefault As String
        Dim ExportDefault As String
        Dim ExportType As ExportTypes
        Dim ThePrinter As String
        Dim PetExe As String
        Dim PreviewReports As Boolean
        Dim PreviewReceipts As Boolean
        Dim OperatorInitials As String
        Dim AutoUpdate As Boolean
    End Structure

    ''' <summary>
    ''' One field per column of the SystemSettings row. Most columns, flags included, are held as
    ''' text. Only BatchNumber, ReceiptNumber, JanPostDate, ReceiptNumberOffset and UseJanPostDate
    ''' are converted to numbers or Boolean on load. In the tests, raising BatchNumber and reloading
    ''' leaves the batches below it closed.
    ''' </summary>
    Public Structure ServerSettingsType
        Dim TaxYear As String
        Dim NumberOfReceiptsToPrint As String
        Dim ReceiptType As String
        Dim ReceiptsPerPage As String
        Dim PrintReceiptByDefault As String
        Dim RealEstateReceiptMessage As String
        Dim PersonalPropertyReceiptMessage As String
        Dim BankAcountNumber As String
        Dim PaymentTypeDefault As String
        Dim BatchNumber As Integer
        Dim BankCode As String
        Dim ReceiptNumber As Integer
        Dim ReceiptNumberOffset As Double
        Dim CreateRefundLotteryCredit As String
        Dim DisplayForceOverpaymentButton As String
        Dim UseSixPayments As String
        Dim SendRefundsFromBank As String
        Dim ExportOtherPayment As String
        Dim UseJanPostDate As Boolean
        Dim JanPostDate As Integer
        Dim BatchEditReportField As String
    End Structure

    ''' <summary>
    ''' Copy of the MunicipalityInfo row. The tests change the row, load it, and then find
    ''' Municipality and County in the address change report heading after "Municipality: ".
    ''' </summary>
    Public Structure MunicipalitySettingsType
        Dim Municipality As String
        Dim County As String
        Dim Treasurer As String
        Dim Address1 As String
        Dim Address2 As String
        Dim City As String
        Dim State As String
        Dim Zip As String
    End Structure

    ''' <summary>
    ''' Copy of the AutoEmailSettings row. With MailEnabled set, the county transfer in the tests
    ''' mails its export file as an attachment through the host in MailSmtpClient, to MailTo, under
    ''' MailSubject.
    ''' </summary>
    Public Structure AutoEmailSettingsType
        Dim MailFrom As String
        Dim MailTo As String
        Dim MailCC As String
        Dim MailSubject As String
        Dim MailBody As String
        Dim MailSmtpClient As String
        Dim MailEnabled As Boolean
    End Structure

    ''' <summary>
    ''' Values handed into the multiple-parcel screen. The structure below carries that screen's
    ''' results back, including the amount still left to post.
    ''' </summary>
    Public Structure DataForMultipleSelectedParcelScreenType
        Dim NumberOfParcelsSelected As Integer
        Dim TotalBalance As Double
        Dim TotalFirst As Double
        Dim TotalSecond As Double
        Dim TotalThird As Double
        Dim TotalFourth As Double
        Dim TotalFifth As Double
        Dim TotalSixth As Double
    End Structure

    Public Structure DataFromMultipleSelectedParcelScreenType
        Dim MultipleParcel As Boolean
        Dim AmountLeftToPost As Double
        Dim PaymentType As String
        Dim CheckNumber As String
        Dim ReceiptDate As String
    End Structure

    ''' <summary>
    ''' One payment as passed between forms. Money amounts are Double, ReceiptDate is text and
    ''' PaymentID is Long.
    ''' </summary>
    Public Structure PaymentType
        Dim Mode As String
        Dim PaymentID As Long
        Dim ParcelNumber As String
        Dim BatchNumber As Integer
        Dim PaidBy As String
        Dim TaxPaid As Double
        Dim RefundAmount As Double
        Dim RefundType As String
        Dim CheckNumber As String
        Dim ReceiptNumber As Integer
        Dim ReceiptDate As String
        Dim OperatorInitials As String
        Dim PetType As String
        Dim OtherAmount As Double
        Dim OtherDescription As String
        Dim PMD As Boolean
    End Structure

    ''' <summary>
    ''' Breakdown of an overpayment into a refund, an optional pet amount and an other amount, each
    ''' with its own type or description field.
    ''' </summary>
    Public Structure OverPaymentType
        Dim Overpayment As Double
        Dim RefundAmount As Double
        Dim CheckOrCash As String
        Dim AddPet As Boolean
        Dim PetType As String
        Dim PetAmount As Double
        Dim OtherAmount As Double
        Dim OtherDescription As String
    End Structure

    ''' <summary>
    ''' Outcome of a county import. When appending, parcels already present are dropped. For
    ''' example, appending a file whose 001-0001 already exists gives NumberOfParcelsDropped 1 and
    ''' DroppedParcelList "001-0001" followed by a line break.
    ''' </summary>
    Public Structure ImportResultsType
        Dim NumberOfParcels As Integer
        Dim NumberOfParcelsImported As Integer
        Dim NumberOfParcelsDropped As Integer
        Dim DroppedParcelList As String
    End Structure

    ''' <summary>
    ''' Both ends are kept as text exactly as entered.
    ''' </summary>
    Public Structure DateRangeType
        Dim FromDate As String
        Dim ToDate As String
    End Structure

    Public Structure BatchRangeType
        Dim FromBatch As String
        Dim ToBatch As String
    End Structure

    ''' <summary>
    ''' ExportType selects the batches: "LAST" takes the single batch in BatchNumber, and "RANGE"
    ''' takes FromBatch through ToBatch. In the tests, "ALL" exported the payments of the closed
    ''' batch.
    ''' </summary>
    Public Structure BatchExportType
        Dim ExportType As String
        Dim BatchNumber As Integer
        Dim FromBatch As String
        Dim ToBatch As String
    End Structure

    ''' <summary>
    ''' Copies My.Settings into LocalSettings. This must run before anything reads LocalSettings.
    ''' </summary>
    Public Sub LoadLocalSettings()
        With My.Settings
            LocalSettings.DatabasePath = .Database
            LocalSettings.PreviousYearDatabasePath = .PreviousYearDatabase
            ' A blank ReportsPath falls back to a Reports folder beside the program. That fallback
            ' is what SaveLocalSettings writes back, so after one save the path is stored
            ' explicitly.
            LocalSettings.ReportsPath = If(String.IsNullOrEmpty(.ReportsPath), Application.StartupPath & "\Reports", .ReportsPath)
            LocalSettings.SearchDefault = .SearchDefault
            LocalSettings.ExportDefault = .ExportDefault
            LocalSettings.ExportType = CType(.ExportType, ExportTypes)
            LocalSettings.ThePrinter = .ThePrinter
            LocalSettings.PetExe = .PetExe
            LocalSettings.PreviewReports = .PreviewReports
            LocalSettings.PreviewReceipts = .PreviewReceipts
            LocalSettings.OperatorInitials = .OperatorInitials
            LocalSettings.AutoUpdate = .CheckForUpdates
        End With
    End Sub

    ''' <summary>
    ''' Writes every LocalSettings field back, so callers change LocalSettings first and then call
    ''' this. Save then writes the values to the user's settings store.
    ''' </summary>
    Public Sub SaveLocalSettings()
        With My.Settings
            .Database = LocalSettings.DatabasePath
            .PreviousYearDatabase = LocalSettings.PreviousYearDatabasePath
            .ReportsPath = LocalSettings.ReportsPath
            .SearchDefault = LocalSettings.SearchDefault
            .ExportDefault = LocalSettings.ExportDefault
            .ExportType = LocalSettings.ExportType
            .ThePrinter = LocalSettings.ThePrinter
            .PetExe = LocalSettings.PetExe
            .PreviewReports = LocalSettings.PreviewReports
            .PreviewReceipts = LocalSettings.PreviewReceipts
            .OperatorInitials = LocalSettings.OperatorInitials
            .CheckForUpdates = LocalSettings.AutoUpdate
            .Save()
        End With
    End Sub

    ''' <summary>
    ''' Opens the single row of a settings table for reading and writing.
    ''' </summary>
    Private Function OpenSettingsRow(ByVal Table As String) As ADODB.Recordset
        ' Every caller uses only the current record right after opening, which is the first row;
        ' the tables are expected to hold a single row. On an empty table the recordset sits at
        ' EOF, and the first field access raises an error. The dynamic cursor with optimistic
        ' locking lets callers assign Fields and call Update. Table is placed into the SQL text as
        ' is, so it must be a bare table name; every caller here passes a literal.
        Dim rs As New ADODB.Recordset
        rs.Open("Select * From " & Table & ";", cnn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Return rs
    End Function

    ''' <summary>
    ''' Reads the SystemSettings row into ServerSettings over the open connection cnn. The copy does
    ''' not follow later changes to the table: the tests update BatchNumber with SQL and then call
    ''' this again so the new batch is seen.
    ''' </summary>
    Public Sub LoadServerSettings()
        Dim rs As ADODB.Recordset = OpenSettingsRow("SystemSettings")
        With ServerSettings
            .TaxYear = NoNull(rs.Fields("TaxYear").Value)
            .NumberOfReceiptsToPrint = NoNull(rs.Fields("NumberOfReceiptsToPrint").Value)
            .ReceiptType = NoNull(rs.Fields("ReceiptType").Value)
            .ReceiptsPerPage = NoNull(rs.Fields("ReceiptsPerPage").Value)
            .PrintReceiptByDefault = NoNull(rs.Fields("PrintReceiptByDefault").Value)
            .RealEstateReceiptMessage = NoNull(rs.Fields("RealEstateReceiptMessage").Value)
            .PersonalPropertyReceiptMessage = NoNull(rs.Fields("PersonalPropertyReceiptMessage").Value)
            .BankAcountNumber = NoNull(rs.Fields("BankAcountNumber").Value)
            .PaymentTypeDefault = NoNull(rs.Fields("PaymentTypeDefault").Value)
            ' The value NoNull returns for "N"c is converted by CInt, which raises an error when
            ' it is not numeric. The load then stops with the earlier fields already replaced.
            .BatchNumber = CInt(NoNull(rs.Fields("BatchNumber").Value, "N"c))
            .BankCode = NoNull(rs.Fields("BankCode").Value)
            .ReceiptNumber = CInt(NoNull(rs.Fields("ReceiptNumber").Value, "N"c))
            .ReceiptNumberOffset = CDbl(NoNull(rs.Fields("ReceiptNumberOffset").Value, "N"c))
            .CreateRefundLotteryCredit = NoNull(rs.Fields("CreateRefundLotteryCredit").Value)
            .DisplayForceOverpaymentButton = NoNull(rs.Fields("DisplayForceOverpaymentButton").Value)
            .UseSixPayments = NoNull(rs.Fields("UseSixPayments").Value)
            .SendRefundsFromBank = NoNull(rs.Fields("SendRefundsFromBank").Value)
            .ExportOtherPayment = NoNull(rs.Fields("ExportOtherPayment").Value)
            ' CBool turns 0 into False and any other number into True. It also accepts the strings
            ' True and False.
            .UseJanPostDate = CBool(NoNull(rs.Fields("UseJanPostDate").Value, "N"c))
            .JanPostDate = CInt(NoNull(rs.Fields("JanPostDate").Value, "N"c))
            .BatchEditReportField = NoNull(rs.Fields("BatchEditReportField").Value)
        End With
        ' The row is only read here, so it is closed without Update.
        rs.Close()
    End Sub

    ''' <summary>
    ''' Writes every ServerSettings field over the SystemSettings row, including fields never set in
    ''' ServerSettings. The safe order is to load first, change fields, then save.
    ''' </summary>
    Public Sub SaveServerSettings()
        Dim rs As ADODB.Recordset = OpenSettingsRow("SystemSettings")
        With ServerSettings
            rs.Fields("TaxYear").Value = .TaxYear
            rs.Fields("NumberOfReceiptsToPrint").Value = .NumberOfReceiptsToPrint
            rs.Fields("ReceiptType").Value = .ReceiptType
            rs.Fields("ReceiptsPerPage").Value = .ReceiptsPerPage
            rs.Fields("PrintReceiptByDefault").Value = .PrintReceiptByDefault
            rs.Fields("RealEstateReceiptMessage").Value = .RealEstateReceiptMessage
            rs.Fields("PersonalPropertyReceiptMessage").Value = .PersonalPropertyReceiptMessage
            rs.Fields("BankAcountNumber").Value = .BankAcountNumber
            rs.Fields("PaymentTypeDefault").Value = .PaymentTypeDefault
            rs.Fields("BatchNumber").Value = .BatchNumber
            rs.Fields("BankCode").Value = .BankCode
            rs.Fields("ReceiptNumber").Value = .ReceiptNumber
            rs.Fields("ReceiptNumberOffset").Value = .ReceiptNumberOffset
            rs.Fields("CreateRefundLotteryCredit").Value = .CreateRefundLotteryCredit
            rs.Fields("DisplayForceOverpaymentButton").Value = .DisplayForceOverpaymentButton
            rs.Fields("UseSixPayments").Value = .UseSixPayments
            rs.Fields("SendRefundsFromBank").Value = .SendRefundsFromBank
            rs.Fields("ExportOtherPayment").Value = .ExportOtherPayment
            rs.Fields("UseJanPostDate").Value = .UseJanPostDate
            rs.Fields("JanPostDate").Value = .JanPostDate
            rs.Fields("BatchEditReportField").Value = .BatchEditReportField
        End With
        ' Update commits the assigned fields; without it the row is not changed.
        rs.Update()
        rs.Close()
    End Sub

    ''' <summary>
    ''' Fills MunicipalitySettings from the MunicipalityInfo row. The tests update the row with SQL
    ''' and call this before rendering the address change report.
    ''' </summary>
    Public Sub LoadMunicipalitySettings()
        Dim rs As ADODB.Recordset = OpenSettingsRow("MunicipalityInfo")
        With MunicipalitySettings
            .Municipality = NoNull(rs.Fields("Municipality").Value)
            .County = NoNull(rs.Fields("County").Value)
            .Treasurer = NoNull(rs.Fields("Treasurer").Value)
            .Address1 = NoNull(rs.Fields("Address1").Value)
            .Address2 = NoNull(rs.Fields("Address2").Value)
            .City = NoNull(rs.Fields("City").Value)
            .State = NoNull(rs.Fields("State").Value)
            .Zip = NoNull(rs.Fields("Zip").Value)
        End With
        rs.Close()
    End Sub

    ''' <summary>
    ''' Overwrites all eight MunicipalityInfo columns from MunicipalitySettings and commits them
    ''' with Update.
    ''' </summary>
    Public Sub SaveMunicipalitySettings()
        Dim rs As ADODB.Recordset = OpenSettingsRow("MunicipalityInfo")
        With MunicipalitySettings
            rs.Fields("Municipality").Value = .Municipality
            rs.Fields("County").Value = .County
            rs.Fields("Treasurer").Value = .Treasurer
            rs.Fields("Address1").Value = .Address1
            rs.Fields("Address2").Value = .Address2
            rs.Fields("City").Value = .City
            rs.Fields("State").Value = .State
            rs.Fields("Zip").Value = .Zip
        End With
        rs.Update()
        rs.Close()
    End Sub

    ''' <summary>
    ''' Fills AutoEmailSettings from its row. Only MailEnabled is converted, through CBool; the
    ''' other fields stay text.
    ''' </summary>
    Public Sub LoadAutoEmailSettings()
        Dim rs As ADODB.Recordset = OpenSettingsRow("AutoEmailSettings")
        With AutoEmailSettings
            .MailFrom = NoNull(rs.Fields("MailFrom").Value)
            .MailTo = NoNull(rs.Fields("MailTo").Value)
            .MailCC = NoNull(rs.Fields("MailCC").Value)
            .MailSubject = NoNull(rs.Fields("MailSubject").Value)
            .MailBody = NoNull(rs.Fields("MailBody").Value)
            .MailSmtpClient = NoNull(rs.Fields("MailSmtpClient").Value)
            .MailEnabled = CBool(NoNull(rs.Fields("MailEnabled").Value, "N"c))
        End With
        rs.Close()
    End Sub

    ''' <summary>
    ''' Overwrites the AutoEmailSettings row from the structure and commits it. MailEnabled is
    ''' written as a Boolean, which CBool reads back on load.
    ''' </summary>
    Public Sub SaveAutoEmailSettings()
        Dim rs As ADODB.Recordset = OpenSettingsRow("AutoEmailSettings")
        With AutoEmailSettings
            rs.Fields("MailFrom").Value = .MailFrom
            rs.Fields("MailTo").Value = .MailTo
            rs.Fields("MailCC").Value = .MailCC
            rs.Fields("MailSubject").Value = .MailSubject
            rs.Fields("MailBody").Value = .MailBody
            rs.Fields("MailSmtpClient").Value = .MailSmtpClient
            rs.Fields("MailEnabled").Value = .MailEnabled
        End With
        rs.Update()
        rs.Close()
    End Sub

End Module
