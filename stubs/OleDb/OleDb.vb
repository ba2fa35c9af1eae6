' Stand-in for System.Data.OleDb (the Jet OLE DB provider) as used by PropertyTaxCollection's
' modDatabase.vb: a thin source shim over the SQLite database that the Jet stand-in (stubs/Jet,
' JetDatabase) opens. The SQL goes through JetDatabase.Translate, values read through FromDb.
Imports JetSqlite
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb
    Public Class OleDbConnection
        Private ReadOnly _connectionString As String
        Friend Sqlite As SqliteConnection

        Public Sub New(ByVal connectionString As String)
            _connectionString = connectionString
        End Sub

        Public Sub Open()
            Sqlite = JetDatabase.Open(_connectionString)
        End Sub

        Public Sub Close()
            If Sqlite IsNot Nothing Then Sqlite.Dispose()
            Sqlite = Nothing
        End Sub

        ' Runs the translated SQL and reads its columns (even with no rows) and rows into table.
        Friend Sub Fill(ByVal sql As String, ByVal table As DataTable)
            Using command As SqliteCommand = Sqlite.CreateCommand()
                command.CommandText = JetDatabase.Translate(sql)
                Using reader As SqliteDataReader = command.ExecuteReader()
                    For i As Integer = 0 To reader.FieldCount - 1
                        If Not table.Columns.Contains(reader.GetName(i)) Then table.Columns.Add(reader.GetName(i), GetType(Object))
                    Next
                    While reader.Read()
                        Dim row As DataRow = table.NewRow()
                        For i As Integer = 0 To reader.FieldCount - 1
                            row(reader.GetName(i)) = JetDatabase.FromDb(reader.GetValue(i), reader.GetDataTypeName(i))
                        Next
                        table.Rows.Add(row)
                    End While
                End Using
            End Using
        End Sub
    End Class

    Public Class OleDbCommand
        Public Property CommandText As String
        Private ReadOnly _connection As OleDbConnection

        Public Sub New(ByVal commandText As String, ByVal connection As OleDbConnection)
            Me.CommandText = commandText
            _connection = connection
        End Sub

        Public Function ExecuteNonQuery() As Integer
            Using command As SqliteCommand = _connection.Sqlite.CreateCommand()
                command.CommandText = JetDatabase.Translate(CommandText)
                Return command.ExecuteNonQuery()
            End Using
        End Function

        ' Nothing when the query returns no row.
        Public Function ExecuteScalar() As Object
            Dim table As New DataTable
            _connection.Fill(CommandText, table)
            If table.Rows.Count = 0 Then Return Nothing
            Return table.Rows(0)(0)
        End Function
    End Class

    Public Class OleDbDataAdapter
        Private ReadOnly _sql As String
        Private ReadOnly _connection As OleDbConnection

        Public Sub New(ByVal sql As String, ByVal connection As OleDbConnection)
            _sql = sql
            _connection = connection
        End Sub

        Public Sub Fill(ByVal table As DataTable)
            _connection.Fill(_sql, table)
        End Sub
    End Class
End Namespace
