// Stand-in for the VBA functions that Microsoft Jet evaluates inside SQL (UCase, Left, Year,
// DateValue, DateAdd, Nz, and the & operator), registered as SQLite scalar functions.
using System;
using System.Globalization;
using System.Linq;
using Mono.Data.Sqlite;

namespace JetSqlite
{
    internal static class Fn
    {
        public static bool IsNull(object v) => v == null || v is DBNull;
        public static DateTime Date(object v) => v is string s ? JetDatabase.ParseDate(s) : DateTime.FromOADate(Convert.ToDouble(v, CultureInfo.InvariantCulture));
        public static string Text(object v) => v is double d ? d.ToString(CultureInfo.CurrentCulture) : Convert.ToString(v, CultureInfo.InvariantCulture);
    }

    [SqliteFunction(Name = "UCASE", Arguments = 1, FuncType = FunctionType.Scalar)]
    internal sealed class FnUCase : SqliteFunction
    {
        public override object Invoke(object[] a) => Fn.IsNull(a[0]) ? (object)DBNull.Value : Fn.Text(a[0]).ToUpper();
    }

    [SqliteFunction(Name = "JETLEFT", Arguments = 2, FuncType = FunctionType.Scalar)]
    internal sealed class FnLeft : SqliteFunction
    {
        public override object Invoke(object[] a)
        {
            if (Fn.IsNull(a[0])) return DBNull.Value;
            string s = Fn.Text(a[0]);
            return s.Substring(0, Math.Min(s.Length, Convert.ToInt32(a[1])));
        }
    }

    [SqliteFunction(Name = "YEAR", Arguments = 1, FuncType = FunctionType.Scalar)]
    internal sealed class FnYear : SqliteFunction
    {
        public override object Invoke(object[] a) => Fn.IsNull(a[0]) ? (object)DBNull.Value : (long)Fn.Date(a[0]).Year;
    }

    // Returns the date part of its argument as stored dates are: ISO text.
    [SqliteFunction(Name = "DATEVALUE", Arguments = 1, FuncType = FunctionType.Scalar)]
    internal sealed class FnDateValue : SqliteFunction
    {
        public override object Invoke(object[] a) => Fn.IsNull(a[0]) ? (object)DBNull.Value : JetDatabase.Iso(Fn.Date(a[0]).Date);
    }

    [SqliteFunction(Name = "DATEADD", Arguments = 3, FuncType = FunctionType.Scalar)]
    internal sealed class FnDateAdd : SqliteFunction
    {
        public override object Invoke(object[] a)
        {
            if (Fn.IsNull(a[1]) || Fn.IsNull(a[2])) return DBNull.Value;
            DateTime d = Fn.Date(a[2]);
            int n = Convert.ToInt32(a[1], CultureInfo.InvariantCulture);
            // VBA's DateAdd also takes intervals such as "m", "yyyy" or "h"; this stub takes only
            // "d" and throws for any other.
            if (Fn.Text(a[0]).ToLowerInvariant() != "d") throw new ArgumentException("DateAdd interval not supported: " + a[0]);
            return JetDatabase.Iso(d.AddDays(n));
        }
    }

    /// <summary>
    /// Nz's second argument is optional in Access, but this function is registered with exactly
    /// two, so SQLite rejects a one-argument Nz call.
    /// </summary>
    [SqliteFunction(Name = "NZ", Arguments = 2, FuncType = FunctionType.Scalar)]
    internal sealed class FnNz : SqliteFunction
    {
        public override object Invoke(object[] a) => Fn.IsNull(a[0]) ? a[1] : a[0];
    }

    // Access's &: nulls count as "" unless every operand is null.
    [SqliteFunction(Name = "JETCONCAT", Arguments = -1, FuncType = FunctionType.Scalar)]
    internal sealed class FnConcat : SqliteFunction
    {
        public override object Invoke(object[] a) => a.All(Fn.IsNull) ? (object)DBNull.Value : string.Concat(a.Where(v => !Fn.IsNull(v)).Select(Fn.Text));
    }
}
