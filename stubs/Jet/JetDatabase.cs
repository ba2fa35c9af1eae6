// Stand-in for the Microsoft Jet (Access .mdb) database engine: the database file (same name and
// path) is a SQLite file opened through Mono.Data.Sqlite, and the Access SQL dialect that the
// programs send is translated here, once, into SQLite's.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Text;
using Mono.Data.Sqlite;

namespace JetSqlite
{
    public static class JetDatabase
    {
        static JetDatabase()
        {
            // Only these seven functions are registered, so other VBA functions that Jet evaluates
            // inside SQL, such as Month or Mid, stay unknown to SQLite here.
            foreach (var t in new[] { typeof(FnUCase), typeof(FnLeft), typeof(FnYear), typeof(FnDateValue), typeof(FnDateAdd), typeof(FnNz), typeof(FnConcat) })
                SqliteFunction.RegisterFunction(t);
        }

        // Accepts an ADO/OleDb Jet connection string ("Provider=...;Data Source=C:\x\a.mdb", other keys
        // ignored) or a bare file path, and returns an open connection on that (existing) file.
        public static SqliteConnection Open(string connectionString)
        {
            var b = new SqliteConnectionStringBuilder { DataSource = PathOf(connectionString), FailIfMissing = true, DefaultTimeout = 30 };
            var cn = new SqliteConnection(b.ToString());
            cn.Open();
            return cn;
        }

        // The database file a connection string names, with '/' for the separator.
        public static string PathOf(string connectionString)
        {
            string path = connectionString.Trim();
            if (path.Contains("="))
            {
                path = "";
                foreach (string part in connectionString.Split(';'))
                {
                    int eq = part.IndexOf('=');
                    if (eq > 0 && part.Substring(0, eq).Trim().Equals("Data Source", StringComparison.OrdinalIgnoreCase))
                        path = part.Substring(eq + 1).Trim().Trim('"', '\'');
                }
            }
            return path.Replace('\\', '/');
        }

        // ---------------------------------------------------------------- values

        // A .NET value as it is bound to SQLite: dates as ISO text, booleans as Access's -1/0.
        public static object ToDb(object value)
        {
            if (value == null || value is DBNull) return DBNull.Value;
            if (value is DateTime d) return Iso(d);
            if (value is bool b) return b ? -1L : 0L;
            if (value is Enum) return Convert.ToInt64(value);
            if (value is char c) return c.ToString();
            return value;
        }

        // A value read from SQLite as Access/ADO gives it, by the column's declared type.
        public static object FromDb(object value, string declaredType)
        {
            if (value == null || value is DBNull) return DBNull.Value;
            var inv = CultureInfo.InvariantCulture;
            switch (KindOf(declaredType))
            {
                case 'D':
                    if (value is DateTime) return value;
                    if (value is string s) return TryParseDate(s, out DateTime d) ? (object)d : s; // text that is no date stays text
                    return DateTime.FromOADate(Convert.ToDouble(value, inv));
                case 'B':
                    if (value is string sb) return sb.Equals("true", StringComparison.OrdinalIgnoreCase) || (double.TryParse(sb, NumberStyles.Any, inv, out double n) && n != 0);
                    return Convert.ToDouble(value, inv) != 0;
                case 'M': return Convert.ToDecimal(value, inv);
                case 'F': return Convert.ToDouble(value, inv);
                case 'I': return Narrow(Convert.ToInt64(value, inv));
                case 'T': return value as string ?? Convert.ToString(value, inv);
                default: return value is long l ? Narrow(l) : value;
            }
        }

        static object Narrow(long l) => l >= int.MinValue && l <= int.MaxValue ? (object)(int)l : l;

