// Stand-in for Microsoft ActiveX Data Objects (the COM library ADODB) over the Jet stand-in
// (SQLite): the Connection, Recordset, Command, Parameter and Field members the programs use.
// A Recordset reads its rows into memory when opened; one on a single table is updatable by rowid.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.InteropServices;
using JetSqlite;
using Mono.Data.Sqlite;

namespace ADODB
{
    public enum CursorTypeEnum { adOpenDynamic = 2 }
    public enum LockTypeEnum { adLockOptimistic = 3 }
    public enum ObjectStateEnum { adStateClosed = 0, adStateOpen = 1 }
    public enum EditModeEnum { adEditNone = 0, adEditInProgress = 1, adEditAdd = 2 }
    public enum CommandTypeEnum { adCmdText = 1 }
    public enum ExecuteOptionEnum { adExecuteNoRecords = 128 }
    public enum ParameterDirectionEnum { adParamInput = 1 }
    public enum DataTypeEnum { adInteger = 3, adDouble = 5, adDate = 7, adBoolean = 11, adVarChar = 200, adVarWChar = 202 }

    public class Connection
    {
        internal SqliteConnection Db;

        public ObjectStateEnum State => Db != null ? ObjectStateEnum.adStateOpen : ObjectStateEnum.adStateClosed;

        public void Open(string ConnectionString) => Db = JetDatabase.Open(ConnectionString);

        public void Close()
        {
            // The errors in this stub are InvalidOperationException or IndexOutOfRangeException
            // carrying ADO's messages, whereas ADO through COM interop raises COMException. A
            // catch written for COMException will not see them.
            if (Db == null) throw new InvalidOperationException("Operation is not allowed when the object is closed.");
            Db.Dispose();
            Db = null;
        }

        // Runs one statement; a query gives an open Recordset, anything else a closed one.
        public Recordset Execute(string CommandText, [Optional] ref object RecordsAffected, int Options = -1)
        {
            var rs = new Recordset();
            RecordsAffected = rs.Load(this, JetDatabase.Translate(CommandText), new object[0]);
            return rs;
        }
    }

    public class Command
    {
        public Connection ActiveConnection { get; set; }
        public string CommandText { get; set; }
        public CommandTypeEnum CommandType { get; set; } = CommandTypeEnum.adCmdText;
        public Parameters Parameters { get; } = new Parameters();

        /// <summary>
        /// This stub drops Name, Direction and Size, unlike ADO's Parameter, which keeps them.
        /// Values bind by the order in which they are appended.
        /// </summary>
        public Parameter CreateParameter(string Name, DataTypeEnum Type, ParameterDirectionEnum Direction, int Size = 0, object Value = null)
            => new Parameter { Type = Type, Value = Value };

        /// <summary>
        /// The Parameters and Options arguments are ignored here, whereas ADO uses a Parameters
        /// array as the values for that run. Only the Parameter objects appended to this.Parameters
        /// are bound.
        /// </summary>
        public Recordset Execute([Optional] ref object RecordsAffected, [Optional] ref object Parameters, int Options = -1)
        {
            var rs = new Recordset();
            RecordsAffected = rs.Load(ActiveConnection, JetDatabase.Translate(CommandText), this.Parameters.Values());
            return rs;
        }
    }

    public class Parameters
    {
        readonly List<Parameter> list = new List<Parameter>();
        public void Append(Parameter Object) => list.Add(Object);
        internal object[] Values() => list.Select(p => JetDatabase.Coerce(p.Value, p.Type == DataTypeEnum.adDate ? "DATETIME"
            : p.Type == DataTypeEnum.adBoolean ? "BIT" : p.Type == DataTypeEnum.adDouble ? "DOUBLE" : p.Type == DataTypeEnum.adInteger ? "INTEGER" : "TEXT")).ToArray();
    }

    public class Parameter
    {
        public DataTypeEnum Type { get; set; }
        public object Value { get; set; }
    }

    public class Field
    {
        readonly Recordset rs;
        readonly int index;
        internal Field(Recordset rs, int index) { this.rs = rs; this.index = index; }

        public object Value
        {
            get => rs.Get(index);
            set => rs.Set(index, value);
        }
    }

    public class Fields
    {
        readonly Recordset rs;
        internal Fields(Recordset rs) { this.rs = rs; }

        public Field this[object Index] => new Field(rs, rs.Ordinal(Index));
    }

    public class Recordset
    {
        Connection cn;
        string sql, table;
        object[] args;
        string[] names, types;
        List<object[]> rows;
        List<long> rowids;
        int pos, posBeforeAdd;
        object[] edit;
        bool[] dirty;
        bool adding;

