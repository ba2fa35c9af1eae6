// Stand-in for DevExpress XPO (DevExpress.Xpo, DevExpress.Xpo.DB) as used by modDatabase.InitXpo and
// Data/ChangedAddress.vb: stores each XPLiteObject class (its public fields) in its Persistent table
// of the same SQLite file that the Jet stand-in (stubs/Jet, JetDatabase) opens, and reads it back.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using DevExpress.Xpo.DB;
using JetSqlite;
using Mono.Data.Sqlite;

namespace DevExpress.Xpo.DB
{
    public enum AutoCreateOption { DatabaseAndSchema }

    public static class AccessConnectionProvider
    {
        public static string GetConnectionString(string database)
        {
            return "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + database;
        }
    }
}

namespace DevExpress.Xpo
{
    [AttributeUsage(AttributeTargets.Class)]
    public sealed class PersistentAttribute : Attribute
    {
        public PersistentAttribute(string tableName) { TableName = tableName; }
        public string TableName { get; }
    }

    [AttributeUsage(AttributeTargets.Field)]
    public sealed class KeyAttribute : Attribute { }

    // The database a session works on; a connection is opened for each operation.
    public class DataLayer
    {
        internal readonly string ConnectionString;
        internal readonly AutoCreateOption AutoCreate;
        internal readonly HashSet<Type> TablesChecked = new HashSet<Type>();

        internal DataLayer(string connectionString, AutoCreateOption autoCreate)
        {
            ConnectionString = connectionString;
            AutoCreate = autoCreate;
        }
    }

    public static class XpoDefault
    {
        public static DataLayer DataLayer { get; set; }
        public static Session Session { get; set; }

        public static DataLayer GetDataLayer(string connectionString, AutoCreateOption autoCreateOption)
        {
            return new DataLayer(connectionString, autoCreateOption);
        }
    }

    public abstract class XPLiteObject
    {
        internal Session Session;

        protected XPLiteObject() : this(XpoDefault.Session) { }
        protected XPLiteObject(Session session) { Session = session; }

        public void Save() { Session.Save(this); }
        public void Delete() { Session.Delete(this); }
    }

    // All rows of T's table, loaded when the collection is made.
    public class XPCollection<T> : List<T> where T : XPLiteObject
    {
        /// <summary>
        /// XPO's XPCollection loads its objects lazily, on first access; here every row is read
        /// when the collection is made, so later changes to the table are not seen.
        /// </summary>
        public XPCollection(Session session) { AddRange(session.Load(typeof(T)).Cast<T>()); }
    }

    public class Session
    {
        private readonly DataLayer _dataLayer;

        public Session(DataLayer dataLayer) { _dataLayer = dataLayer; }

        private static string Table(Type type)
        {
            PersistentAttribute persistent = type.GetCustomAttribute<PersistentAttribute>();
            return "[" + (persistent != null ? persistent.TableName : type.Name) + "]";
        }

        /// <summary>
        /// Only public instance fields are stored and loaded; XPO also persists public properties,
        /// which this stub ignores.
        /// </summary>
        private static FieldInfo[] Fields(Type type) { return type.GetFields(BindingFlags.Public | BindingFlags.Instance); }

        private static FieldInfo Key(Type type) { return Fields(type).Single(f => f.IsDefined(typeof(KeyAttribute))); }

        // Access-like declared types, so the Jet stand-in reads the values back as their .NET types.
        // The [Key] field is numbered by the database (an Integer key).
        private static string ColumnType(FieldInfo field)
        {
            // In XPO a plain [Key] is generated only when AutoGenerate is set; here every [Key]
            // field becomes an autoincrement column, and KeyAttribute takes no argument.
            if (field.IsDefined(typeof(KeyAttribute))) return "INTEGER PRIMARY KEY AUTOINCREMENT";
            if (field.FieldType == typeof(int)) return "LONG";
            if (field.FieldType == typeof(DateTime)) return "DATETIME";
            return "TEXT(255)";
        }

