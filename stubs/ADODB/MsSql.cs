// Part of the ADODB stand-in: the SQL Server dialect the code sends to its system database on a DSN, made
// fit for MariaDB, which stands in for SQL Server. The DSN itself sets sql_mode=MSSQL ([names]) and the
// database dbo (the dbo. owner). Here table names take the case they were created with (SQL Server
// finds them in any case), the column Repeat (a word MariaDB reserves) is bracketed, SELECT TOP n
// becomes LIMIT n, GetDate() becomes NOW(), DATEDIFF(unit, a, b) counts the unit's boundaries crossed
// as SQL Server does, and '\' in text is a plain character. A text column's size is given in characters.
using System;
using System.Collections.Generic;
using System.Data.Odbc;
using System.Text;
using System.Text.RegularExpressions;

namespace ADODB
{
    class MsSql
    {
        readonly OdbcConnection _db;
        Dictionary<string, string> _tables;
        int _charBytes;  // the most bytes a character takes in the results' character set

        MsSql(OdbcConnection db) { _db = db; }

        // A connection through MariaDB Connector/ODBC gets one; other drivers take the SQL as it is.
        internal static MsSql For(OdbcConnection db)
        {
            if (db.Driver.IndexOf("maodbc", StringComparison.OrdinalIgnoreCase) < 0) return null;
            using (var cmd = db.CreateCommand())
            {
                cmd.CommandText = "SET SESSION sql_mode = CONCAT(@@sql_mode, ',NO_BACKSLASH_ESCAPES')";
                cmd.ExecuteNonQuery();
                cmd.CommandText = "SELECT MAXLEN FROM information_schema.CHARACTER_SETS WHERE CHARACTER_SET_NAME = @@character_set_results";
                return new MsSql(db) { _charBytes = Convert.ToInt32(cmd.ExecuteScalar() ?? 1) };
            }
        }

        // A text column's size in characters, as SQL Server's driver gives it; MariaDB's gives its bytes.
        internal int Size(int size, Type type) { return type == typeof(string) ? size / _charBytes : size; }

        static readonly Regex Func = new Regex(@"\G(GETDATE\s*\(\s*\)|DATEDIFF\s*\(\s*(\w+)\s*,)", RegexOptions.IgnoreCase);
        static readonly Regex TableDdl = new Regex(@"^\s*(CREATE|DROP|ALTER|RENAME)\s+TABLE\b", RegexOptions.IgnoreCase);

        // SQL Server's DATEDIFF units: MariaDB's unit and the format that cuts a date down to it.
        static readonly Dictionary<string, string[]> Units = new Dictionary<string, string[]>(StringComparer.OrdinalIgnoreCase)
        {
            { "yyyy", new[] { "YEAR", "%Y-01-01" } }, { "yy", new[] { "YEAR", "%Y-01-01" } }, { "year", new[] { "YEAR", "%Y-01-01" } },
            { "mm", new[] { "MONTH", "%Y-%m-01" } }, { "m", new[] { "MONTH", "%Y-%m-01" } }, { "month", new[] { "MONTH", "%Y-%m-01" } },
            { "dd", new[] { "DAY", "%Y-%m-%d" } }, { "d", new[] { "DAY", "%Y-%m-%d" } }, { "day", new[] { "DAY", "%Y-%m-%d" } },
            { "hh", new[] { "HOUR", "%Y-%m-%d %H:00:00" } }, { "h", new[] { "HOUR", "%Y-%m-%d %H:00:00" } }, { "hour", new[] { "HOUR", "%Y-%m-%d %H:00:00" } },
            { "mi", new[] { "MINUTE", "%Y-%m-%d %H:%i:00" } }, { "n", new[] { "MINUTE", "%Y-%m-%d %H:%i:00" } }, { "minute", new[] { "MINUTE", "%Y-%m-%d %H:%i:00" } },
            { "ss", new[] { "SECOND", "%Y-%m-%d %H:%i:%s" } }, { "s", new[] { "SECOND", "%Y-%m-%d %H:%i:%s" } }, { "second", new[] { "SECOND", "%Y-%m-%d %H:%i:%s" } },
        };