        public Fields Fields => new Fields(this);
        public Field this[object Index] => Fields[Index];
        public ObjectStateEnum State => rows != null ? ObjectStateEnum.adStateOpen : ObjectStateEnum.adStateClosed;
        public EditModeEnum EditMode => edit == null ? EditModeEnum.adEditNone : adding ? EditModeEnum.adEditAdd : EditModeEnum.adEditInProgress;
        public bool EOF => Rows.Count <= pos;

        List<object[]> Rows => rows ?? throw new InvalidOperationException("Operation is not allowed when the object is closed.");

        /// <summary>
        /// CursorType and LockType are ignored: the rows are always read into memory, and a
        /// single-table query is updatable. ADO's defaults give a forward-only, read-only cursor
        /// instead.
        /// </summary>
        public void Open(object Source, object ActiveConnection, CursorTypeEnum CursorType = (CursorTypeEnum)(-1), LockTypeEnum LockType = (LockTypeEnum)(-1), int Options = -1)
        {
            if (rows != null) throw new InvalidOperationException("Operation is not allowed when the object is open.");
            Load((Connection)ActiveConnection, JetDatabase.Translate((string)Source), new object[0]);
        }

        public void Close()
        {
            if (rows == null) throw new InvalidOperationException("Operation is not allowed when the object is closed.");
            // A pending edit is dropped without error here, whereas ADO raises an error when Close
            // is called during an edit.
            rows = null;
            edit = null;
            adding = false;
        }

        public void MoveNext()
        {
            Update();
            if (EOF) throw new InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted.");
            pos++;
        }

        public void MoveFirst()
        {
            Update();
            pos = 0;
        }

        public void Requery()
        {
            Close();
            Load(cn, sql, args);
        }

        public void AddNew()
        {
            Update();
            posBeforeAdd = pos;
            Rows.Add(Enumerable.Repeat((object)DBNull.Value, names.Length).ToArray());
            rowids.Add(0);
            pos = rows.Count - 1;
            edit = (object[])rows[pos].Clone();
            dirty = new bool[names.Length];
            adding = true;
            // Jet gives a new row its AutoNumber at AddNew, so the key can be read before Update.
            if (table == null) return;
            var cmd = cn.Db.CreateCommand();
            cmd.CommandText = "SELECT name FROM pragma_table_info(?) WHERE pk = 1 AND upper(type) = 'INTEGER'";
            cmd.Parameters.Add(new SqliteParameter { Value = table });
            int key = Array.FindIndex(names, nm => string.Equals(nm, cmd.ExecuteScalar() as string, StringComparison.OrdinalIgnoreCase));
            if (key < 0) return;
            cmd.CommandText = "SELECT max(ifnull((SELECT seq FROM sqlite_sequence WHERE name = ?), 0), ifnull((SELECT max(rowid) FROM \"" + table + "\"), 0)) + 1";
            edit[key] = cmd.ExecuteScalar();
            dirty[key] = true;
        }

        public void CancelUpdate()
        {
            if (adding) { rows.RemoveAt(pos); rowids.RemoveAt(pos); pos = posBeforeAdd; }
            edit = null;
            adding = false;
        }

        // Writes the pending new or changed row to its table.
        public void Update()
        {
            if (edit == null) { _ = Rows; return; }
            if (table == null) throw new InvalidOperationException("The recordset is not updatable: its source is not a single table.");
            var cols = Enumerable.Range(0, names.Length).Where(i => dirty[i]).ToList();
            var cmd = cn.Db.CreateCommand();
            if (adding)
            {
                cmd.CommandText = cols.Count == 0 ? "INSERT INTO \"" + table + "\" DEFAULT VALUES"
                    : "INSERT INTO \"" + table + "\" (" + string.Join(", ", cols.Select(i => "\"" + names[i] + "\"")) + ") VALUES (" + string.Join(", ", cols.Select(i => "?")) + ")";
            }
            else
                cmd.CommandText = "UPDATE \"" + table + "\" SET " + string.Join(", ", cols.Select(i => "\"" + names[i] + "\" = ?")) + " WHERE rowid = " + rowids[pos];
            foreach (int i in cols) cmd.Parameters.Add(new SqliteParameter { Value = JetDatabase.ToDb(edit[i]) });
            if (cols.Count > 0 || adding) cmd.ExecuteNonQuery();
            if (adding)
            {
                // Reads the stored row back, so an AutoNumber key and column defaults show.
                cmd = cn.Db.CreateCommand();
                cmd.CommandText = "SELECT rowid, * FROM \"" + table + "\" WHERE rowid = last_insert_rowid()";
                using (var r = cmd.ExecuteReader())
                    if (r.Read())
                    {
                        rowids[pos] = r.GetInt64(0);
                        for (int c = 1; c < r.FieldCount; c++)
                        {
                            int i = Array.FindIndex(names, nm => string.Equals(nm, r.GetName(c), StringComparison.OrdinalIgnoreCase));
                            if (i >= 0) edit[i] = Read(r, c);
                        }
                    }
            }
            rows[pos] = edit;
            edit = null;
            adding = false;
        }

