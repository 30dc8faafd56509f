// Part of the ADODB stand-in: the Jet SQL the code sends to its system database, made fit for SQLite.
// SELECT TOP n becomes LIMIT n, #date# literals become 'yyyy-MM-dd HH:mm:ss' text, & joins text as ||,
// ? placeholders become @p0, @p1 ..., = 'text' and <> 'text' (or a text parameter) compare without regard to case,
// and Jet's Now() and DateDiff('unit', a, b) are registered as SQLite functions. Text that an UPDATE ... SET
// or INSERT ... VALUES writes to a date column is stored as a date is, as 'yyyy-MM-dd HH:mm:ss', as Jet would.
using System;
using System.Collections.Generic;
using System.Data.Common;
using System.Globalization;
using System.IO;
using System.Text;
using System.Text.RegularExpressions;
using Mono.Data.Sqlite;

namespace ADODB
{
    static class Jet
    {
        internal const string DateFormat = "yyyy-MM-dd HH:mm:ss";
        static bool _registered;

        internal static void Register()
        {
            if (_registered) return;
            SqliteFunction.RegisterFunction(typeof(NowFunction));
            SqliteFunction.RegisterFunction(typeof(DateDiffFunction));
            _registered = true;
        }

        // The code writes Windows paths; SQLite opens the file by the path as given, so it gets '/'.
        internal static string NativePath(string path)
        {
            return Path.DirectorySeparatorChar == '/' ? path.Replace('\\', '/') : path;
        }

        static readonly Regex Top = new Regex(@"\bSELECT(\s+DISTINCT)?\s+TOP\s+(\d+)\s+", RegexOptions.IgnoreCase);

        static readonly Regex Written = new Regex(@"^\s*(?:UPDATE\s+\[?(\w+)\]?\s+SET\b|INSERT\s+INTO\s+\[?(\w+)\]?\s*\(([^)]*)\)\s*VALUES\s*\()", RegexOptions.IgnoreCase);
        static readonly Regex SetColumn = new Regex(@"\[?(\w+)\]?\s*=$");

        /// <summary>
        /// The &amp; operator becomes ||, which in SQLite yields NULL when either side is NULL,
        /// while Jet's &amp; treats NULL as empty text.
        /// </summary>
        internal static string Translate(string sql, IList<object> args = null, DbConnection db = null)
        {
            int n = 0;
            // The table an UPDATE or INSERT writes, its date columns, and an INSERT's column list.
            Match w = Written.Match(sql);
            var dates = w.Success && db != null ? DateColumns(db, w.Groups[1].Success ? w.Groups[1].Value : w.Groups[2].Value) : null;
            string[] cols = w.Groups[3].Success ? Array.ConvertAll(w.Groups[3].Value.Split(','), x => x.Trim().Trim('[', ']')) : null;
            int value = 0, nest = 0;
            // Outside quoted text and [names]: #date# literals and the & operator.
            var sb = new StringBuilder(sql.Length + 16);
            for (int i = 0; i < sql.Length; i++)
            {
                char c = sql[i];
                if (c == '\'' || c == '"')
                {
                    int j = i + 1;
                    while (j < sql.Length && (sql[j] != c || (j + 1 < sql.Length && sql[j + 1] == c && ++j > 0))) j++;
                    string before = sb.ToString().TrimEnd();
                    string col = cols == null ? SetColumn.Match(before).Groups[1].Value : i > w.Length && nest == 1 && value < cols.Length ? cols[value] : "";
                    DateTime d;
                    if (c == '\'' && dates != null && dates.Contains(col) && j < sql.Length
                        && DateTime.TryParse(sql.Substring(i + 1, j - i - 1), CultureInfo.CurrentCulture, DateTimeStyles.None, out d))
                        sb.Append('\'').Append(d.ToString(DateFormat, CultureInfo.InvariantCulture)).Append('\'');
                    else sb.Append(sql, i, Math.Min(j + 1, sql.Length) - i);
                    // Jet compares text without regard to case.
                    if (c == '\'' && Compares(before)) sb.Append(" COLLATE NOCASE");
                    i = j;
                }
                else if (c == '?' && args != null && n < args.Count)
                {
                    bool text = args[n] is string && Compares(sb.ToString().TrimEnd());
                    sb.Append("@p").Append(n++);
                    if (text) sb.Append(" COLLATE NOCASE");
                }
                else if (c == '[' && sql.IndexOf(']', i) > i)
                {
                    int j = sql.IndexOf(']', i);
                    sb.Append(sql, i, j - i + 1);
                    i = j;
                }
                else if (c == '#' && sql.IndexOf('#', i + 1) > i)
                {
                    int j = sql.IndexOf('#', i + 1);
                    DateTime d;
                    if (DateTime.TryParse(sql.Substring(i + 1, j - i - 1), CultureInfo.InvariantCulture, DateTimeStyles.None, out d))
                    {
                        sb.Append('\'').Append(d.ToString(DateFormat, CultureInfo.InvariantCulture)).Append('\'');
                        i = j;
                    }
                    else sb.Append(c);
                }
                else if (c == '&') sb.Append("||");
                else
                {
                    if (c == '(') nest++;
                    else if (c == ')') nest--;
                    else if (c == ',' && nest == 1 && i > w.Length) value++;
                    sb.Append(c);
                }
            }
            return TopToLimit(sb.ToString());
        }

