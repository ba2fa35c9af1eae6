// Stand-in for System.Data.OleDb (the Jet OLE DB provider) as used by TaxDbValidator's Form1.cs:
// a thin source shim over the SQLite database that the Jet stand-in (stubs/Jet, JetDatabase) opens.
// The SQL goes through JetDatabase.Translate, parameters through ToDb, values read through FromDb.
using System.Collections.Generic;
using JetSqlite;
using Mono.Data.Sqlite;

namespace System.Data.OleDb
{
    public class OleDbConnection
    {
        private readonly string _connectionString;
        internal SqliteConnection Sqlite;

        public OleDbConnection(string connectionString) { _connectionString = connectionString; }

        public ConnectionState State { get { return Sqlite == null ? ConnectionState.Closed : Sqlite.State; } }

        public void Open() { Sqlite = JetDatabase.Open(_connectionString); }

        public void Close()
        {
            if (Sqlite != null) Sqlite.Dispose();
            Sqlite = null;
        }
    }

    public class OleDbParameterCollection
    {
        internal readonly List<object> Values = new List<object>();

        // OLE DB binds "?" by position, so the name is not used.
        public void AddWithValue(string parameterName, object value) { Values.Add(value); }
    }

    public class OleDbCommand
    {
        private readonly string _commandText;

        public OleDbCommand(string commandText) { _commandText = commandText; }
        public OleDbCommand(string commandText, OleDbConnection connection) : this(commandText) { Connection = connection; }

        public OleDbConnection Connection { get; set; }
        public OleDbParameterCollection Parameters { get; } = new OleDbParameterCollection();

        private SqliteCommand Build()
        {
            SqliteCommand command = Connection.Sqlite.CreateCommand();
            command.CommandText = JetDatabase.Translate(_commandText);
            foreach (object value in Parameters.Values)
                command.Parameters.Add(new SqliteParameter { Value = JetDatabase.ToDb(value ?? DBNull.Value) });
            return command;
        }

        public int ExecuteNonQuery()
        {
            using (SqliteCommand command = Build()) return command.ExecuteNonQuery();
        }

        public object ExecuteScalar()
        {
            DataTable table = ExecuteReader().Table;
            return table.Rows.Count == 0 ? null : table.Rows[0][0];
        }

        public OleDbDataReader ExecuteReader()
        {
            DataTable table = new DataTable();
            using (SqliteCommand command = Build())
            using (SqliteDataReader reader = command.ExecuteReader())
            {
                for (int i = 0; i < reader.FieldCount; i++) table.Columns.Add(reader.GetName(i), typeof(object));
                while (reader.Read())
                {
                    object[] row = new object[reader.FieldCount];
                    for (int i = 0; i < row.Length; i++)
                        row[i] = JetDatabase.FromDb(reader.GetValue(i), reader.GetDataTypeName(i));
                    table.Rows.Add(row);
                }
            }
            return new OleDbDataReader(table);
        }
    }

    // Holds the rows read, so the SQLite statement is finished before the caller reads on.
    public class OleDbDataReader
    {
        internal readonly DataTable Table;
        private int _row = -1;

        internal OleDbDataReader(DataTable table) { Table = table; }

        public bool Read() { return ++_row < Table.Rows.Count; }

        public object this[string name] { get { return Table.Rows[_row][name]; } }
    }
}
