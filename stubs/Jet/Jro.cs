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
    }
}