        internal string Translate(string sql)
        {
            if (_tables == null)
            {
                _tables = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
                using (var cmd = _db.CreateCommand())
                {
                    cmd.CommandText = "SELECT TABLE_NAME FROM information_schema.TABLES WHERE TABLE_SCHEMA = DATABASE()";
                    using (var r = cmd.ExecuteReader()) while (r.Read()) _tables[r.GetString(0)] = r.GetString(0);
                }
            }
            string done = Jet.TopToLimit(Rewrite(sql));
            if (TableDdl.IsMatch(sql)) _tables = null;  // read the tables again after this statement
            return done;
        }

        string Rewrite(string sql)
        {
            var sb = new StringBuilder(sql.Length + 16);
            for (int i = 0; i < sql.Length; i++)
            {
                int end = Quoted(sql, i);
                bool start = i == 0 || !IsWord(sql[i - 1]);
                var m = start ? Func.Match(sql, i) : Match.Empty;
                string[] unit;
                if (end > i)
                {
                    sb.Append(sql[i] == '[' ? "[" + Table(sql.Substring(i + 1, end - i - 2)) + "]" : sql.Substring(i, end - i));
                    i = end - 1;
                }
                else if (m.Success && !m.Groups[2].Success) { sb.Append("NOW()"); i += m.Length - 1; }
                else if (m.Success && Units.TryGetValue(m.Groups[2].Value, out unit))
                {
                    int comma = Find(sql, i + m.Length, ','), close = Find(sql, comma + 1, ')');
                    string a = Rewrite(sql.Substring(i + m.Length, comma - i - m.Length)), b = Rewrite(sql.Substring(comma + 1, close - comma - 1));
                    sb.Append("TIMESTAMPDIFF(").Append(unit[0]).Append(", DATE_FORMAT(").Append(a).Append(", '").Append(unit[1])
                      .Append("'), DATE_FORMAT(").Append(b).Append(", '").Append(unit[1]).Append("'))");
                    i = close;
                }
                else if (start && IsWord(sql[i]))
                {
                    int j = i;
                    while (j < sql.Length && IsWord(sql[j])) j++;
                    string w = sql.Substring(i, j - i);
                    sb.Append(w.Equals("Repeat", StringComparison.OrdinalIgnoreCase) ? "[" + w + "]" : Table(w));
                    i = j - 1;
                }
                else sb.Append(sql[i]);
            }
            return sb.ToString();
        }

        string Table(string name) { string t; return _tables.TryGetValue(name, out t) ? t : name; }

        static bool IsWord(char c) { return char.IsLetterOrDigit(c) || c == '_'; }

        // The end of the quoted text or [name] at i, or i itself.
        static int Quoted(string sql, int i)
        {
            char q = sql[i] == '[' ? ']' : sql[i];
            if (q != '\'' && q != '"' && q != ']' || q == ']' && sql.IndexOf(']', i) < 0) return i;
            int j = i + 1;
            while (j < sql.Length && (sql[j] != q || q != ']' && j + 1 < sql.Length && sql[j + 1] == q && ++j > 0)) j++;
            return Math.Min(j + 1, sql.Length);
        }

        // The first stop character from i on, outside quotes and parentheses.
        static int Find(string sql, int i, char stop)
        {
            for (int depth = 0; i < sql.Length; i++)
            {
                int end = Quoted(sql, i);
                if (end > i) { i = end - 1; continue; }
                if (sql[i] == stop && depth == 0) return i;
                if (sql[i] == '(') depth++;
                else if (sql[i] == ')') depth--;
            }
            throw new ArgumentException("Incorrect syntax near 'DATEDIFF'.");
        }
    }
}
