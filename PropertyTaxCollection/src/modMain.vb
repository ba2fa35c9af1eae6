Imports System.IO

''' <summary>
''' The program's start, the global connection and the globals that the forms and modules share.
''' </summary>
Module modMain

    Public cnn As ADODB.Connection

    Public LocalSettings As LocalSettingsType
    Public ServerSettings As ServerSettingsType
    Public MunicipalitySettings As MunicipalitySettingsType
    Public AutoEmailSettings As AutoEmailSettingsType

    Public DataForMultipleSelectedParcelScreen As DataForMultipleSelectedParcelScreenType
    Public DataFromMultipleSelectedParcelScreen As DataFromMultipleSelectedParcelScreenType
    Public Payment As PaymentType
    Public OverPayment As OverPaymentType
    Public ImportResults As ImportResultsType
    Public DateRange As DateRangeType
    Public BatchRange As BatchRangeType
    Public BatchExport As BatchExportType

    Public gnRetVal As Integer
    Public gcParcelToProcess As String = ""
    Public gnSelectedBatchNumber As Integer
    Public gcExportType As String = ""
    Public gcImportFile As String = ""
    Public gcImportCountyOrThirdParty As String = ""
    Public glVoidedPayment As Boolean
    Public gcVoidedPaymentText As String = "VOIDED"
    Public glReturnToParcel As Boolean
    Public glUseOtherBatch As Boolean
    Public glPreviousYearMode As Boolean
    Public glOverPaymentWasForced As Boolean
    Public glLastParcelInMultiParcel As Boolean
    Public glViewParcelOnly As Boolean
    Public gcParcelXofY As String = ""
    Public gcCurrentParcel As Integer
    Public gcRefundType As String = ""
    Public gcPaidBy As String = ""
    Public gcReceiptNote As String = ""
    Public gcReceiptDate As String = ""
    Public gcOperatorInitials As String = ""
    Public glPrintReceipt As Boolean
    Public glPMW As Boolean
    Public gvPaidByOverride As Object = ""
    Public gcPropertyType As String = ""
    Public gcZipStart As String = ""
    Public gcZipEnd As String = ""

    Public Sub Main()
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)

        LoadLocalSettings()
        ' A first start has no database: the user creates or opens one before the main window.
        If String.IsNullOrEmpty(LocalSettings.DatabasePath) OrElse Not File.Exists(LocalSettings.DatabasePath) Then
            If New frmDBSetup().ShowDialog() <> DialogResult.OK Then Exit Sub
        End If

        SetupAndOpenConnection()
        Application.Run(My.Forms.frmMain)
    End Sub

    Public Function ConnectionString(ByVal DatabasePath As String) As String
        Return "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DatabasePath
    End Function

    ''' <summary>
    ''' Opens cnn on the current year's database, brings its design up to date and loads the
    ''' settings that it holds.
    ''' </summary>
    Public Sub SetupAndOpenConnection()
        OpenConnection(LocalSettings.DatabasePath)
        InitXpo()
        glPreviousYearMode = False
        LoadServerSettings()
        LoadMunicipalitySettings()
        LoadAutoEmailSettings()
    End Sub

    Public Sub SetupAndOpenConnectionPrevYear()
        OpenConnection(LocalSettings.PreviousYearDatabasePath)
    End Sub

    ''' <summary>
    ''' Closes cnn if open, brings the database's design up to date (revision 3.2.34: an older
    ''' previous-year file too gets the columns the program reads) and opens cnn on it.
    ''' </summary>
    Private Sub OpenConnection(ByVal DatabasePath As String)
        If cnn IsNot Nothing AndAlso cnn.State <> ADODB.ObjectStateEnum.adStateClosed Then cnn.Close()
        modDatabase.CheckDbSchema(ConnectionString(DatabasePath))
        cnn = New ADODB.Connection
        cnn.Open(ConnectionString(DatabasePath))
    End Sub

    Public Function PaymentsExist(ByVal BatchNumber As Integer) As Boolean
        Dim rs As ADODB.Recordset = cnn.Execute("Select Count(*) As NumberOfPayments From Payments Where BatchNumber = " & BatchNumber & ";")
        Return CInt(rs.Fields("NumberOfPayments").Value) > 0
    End Function

    Public Sub IncrementBatchNumber()
        LoadServerSettings()
        ServerSettings.BatchNumber += 1
        SaveServerSettings()
    End Sub

    Public Sub IncrementReceiptNumber()
        LoadServerSettings()
        ServerSettings.ReceiptNumber += 1
        SaveServerSettings()
    End Sub

    ''' <summary>
    ''' Returns the receipt number to use now and stores the next one.
    ''' </summary>
    Public Function IncrementReceiptNumberAndReturnReceiptNumber() As Integer
        LoadServerSettings()
        Dim ReceiptNumber As Integer = ServerSettings.ReceiptNumber
        ServerSettings.ReceiptNumber += 1
        SaveServerSettings()
        Return ReceiptNumber
    End Function

    ''' <summary>
    ''' Adds one row to Payments, with the desk's bank code, and returns its PaymentID.
    ''' </summary>
    Public Function CreatePayment(ByVal ParcelNumber As String, ByVal PaidBy As String, ByVal CheckNumber As String, ByVal AmountPaid As Double, _
                                  ByVal BatchNumber As Integer, ByVal ReceiptNumber As Integer, ByVal ReceiptDate As Date, ByVal TransactionDate As Date, _
                                  ByVal PetType As String, ByVal OperatorInitials As String, ByVal RefundAmount As Double, ByVal RefundType As String, _
                                  ByVal OtherAmount As Double, ByVal OtherDescription As String, ByVal PostMarkDecember As Boolean, ByVal ReceiptNote As String) As Integer
        Dim rs As New ADODB.Recordset

        rs.Open("Select * From Payments Where 1=2;", cnn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        rs.AddNew()
        rs.Fields("ParcelNumber").Value = ParcelNumber
        rs.Fields("PaidBy").Value = PaidBy
        rs.Fields("CheckNumber").Value = CheckNumber
        rs.Fields("AmountPaid").Value = AmountPaid
        rs.Fields("BatchNumber").Value = BatchNumber
        rs.Fields("ReceiptNumber").Value = ReceiptNumber
        rs.Fields("ReceiptDate").Value = ReceiptDate
        rs.Fields("TransactionDate").Value = TransactionDate
        rs.Fields("PetType").Value = PetType
        rs.Fields("OperatorInitials").Value = OperatorInitials
        rs.Fields("RefundAmount").Value = RefundAmount
        rs.Fields("RefundType").Value = RefundType
        rs.Fields("OtherAmount").Value = OtherAmount
        rs.Fields("OtherDescription").Value = OtherDescription
        rs.Fields("PostMarkDecember").Value = PostMarkDecember
        rs.Fields("ReceiptNote").Value = ReceiptNote
        rs.Fields("BankCode").Value = ServerSettings.BankCode
        rs.Update()
        CreatePayment = rs.Fields("PaymentID").Value
        rs.Close()
    End Function

    ''' <summary>
    ''' Sets Parcels.BalanceDue to the tax bill less the taxes paid, counted as frmProcess shows
    ''' them: tax less lottery credit plus specials and woodland tax, less amount paid, refunds and
    ''' other amounts of the parcel's non-pet payments.
    ''' </summary>
    Public Sub RecalculateBalanceDue(ByVal ParcelNumber As String)
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = cnn
        cmd.CommandText = "Update Parcels Set BalanceDue = TaxAmount - LotteryCreditClaimed + SpecialAssessmentTax1 + SpecialAssessmentTax2 + SpecialAssessmentTax3 + SpecialAssessmentTax4 + SpecialAssessmentTax5 + SpecialAssessmentTax6 + SpecialAssessmentTax7 + SpecialAssessmentTax8 + SpecialAssessmentTax9 + SpecialAssessmentTax10 + PWMTax1 + PWMTax2 " & _
            "- Nz((Select Sum(AmountPaid - RefundAmount - OtherAmount) From Payments Where Payments.ParcelNumber = Parcels.ParcelNumber And PetType = 'N/A'), 0) Where ParcelNumber = ?;"
        cmd.Parameters.Append(cmd.CreateParameter("ParcelNumber", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(ParcelNumber)), ParcelNumber))
        cmd.Execute()
    End Sub

End Module