        private SqliteConnection Open(Type type)
        {
            bool autoCreate = _dataLayer.AutoCreate == AutoCreateOption.DatabaseAndSchema;
            string path = JetDatabase.PathOf(_dataLayer.ConnectionString);
            if (autoCreate && !File.Exists(path))
                SqliteConnection.CreateFile(path);
            SqliteConnection cn = JetDatabase.Open(_dataLayer.ConnectionString);
            // The table is created with IF NOT EXISTS at most once per type per DataLayer. An
            // existing table's columns are never changed to match the class, whereas XPO's schema
            // update adds missing columns.
            if (autoCreate && _dataLayer.TablesChecked.Add(type))
                Execute(cn, string.Format("CREATE TABLE IF NOT EXISTS {0} ({1})", Table(type),
                    string.Join(", ", Fields(type).Select(f => "[" + f.Name + "] " + ColumnType(f)))));
            return cn;
        }

        private static int Execute(SqliteConnection cn, string sql, params object[] values)
        {
            using (SqliteCommand command = cn.CreateCommand())
            {
                command.CommandText = sql;
                foreach (object value in values)
                    command.Parameters.Add(new SqliteParameter { Value = JetDatabase.ToDb(value ?? DBNull.Value) });
                return command.ExecuteNonQuery();
            }
        }

        // A default key (0) inserts a new row and takes the number the database gives; any other
        // key updates its row, or inserts it when there is none.
        internal void Save(XPLiteObject obj)
        {
            Type type = obj.GetType();
            FieldInfo key = Key(type);
            object keyValue = key.GetValue(obj);
            bool newRow = keyValue == null || (key.FieldType.IsValueType && keyValue.Equals(Activator.CreateInstance(key.FieldType)));
            FieldInfo[] others = Fields(type).Where(f => f != key).ToArray();

            using (SqliteConnection cn = Open(type))
            {
                if (!newRow && Execute(cn, string.Format("UPDATE {0} SET {1} WHERE [{2}] = ?", Table(type),
                        string.Join(", ", others.Select(f => "[" + f.Name + "] = ?")), key.Name),
                        others.Select(f => f.GetValue(obj)).Concat(new[] { keyValue }).ToArray()) > 0)
                    return;

                FieldInfo[] columns = newRow ? others : Fields(type);
                Execute(cn, string.Format("INSERT INTO {0} ({1}) VALUES ({2})", Table(type),
                    string.Join(", ", columns.Select(f => "[" + f.Name + "]")), string.Join(", ", columns.Select(f => "?"))),
                    columns.Select(f => f.GetValue(obj)).ToArray());
                if (newRow)
                    using (SqliteCommand command = new SqliteCommand("SELECT last_insert_rowid()", cn))
                        key.SetValue(obj, Convert.ChangeType(command.ExecuteScalar(), key.FieldType));
            }
        }

        internal void Delete(XPLiteObject obj)
        {
            FieldInfo key = Key(obj.GetType());
            using (SqliteConnection cn = Open(obj.GetType()))
                Execute(cn, string.Format("DELETE FROM {0} WHERE [{1}] = ?", Table(obj.GetType()), key.Name), key.GetValue(obj));
        }

        internal List<XPLiteObject> Load(Type type)
        {
            List<XPLiteObject> objects = new List<XPLiteObject>();
            using (SqliteConnection cn = Open(type))
            using (SqliteCommand command = cn.CreateCommand())
            {
                command.CommandText = "SELECT * FROM " + Table(type);
                using (SqliteDataReader reader = command.ExecuteReader())
                    while (reader.Read())
                    {
                        XPLiteObject obj = (XPLiteObject)Activator.CreateInstance(type);
                        obj.Session = this;
                        for (int i = 0; i < reader.FieldCount; i++)
                        {
                            FieldInfo field = type.GetField(reader.GetName(i), BindingFlags.Public | BindingFlags.Instance | BindingFlags.IgnoreCase);
                            object value = JetDatabase.FromDb(reader.GetValue(i), reader.GetDataTypeName(i));
                            if (field != null && value != DBNull.Value)
                                field.SetValue(obj, field.FieldType.IsInstanceOfType(value) ? value : Convert.ChangeType(value, field.FieldType));
                        }
                        objects.Add(obj);
                    }
            }
            return objects;
        }
    }
}
