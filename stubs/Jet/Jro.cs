// Stand-in for JRO (Microsoft Jet and Replication Objects): JetEngine.CompactDatabase over the
// Jet stand-in's SQLite files.
using System;
using System.IO;
using JetSqlite;

namespace JRO
{
    public interface JetEngine
    {
        void CompactDatabase(string SourceConnection, string Destconnection);
        void RefreshCache(ADODB.Connection Connection);
    }

    public class JetEngineClass : JetEngine
    {
        // Writes a compacted copy of the source database to the destination, which must not exist.
        public void CompactDatabase(string SourceConnection, string Destconnection)
        {
            string dest = JetDatabase.PathOf(Destconnection);
            if (File.Exists(dest)) throw new IOException("Database already exists: " + dest);
            using (var cn = JetDatabase.Open(SourceConnection))
            using (var cmd = cn.CreateCommand())
            {
                cmd.CommandText = "VACUUM INTO '" + dest.Replace("'", "''") + "'";
                cmd.ExecuteNonQuery();
            }
        }

        // Jet holds writes in a cache that other connections don't see until it is flushed. SQLite
        // writes each statement to the file when it commits, so this only checks that the
        // connection is open and moves any write-ahead log into the file.
        public void RefreshCache(ADODB.Connection Connection)
        {
            if (Connection.Db == null) throw new InvalidOperationException("Operation is not allowed when the object is closed.");
            using (var cmd = Connection.Db.CreateCommand())
            {
                cmd.CommandText = "PRAGMA wal_checkpoint";
                cmd.ExecuteNonQuery();
            }
        }
    }
}