        // A value assigned to a field (or an ADO parameter) converted to the field's type, as ADO does.
        internal static object Coerce(object value, string declaredType)
        {
            if (value == null || value is DBNull) return DBNull.Value;
            var cur = CultureInfo.CurrentCulture;
            char kind = KindOf(declaredType);
            if (kind == 'T')
            {
                if (value is DateTime d) return d.TimeOfDay == TimeSpan.Zero ? d.ToString("d", cur) : d.Date == new DateTime(1899, 12, 30) ? d.ToString("T", cur) : d.ToString("G", cur);
                return Convert.ToString(value, cur);
            }
            if (kind == ' ') return value;
            if (value is string s)
            {
                if (s.Trim().Length == 0) return DBNull.Value;
                switch (kind)
                {
                    case 'D': return ParseDate(s);
                    case 'B': return bool.TryParse(s.Trim(), out bool b) ? b : double.Parse(s, cur) != 0;
                    case 'I': return Convert.ToInt32(double.Parse(s, cur));
                }
            }
            switch (kind)
            {
                case 'D': return value is DateTime ? value : DateTime.FromOADate(Convert.ToDouble(value, cur));
                case 'B': return value is bool ? value : Convert.ToDouble(value, cur) != 0;
                case 'M': return Convert.ToDecimal(value, cur);
                case 'F': return Convert.ToDouble(value, cur);
                default: return Convert.ToInt32(value, cur);
            }
        }

        // D date, B yes/no, M currency/decimal, F double, I integer, T text, ' ' unknown.
        internal static char KindOf(string declaredType)
        {
            string t = (declaredType ?? "").ToUpperInvariant();
            int p = t.IndexOf('(');
            if (p >= 0) t = t.Substring(0, p);
            // Jet type names not listed here, such as BYTE, SHORT, REAL, FLOAT or VARCHAR, give '
            // '. For those, Coerce passes values through unchanged and FromDb only narrows
            // integers, where Jet would convert to the column's type.
            switch (t.Trim())
            {
                case "DATETIME": case "DATE": return 'D';
                case "BIT": case "YESNO": case "BOOLEAN": return 'B';
                case "CURRENCY": case "MONEY": case "DECIMAL": return 'M';
                case "DOUBLE": case "SINGLE": return 'F';
                case "INTEGER": case "LONG": case "COUNTER": return 'I';
                case "TEXT": case "MEMO": return 'T';
                default: return ' ';
            }
        }

        static readonly string[] DateFormats = {
            "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd", "yyyy-MM-ddTHH:mm:ss", "yyyy-MM-dd HH:mm:ss.FFFFFFF",
            "M/d/yyyy", "M/d/yyyy H:mm:ss", "M/d/yyyy h:mm:ss tt", "M/d/yyyy H:mm", "M/d/yyyy h:mm tt", "M/d/yy",
            "h:mm:ss tt", "H:mm:ss", "h:mm tt", "H:mm" };

        // Access date text: ISO, US month/day/year, or a time alone (which is on 12/30/1899).
        internal static DateTime ParseDate(string s)
        {
            if (!TryParseDate(s, out DateTime d)) throw new FormatException("Data type mismatch: '" + s + "' is not a date.");
            return d;
        }

        static bool TryParseDate(string s, out DateTime d)
        {
            if (!DateTime.TryParseExact(s.Trim(), DateFormats, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces | DateTimeStyles.NoCurrentDateDefault, out d)
                && !DateTime.TryParse(s, CultureInfo.CurrentCulture, DateTimeStyles.NoCurrentDateDefault, out d))
                return false;
            if (d.Date == DateTime.MinValue) d = new DateTime(1899, 12, 30) + d.TimeOfDay;
            return true;
        }

        internal static string Iso(DateTime d) => d.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture);

        // ---------------------------------------------------------------- SQL translation

        internal sealed class Tok
        {
            public char Kind;       // ' ' space, 'S' string literal, 'W' word/identifier, 'N' number, 'P' punctuation, 'G' (group)
            public string Text;
            public List<Tok> Items; // for 'G': the tokens between the parentheses
            public Tok(char k, string t) { Kind = k; Text = t; }
            public bool Is(string word) => (Kind == 'W' || Kind == 'P') && string.Equals(Text, word, StringComparison.OrdinalIgnoreCase);
        }

        // Translates one Access/Jet SQL statement into SQLite SQL. `?` parameters stay `?`.
        public static string Translate(string accessSql)
        {
            var items = Parse(accessSql);
            while (items.Count > 0 && (items[items.Count - 1].Kind == ' ' || items[items.Count - 1].Is(";")))
                items.RemoveAt(items.Count - 1);
            var first = items.FirstOrDefault(t => t.Kind == 'W');
            Rewrite(items, first != null && (first.Is("CREATE") || first.Is("ALTER")));
            return Render(items);
        }

