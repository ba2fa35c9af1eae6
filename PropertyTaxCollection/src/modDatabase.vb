' Points XPO's default data layer and session at the configured Access database, and brings that
' database's schema and data up to date through plain OleDb commands. CheckDbSchema opens one
' connection and runs independent migration blocks in order, each in its own Try, so a failing
' block shows a message and the next one still runs. FieldExists tests for a column by loading one
' row into a DataTable. The TransactionDate column must be added before the repair block queries
' it.
Imports DevExpress.Xpo
Imports DevExpress.Xpo.DB
Imports System.Data.OleDb

Module modDatabase
    Public Sub InitXpo()
        ' DatabaseAndSchema lets XPO create the database and any tables it needs if they are
        ' missing; the session below is built on this data layer, so it must be set first.
        XpoDefault.DataLayer = XpoDefault.GetDataLayer(AccessConnectionProvider.GetConnectionString(My.Settings.Database), AutoCreateOption.DatabaseAndSchema)
        XpoDefault.Session = New Session(XpoDefault.DataLayer)
    End Sub

    Public Sub CheckDbSchema(ByVal ConnectionString As String)
        Dim dbConnection As New OleDbConnection(ConnectionString)
        dbConnection.Open()

        ' 1.0.17 - Create TransactionDate column in Payments if it doesn't exist
        Try
            If Not FieldExists("Payments", "TransactionDate", dbConnection) Then
                Dim dbCommand As New OleDbCommand("ALTER TABLE Payments ADD COLUMN TransactionDate Date", dbConnection)
                dbCommand.ExecuteNonQuery()

                ' Rows without a December postmark take their receipt date as the transaction
                ' date.
                dbCommand.CommandText = "UPDATE Payments SET TransactionDate = ReceiptDate WHERE PostMarkDecember = False"
                dbCommand.ExecuteNonQuery()

                ' Postmarked-December rows are dated December 31 of the year before the receipt,
                ' so a receipt in year Y becomes 12/31/(Y-1).
                dbCommand.CommandText = "UPDATE Payments SET TransactionDate = DateValue('12/31/' & YEAR(ReceiptDate) - 1) WHERE PostMarkDecember = True"
                dbCommand.ExecuteNonQuery()
            End If
        Catch ex As Exception
            MessageBox.Show("Error updating database schema.  Please call support.", "Fatal Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' Correct TransactionDate if it's null.  Can be caused via importing data from old versions.
        Try
            ' A midnight time literal is treated the same as null, since Access stores an empty
            ' date-only value as that zero date; the count only decides whether the repair runs.
            Dim dbCommand As New OleDbCommand("SELECT COUNT(*) FROM PAYMENTS WHERE (TransactionDate = #12:00:00 AM# or TransactionDate is null)", dbConnection)
            Dim count As Integer = dbCommand.ExecuteScalar
            If count > 0 Then
                dbCommand.CommandText = "SELECT TOP 1 UseJanPostDate FROM SystemSettings"
                Dim useJanPostDate As Boolean = dbCommand.ExecuteScalar

                ' The window runs from Feb 1 through JanPostDate - 1 days later, so JanPostDate 10
                ' covers Feb 1 to Feb 10. It runs first, and the rows it fills are no longer
                ' blank, so the general updates below skip them.
                If useJanPostDate Then
                    ' Receipts from Feb 1 to Feb JanPostDate count on Jan 31.
                    dbCommand.CommandText = "UPDATE Payments SET TransactionDate = DateValue('1/31/' & YEAR(ReceiptDate)) WHERE ReceiptDate >= DateValue('2/1/' & Year(ReceiptDate)) and ReceiptDate <= DateAdd(""d"", (SELECT TOP 1 JanPostDate FROM SystemSettings) - 1, DateValue('2/1/' & Year(ReceiptDate)))and (TransactionDate = #12:00:00 AM# or TransactionDate is null)"
                    dbCommand.ExecuteNonQuery()
                End If

                dbCommand.CommandText = "UPDATE Payments SET TransactionDate = ReceiptDate WHERE PostMarkDecember = False and (TransactionDate = #12:00:00 AM# or TransactionDate is null)"
                dbCommand.ExecuteNonQuery()

                dbCommand.CommandText = "UPDATE Payments SET TransactionDate = DateValue('12/31/' & YEAR(ReceiptDate) - 1) WHERE PostMarkDecember = True and (TransactionDate = #12:00:00 AM# or TransactionDate is null)"
                dbCommand.ExecuteNonQuery()
            End If
        Catch ex As Exception
            MessageBox.Show("Error correcting TransactionDate.  Please call support.", "Fatal Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' End 1.0.17

        ' 1.0.18 - Create AutoEmail settings table
        Try
            ' Probe only: if the select throws, most likely because the table is missing, the
            ' Catch creates the table.
            Dim dbCommand As New OleDbCommand("SELECT TOP 1 * FROM AutoEmailSettings", dbConnection)
            dbCommand.ExecuteNonQuery()
        Catch ex As Exception
            Dim dbCommand As New OleDbCommand("CREATE TABLE AutoEmailSettings ([ID] COUNTER, [MailFrom] TEXT(255),[MailTo] TEXT(255),[MailCC] TEXT(255),[MailSubject] TEXT(255),[MailBody] TEXT(255),[MailSmtpClient] TEXT(255),[MailEnabled] BIT);", dbConnection)
            dbCommand.ExecuteNonQuery()
            ' Seeds one placeholder row; modEmail treats any value containing "Enter" as unedited.
            dbCommand.CommandText = "INSERT INTO AutoEmailSettings (MailFrom, MailTo, MailCC, MailSubject, MailBody, MailSmtpClient, MailEnabled) VALUES ('Enter Email From Here','Enter Email To Here','Enter Email CC Here', 'Enter Email Subject Here', 'Enter Email Body Here', 'Enter Email SMTP Client Here',False)"
            dbCommand.ExecuteNonQuery()
        End Try

        ' 1.0.22 - Add column store field used for being the initial result listing after selecting 
        ' reports under List Reports section
        Try
            If Not FieldExists("SystemSettings", "BatchEditReportField", dbConnection) Then
                Dim dbCommand As New OleDbCommand("ALTER TABLE SystemSettings ADD COLUMN BatchEditReportField TEXT(50)", dbConnection)
                dbCommand.ExecuteNonQuery()

                ' Existing rows get 'Bill Number' as the default field.
                dbCommand = New OleDbCommand("UPDATE SystemSettings SET BatchEditReportField = 'Bill Number'", dbConnection)
                dbCommand.ExecuteNonQuery()
            End If
        Catch ex As Exception
            MessageBox.Show("Error updating database schema.  Please call support.", "Fatal Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' End 1.0.22

        dbConnection.Close()
        dbConnection = Nothing
    End Sub

    Private Function FieldExists(ByVal table As String, ByVal [field] As String, ByVal connection As OleDbConnection)
        Dim dbAdapter As New OleDbDataAdapter(String.Format("SELECT TOP 1 * FROM {0}", table), connection)
        Dim dtTable As New DataTable
        ' Fill builds the DataTable's columns from the query even when the table holds no rows, so
        ' the column check works on empty tables.
        dbAdapter.Fill(dtTable)

        ' IndexOf returns -1 when no column has that name.
        If dtTable.Columns.IndexOf([field]) = -1 Then
            Return False
        Else
            Return True
        End If
    End Function
End Module