        internal int Ordinal(object index)
        {
            if (index is string s)
            {
                int i = Array.FindIndex(names ?? new string[0], nm => string.Equals(nm, s, StringComparison.OrdinalIgnoreCase));
                if (i >= 0) return i;
            }
            else if (names != null && Convert.ToInt32(index) >= 0 && Convert.ToInt32(index) < names.Length) return Convert.ToInt32(index);
            throw new IndexOutOfRangeException("Item cannot be found in the collection corresponding to the requested name or ordinal.");
        }

        internal object Get(int i)
        {
            if (edit != null) return edit[i];
            if (EOF) throw new InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted.");
            return rows[pos][i];
        }

        internal void Set(int i, object value)
        {
            if (edit == null)
            {
                if (EOF) throw new InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted.");
                edit = (object[])rows[pos].Clone();
                dirty = new bool[names.Length];
            }
            edit[i] = JetDatabase.Coerce(value, types[i]);
            dirty[i] = true;
        }

        static object Read(SqliteDataReader r, int i)
        {
            object v;
            try { v = r.GetValue(i); }
            catch (FormatException) { v = r.GetString(i); }
            return JetDatabase.FromDb(v, r.GetDataTypeName(i));
        }

        // Runs translated SQL. Returns the records affected; a statement with no result columns
        // leaves the recordset closed. A query on one table also selects rowid, to update by it.
        internal int Load(Connection c, string sqliteSql, object[] parameters)
        {
            if (c?.Db == null) throw new InvalidOperationException("Operation is not allowed when the object is closed.");
            cn = c; sql = sqliteSql; args = parameters;
            var from = JetDatabase.FromTables(sqliteSql);
            string[] words = sqliteSql.TrimStart().Split(new[] { ' ', '\t', '\r', '\n' }, 3, StringSplitOptions.RemoveEmptyEntries);
            table = from != null && from.Count == 1 && words.Length == 3 && words[0].Equals("SELECT", StringComparison.OrdinalIgnoreCase)
                && !words[1].Equals("DISTINCT", StringComparison.OrdinalIgnoreCase) ? from[0].Key : null;
            SqliteDataReader r;
            try { r = Run(table != null ? "SELECT rowid AS \"__rowid\", " + sqliteSql.TrimStart().Substring(6) : sqliteSql); }
            catch (SqliteException) when (table != null) { table = null; r = Run(sqliteSql); }
            using (r)
            {
                if (r.FieldCount == 0) return r.RecordsAffected;
                int skip = table != null ? 1 : 0, n = r.FieldCount - skip;
                names = new string[n]; types = new string[n];
                for (int i = 0; i < n; i++) { names[i] = r.GetName(i + skip); types[i] = r.GetDataTypeName(i + skip); }
                // Jet names a column that two tables share "alias.column".
                var dups = names.GroupBy(s => s, StringComparer.OrdinalIgnoreCase).Where(g => g.Count() > 1).Select(g => g.Key).ToList();
                if (dups.Count > 0 && from != null)
                {
                    var schema = r.GetSchemaTable();
                    for (int i = 0; i < n; i++)
                        if (dups.Contains(names[i], StringComparer.OrdinalIgnoreCase))
                        {
                            string baseTable = schema.Rows[i + skip]["BaseTableName"] as string;
                            string alias = from.Where(kv => string.Equals(kv.Key, baseTable, StringComparison.OrdinalIgnoreCase)).Select(kv => kv.Value).FirstOrDefault();
                            if (alias != null) names[i] = alias + "." + names[i];
                        }
                }
                // The rows are a snapshot taken here, so changes made by other commands show only
                // after Requery. An ADO dynamic cursor can show them as they happen.
                rows = new List<object[]>(); rowids = new List<long>();
                while (r.Read())
                {
                    var row = new object[n];
                    for (int i = 0; i < n; i++) row[i] = Read(r, i + skip);
                    rows.Add(row);
                    rowids.Add(skip == 1 && !r.IsDBNull(0) ? r.GetInt64(0) : 0);
                }
                pos = 0; edit = null; adding = false;
                return -1;
            }
        }

        SqliteDataReader Run(string text)
        {
            var cmd = cn.Db.CreateCommand();
            cmd.CommandText = text;
            foreach (var a in args) cmd.Parameters.Add(new SqliteParameter { Value = JetDatabase.ToDb(a) });
            return cmd.ExecuteReader();
        }
    }
}