        internal static List<Tok> Parse(string sql)
        {
            var stack = new Stack<List<Tok>>();
            var cur = new List<Tok>();
            int i = 0, n = sql.Length;
            while (i < n)
            {
                char c = sql[i];
                int j = i + 1;
                if (char.IsWhiteSpace(c))
                {
                    while (j < n && char.IsWhiteSpace(sql[j])) j++;
                    cur.Add(new Tok(' ', sql.Substring(i, j - i)));
                }
                else if (c == '\'' || c == '"')
                {
                    var sb = new StringBuilder();
                    while (j < n)
                    {
                        if (sql[j] == c) { if (j + 1 < n && sql[j + 1] == c) { sb.Append(c); j += 2; continue; } j++; break; }
                        sb.Append(sql[j++]);
                    }
                    cur.Add(new Tok('S', "'" + sb.ToString().Replace("'", "''") + "'"));
                }
                else if (c == '#' && sql.IndexOf('#', j) > 0)
                {
                    j = sql.IndexOf('#', j);
                    cur.Add(new Tok('S', "'" + Iso(ParseDate(sql.Substring(i + 1, j - i - 1))) + "'"));
                    j++;
                }
                else if (c == '[')
                {
                    j = sql.IndexOf(']', j) + 1;
                    if (j == 0) j = n;
                    cur.Add(new Tok('W', sql.Substring(i, j - i)));
                }
                else if (char.IsLetter(c) || c == '_')
                {
                    while (j < n && (char.IsLetterOrDigit(sql[j]) || sql[j] == '_')) j++;
                    cur.Add(new Tok('W', sql.Substring(i, j - i)));
                }
                else if (char.IsDigit(c))
                {
                    while (j < n && (char.IsDigit(sql[j]) || sql[j] == '.')) j++;
                    cur.Add(new Tok('N', sql.Substring(i, j - i)));
                }
                else if (c == '(') { stack.Push(cur); cur = new List<Tok>(); }
                else if (c == ')' && stack.Count > 0)
                {
                    var g = new Tok('G', null) { Items = cur };
                    cur = stack.Pop();
                    cur.Add(g);
                }
                else
                {
                    if (j < n && (c == '<' || c == '>' || c == '!') && (sql[j] == '=' || sql[j] == '>')) j++;
                    cur.Add(new Tok('P', sql.Substring(i, j - i)));
                }
                i = j;
            }
            while (stack.Count > 0) { var g = new Tok('G', null) { Items = cur }; cur = stack.Pop(); cur.Add(g); }
            return cur;
        }

        internal static string Render(List<Tok> items)
        {
            var sb = new StringBuilder();
            foreach (var t in items)
                sb.Append(t.Kind == 'G' ? "(" + Render(t.Items) + ")" : t.Text);
            return sb.ToString();
        }

        static readonly HashSet<string> Boundaries = new HashSet<string>(StringComparer.OrdinalIgnoreCase) {
            ",", "=", "<>", "<", ">", "<=", ">=", "!=", ";", "AND", "OR", "NOT", "LIKE", "BETWEEN", "IS", "IN", "SELECT", "FROM",
            "WHERE", "SET", "VALUES", "AS", "ON", "ORDER", "GROUP", "BY", "HAVING", "DISTINCT", "LIMIT", "INTO", "UPDATE", "JOIN" };

        static Tok Prev(List<Tok> items, int i)
        {
            for (int k = i - 1; k >= 0; k--) if (items[k].Kind != ' ') return items[k];
            return null;
        }