        /// <summary>
        /// LIMIT n returns exactly n rows, while Jet's TOP n also returns any rows tied with the
        /// last one on the ORDER BY columns.
        /// </summary>
        internal static string TopToLimit(string sql)
        {
            // SELECT [DISTINCT] TOP n ... becomes SELECT [DISTINCT] ... LIMIT n at the end of that SELECT.
            Match m;
            while ((m = Top.Match(sql)).Success)
            {
                int end = m.Index + m.Length, depth = 0;
                char q = '\0';
                for (; end < sql.Length; end++)
                {
                    char c = sql[end];
                    if (q != '\0') { if (c == q) q = '\0'; continue; }
                    if (c == '\'' || c == '"') q = c;
                    else if (c == '(') depth++;
                    else if (c == ')' && depth-- == 0) break;
                    else if (c == ';' && depth == 0) break;
                }
                string head = "SELECT" + m.Groups[1].Value + " ";
                sql = sql.Substring(0, m.Index) + head + sql.Substring(m.Index + m.Length, end - m.Index - m.Length).TrimEnd()
                    + " LIMIT " + m.Groups[2].Value + sql.Substring(end);
            }
            return sql;
        }

        // The columns of the table that the schema declares as dates.
        static HashSet<string> DateColumns(DbConnection db, string table)
        {
            var dates = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
            using (var cmd = db.CreateCommand())
            {
                cmd.CommandText = "PRAGMA table_info([" + table + "])";
                using (var r = cmd.ExecuteReader())
                    while (r.Read())
                        if (Convert.ToString(r["type"]).IndexOf("DATE", StringComparison.OrdinalIgnoreCase) >= 0) dates.Add(Convert.ToString(r["name"]));
            }
            return dates;
        }

        /// <summary>
        /// Only =, &lt;&gt; and their text parameters get COLLATE NOCASE, which folds ASCII letters
        /// only; other comparisons and ORDER BY stay case-sensitive in SQLite, while Jet ignores
        /// case for all letters in every text comparison.
        /// </summary>
        static bool Compares(string before)
        {
            return before.EndsWith("=") && !before.EndsWith("<=") && !before.EndsWith(">=") || before.EndsWith("<>");
        }

        internal static DateTime? ToDate(object v)
        {
            if (v == null || v is DBNull) return null;
            if (v is DateTime) return (DateTime)v;
            if (v is double || v is long) return DateTime.FromOADate(Convert.ToDouble(v));
            string s = Convert.ToString(v, CultureInfo.InvariantCulture);
            DateTime d;
            if (DateTime.TryParseExact(s, new[] { DateFormat, "yyyy-MM-dd HH:mm:ss.FFFFFFF", "yyyy-MM-ddTHH:mm:ss.FFFFFFF", "yyyy-MM-dd" },
                    CultureInfo.InvariantCulture, DateTimeStyles.None, out d)
                || DateTime.TryParse(s, CultureInfo.CurrentCulture, DateTimeStyles.None, out d)
                || DateTime.TryParse(s, CultureInfo.InvariantCulture, DateTimeStyles.None, out d)) return d;
            return null;
        }

        // Jet's DateDiff counts the unit boundaries crossed between a and b.
        internal static long DateDiff(string unit, DateTime a, DateTime b)
        {
            switch (unit.ToLowerInvariant())
            {
                case "yyyy": return b.Year - a.Year;
                case "q": return (b.Year * 4 + (b.Month - 1) / 3) - (a.Year * 4 + (a.Month - 1) / 3);
                case "m": return (b.Year * 12 + b.Month) - (a.Year * 12 + a.Month);
                case "d": case "y": return (long)(b.Date - a.Date).TotalDays;
                case "w": return (long)(b.Date - a.Date).TotalDays / 7;
                case "ww": return (long)(b.Date.AddDays(-(int)b.DayOfWeek) - a.Date.AddDays(-(int)a.DayOfWeek)).TotalDays / 7;
                case "h": return (Trunc(b, TimeSpan.TicksPerHour) - Trunc(a, TimeSpan.TicksPerHour)) / TimeSpan.TicksPerHour;
                case "n": return (Trunc(b, TimeSpan.TicksPerMinute) - Trunc(a, TimeSpan.TicksPerMinute)) / TimeSpan.TicksPerMinute;
                case "s": return (Trunc(b, TimeSpan.TicksPerSecond) - Trunc(a, TimeSpan.TicksPerSecond)) / TimeSpan.TicksPerSecond;
            }
            throw new ArgumentException("Invalid procedure call or argument: DateDiff interval '" + unit + "'");
        }

        static long Trunc(DateTime d, long unit) { return d.Ticks - d.Ticks % unit; }
    }

    [SqliteFunction(Name = "NOW", Arguments = 0, FuncType = FunctionType.Scalar)]
    class NowFunction : SqliteFunction
    {
        /// <summary>
        /// This gives text to the second, where Jet's Now() gives a Date value.
        /// </summary>
        public override object Invoke(object[] args) { return DateTime.Now.ToString(Jet.DateFormat, CultureInfo.InvariantCulture); }
    }

    /// <summary>
    /// Only the three-argument form is registered, so Jet's optional firstdayofweek and
    /// firstweekofyear arguments are not accepted; text that is not a date gives NULL here, where
    /// Jet raises a type mismatch.
    /// </summary>
    [SqliteFunction(Name = "DATEDIFF", Arguments = 3, FuncType = FunctionType.Scalar)]
    class DateDiffFunction : SqliteFunction
    {
        public override object Invoke(object[] args)
        {
            DateTime? a = Jet.ToDate(args[1]), b = Jet.ToDate(args[2]);
            if (a == null || b == null) return DBNull.Value;
            return Jet.DateDiff(Convert.ToString(args[0], CultureInfo.InvariantCulture), a.Value, b.Value);
        }
    }
}
