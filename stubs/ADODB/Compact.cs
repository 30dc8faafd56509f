// Stand-in for the JRO (Jet Replication Objects) and DAO COM libraries: CompactDatabase compacts the
// SQLite file that stands for the Jet database into a new file (VACUUM INTO), as Jet's compact does.
using System;
using System.IO;
using Mono.Data.Sqlite;

namespace ADODB
{
    static class Compactor
    {
        internal static void Compact(string source, string target)
        {
            source = Jet.NativePath(source);
            target = Jet.NativePath(target);
            if (!File.Exists(source)) throw new FileNotFoundException("Could not find file '" + source + "'.", source);
            if (File.Exists(target)) throw new IOException("Database '" + target + "' already exists.");
            using (var con = new SqliteConnection("Data Source=" + source + ";Version=3;"))
            {
                con.Open();
                using (var cmd = con.CreateCommand())
                {
                    cmd.CommandText = "VACUUM INTO @target";
                    cmd.Parameters.Add(new SqliteParameter("@target", target));
                    cmd.ExecuteNonQuery();
                }
            }
        }

        internal static string DataSource(string conStr)
        {
            var keys = Connection.ParseKeys(conStr);
            string s;
            return keys.TryGetValue("Data Source", out s) ? s : conStr;
        }
    }
}

namespace JRO
{
    public class JetEngine
    {
        public void CompactDatabase(string SourceConnection, string Destconnection)
        {
            ADODB.Compactor.Compact(ADODB.Compactor.DataSource(SourceConnection), ADODB.Compactor.DataSource(Destconnection));
        }
    }

    public class JetEngineClass : JetEngine { }
}

namespace DAO
{
    public class DBEngine
    {
        /// <summary>
        /// DstLocale, Options and SrcLocale are ignored here, unlike DAO, which applies the locale
        /// and options such as encryption or file version to the new database.
        /// </summary>
        public void CompactDatabase(string SrcName, string DstName, object DstLocale = null, object Options = null, object SrcLocale = null)
        {
            ADODB.Compactor.Compact(SrcName, DstName);
        }
    }
}