        static void Rewrite(List<Tok> items, bool ddl)
        {
            foreach (var g in items.Where(t => t.Kind == 'G')) Rewrite(g.Items, ddl);

            // SELECT [DISTINCT] TOP n ...  ->  SELECT [DISTINCT] ... LIMIT n
            string limit = null;
            for (int i = 0; i < items.Count; i++)
            {
                // Only a TOP that follows SELECT or DISTINCT and is followed by a number is moved
                // to LIMIT. Jet's TOP n PERCENT is not handled: the number still becomes a row
                // LIMIT.
                if (!items[i].Is("TOP") || !(Prev(items, i)?.Is("SELECT") == true || Prev(items, i)?.Is("DISTINCT") == true)) continue;
                int k = i + 1;
                while (k < items.Count && items[k].Kind == ' ') k++;
                if (k >= items.Count || items[k].Kind != 'N') continue;
                limit = items[k].Text;
                items.RemoveRange(i, k + 1 - i + (k + 1 < items.Count && items[k + 1].Kind == ' ' ? 1 : 0));
            }
            if (limit != null) { items.Add(new Tok(' ', " ")); items.Add(new Tok('W', "LIMIT " + limit)); }

            // True/False are -1/0; outside a SET list "= True" tests for any non-zero value.
            bool inSet = false;
            for (int i = 0; i < items.Count; i++)
            {
                var t = items[i];
                if (t.Is("SET")) inSet = true;
                else if (t.Is("WHERE")) inSet = false;
                else if (t.Is("TRUE") || t.Is("FALSE"))
                {
                    var p = Prev(items, i);
                    // Jet compares a yes/no value with True (-1) exactly. Here `= True` becomes
                    // `<> 0` and `<> True` becomes `= 0` outside a SET list, so any non-zero
                    // value, such as a stored 1, counts as true.
                    if (t.Is("TRUE") && !inSet && p != null && (p.Is("=") || p.Is("<>"))) { p.Text = p.Is("=") ? "<>" : "="; t.Text = "0"; }
                    else t.Text = t.Is("TRUE") ? "-1" : "0";
                    t.Kind = 'N';
                }
                else if (ddl && t.Is("COUNTER")) t.Text = "INTEGER PRIMARY KEY AUTOINCREMENT";
                else if (t.Is("LEFT") && i + 1 < items.Count && items[i + 1].Kind == 'G') t.Text = "JetLeft"; // LEFT is a SQLite keyword
            }

            // a & b & c (Access: below arithmetic, above comparison)  ->  JetConcat(a, b, c)
            if (!items.Any(t => t.Is("&"))) return;
            var result = new List<Tok>();
            int start = 0;
            for (int i = 0; i <= items.Count; i++)
            {
                if (i < items.Count && !(items[i].Kind != 'G' && items[i].Kind != 'S' && Boundaries.Contains(items[i].Text))) continue;
                result.AddRange(Concat(items.GetRange(start, i - start)));
                if (i < items.Count) result.Add(items[i]);
                start = i + 1;
            }
            items.Clear();
            items.AddRange(result);
        }

        static List<Tok> Concat(List<Tok> run)
        {
            if (!run.Any(t => t.Is("&"))) return run;
            int a = 0, b = run.Count;
            while (a < b && run[a].Kind == ' ') a++;
            while (b > a && run[b - 1].Kind == ' ') b--;
            var args = new List<Tok>();
            foreach (var t in run.Skip(a).Take(b - a))
                args.Add(t.Is("&") ? new Tok('P', ",") : t);
            var res = run.Take(a).ToList();
            res.Add(new Tok('W', "JetConcat"));
            res.Add(new Tok('G', null) { Items = args });
            res.AddRange(run.Skip(b));
            return res;
        }

        // The tables of a statement's outer FROM list as (table, alias), or null if that list is not
        // plain table names (a subquery or a JOIN).
        internal static List<KeyValuePair<string, string>> FromTables(string sqliteSql)
        {
            var items = Parse(sqliteSql).Where(t => t.Kind != ' ').ToList();
            int i = items.FindIndex(t => t.Is("FROM"));
            if (i < 0) return null;
            var list = new List<KeyValuePair<string, string>>();
            for (i++; i < items.Count; )
            {
                if (items[i].Kind != 'W') return null;
                string table = items[i].Text.Trim('[', ']'), alias = table;
                i++;
                if (i < items.Count && items[i].Is("AS")) i++;
                if (i < items.Count && items[i].Kind == 'W' && !IsClause(items[i])) alias = items[i++].Text.Trim('[', ']');
                list.Add(new KeyValuePair<string, string>(table, alias));
                if (i < items.Count && items[i].Is(",")) { i++; continue; }
                if (i < items.Count && !IsClause(items[i])) return null;
                break;
            }
            return list;
        }

        static bool IsClause(Tok t) => t.Is("WHERE") || t.Is("GROUP") || t.Is("ORDER") || t.Is("HAVING") || t.Is("LIMIT") || t.Is(";");
    }
}
