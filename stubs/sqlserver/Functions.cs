// Stands in for SQL Server's built-in functions, collation and LIKE: registered on each SQLite
// connection and called from the SQL that the translator writes (t* names).
using System.Collections.Concurrent;
using System.Globalization;
using System.Text;
using System.Text.RegularExpressions;
using Microsoft.Data.Sqlite;

namespace SqlServerStandIn;

/// <summary>
/// Supplies the SQL Server functions, collation and LIKE that SQLite lacks: Register adds them to
/// one connection, and a failure travels as an exception whose message Decode turns back into an
/// SqlErr.
/// </summary>
static class Functions
{
    static readonly CultureInfo Inv = CultureInfo.InvariantCulture;
    static readonly CompareInfo Cmp = CultureInfo.InvariantCulture.CompareInfo;
    const CompareOptions CI = CompareOptions.IgnoreCase | CompareOptions.IgnoreKanaType | CompareOptions.IgnoreWidth;

    // SQL Server's default collation: case-insensitive, trailing spaces ignored.
    public static int Compare(string a, string b) => Cmp.Compare(a.TrimEnd(' '), b.TrimEnd(' '), CI);

    static object N(object o) => o is DBNull ? null : o;
    static string S(object o) => o switch { null or DBNull => null, string s => s, double d => d.ToString("R", Inv), byte[] b => Encoding.Unicode.GetString(b), _ => Convert.ToString(o, Inv) };
    static long L(object o) => o switch { long l => l, double d => (long)d, string s => long.Parse(s.Trim(), Inv), _ => 0 };
    static double D(object o) => o switch { long l => l, double d => d, string s => double.Parse(s.Trim(), Inv), _ => 0 };
    static Exception Err(int n, int sev, string m) => new SqlException(n, sev, m);

    // A SQL Server error raised inside SQLite; the executor reads it back from the message.
    sealed class SqlException : Exception { public SqlException(int n, int s, string m) : base($"\u00a7{n}\u00a7{s}\u00a7{m}") { } }

    public static SqlErr Decode(string msg)
    {
        int i = msg.IndexOf('\u00a7');
        if (i < 0) return null;
        var p = msg[(i + 1)..].Split('\u00a7', 3);
        var text = p[2];
        if (text.EndsWith("'.")) text = text[..^2];
        return new SqlErr(int.Parse(p[0]), int.Parse(p[1]), text);
    }

    static object Wrap(Func<object> f)
    {
        try { return f(); }
        catch (SqlErr e) { throw Err(e.Number, e.Severity, e.Message); }
        catch (Exception e) when (e is FormatException or OverflowException or ArgumentException) { throw Err(8114, 16, "Error converting data type: " + e.Message); }
    }

    static DateTime Dt(object o) => Conv.ToDateTime(o);

    /// <summary>
    /// Microsecond, nanosecond, iso_week and tzoffset are dateparts that SQL Server accepts, but
    /// here they fail with error 155.
    /// </summary>
    static string Unit(string u) => u.ToLowerInvariant() switch
    {
        "yy" or "yyyy" or "year" => "year", "qq" or "q" or "quarter" => "quarter", "mm" or "m" or "month" => "month",
        "dy" or "y" or "dayofyear" => "dayofyear", "dd" or "d" or "day" => "day", "wk" or "ww" or "week" => "week",
        "dw" or "w" or "weekday" => "weekday", "hh" or "hour" => "hour", "mi" or "n" or "minute" => "minute",
        "ss" or "s" or "second" => "second", "ms" or "millisecond" => "millisecond",
        var x => throw new SqlErr(155, 15, $"'{x}' is not a recognized datepart option.")
    };

    public static DateTime DateAdd(string unit, long n, DateTime d) => Unit(unit) switch
    {
        "year" => d.AddYears((int)n), "quarter" => d.AddMonths((int)n * 3), "month" => d.AddMonths((int)n),
        "dayofyear" or "day" or "weekday" => d.AddDays(n), "week" => d.AddDays(7 * n), "hour" => d.AddHours(n),
        "minute" => d.AddMinutes(n), "second" => d.AddSeconds(n), _ => d.AddMilliseconds(n)
    };

    public static long DateDiff(string unit, DateTime a, DateTime b)
    {
        static long Trunc(DateTime x, long per) => x.Ticks / per;
        switch (Unit(unit))
        {
            case "year": return b.Year - a.Year;
            case "quarter": return (b.Year * 4 + (b.Month - 1) / 3) - (a.Year * 4 + (a.Month - 1) / 3);
            case "month": return (b.Year * 12 + b.Month) - (a.Year * 12 + a.Month);
            case "dayofyear": case "day": case "weekday": return (long)(b.Date - a.Date).TotalDays;
            case "week": return (long)((b.Date.AddDays(-(int)b.DayOfWeek) - a.Date.AddDays(-(int)a.DayOfWeek)).TotalDays / 7);
            case "hour": return Trunc(b, TimeSpan.TicksPerHour) - Trunc(a, TimeSpan.TicksPerHour);
            case "minute": return Trunc(b, TimeSpan.TicksPerMinute) - Trunc(a, TimeSpan.TicksPerMinute);
            case "second": return Trunc(b, TimeSpan.TicksPerSecond) - Trunc(a, TimeSpan.TicksPerSecond);
            default: return Trunc(b, TimeSpan.TicksPerMillisecond) - Trunc(a, TimeSpan.TicksPerMillisecond);
        }
    }

    public static long DatePart(string unit, DateTime d) => Unit(unit) switch
    {
        "year" => d.Year, "quarter" => (d.Month - 1) / 3 + 1, "month" => d.Month, "dayofyear" => d.DayOfYear,
        "day" => d.Day, "week" => (d.DayOfYear - 1 + (int)new DateTime(d.Year, 1, 1).DayOfWeek) / 7 + 1,
        "weekday" => (int)d.DayOfWeek + 1, "hour" => d.Hour, "minute" => d.Minute, "second" => d.Second, _ => d.Millisecond
    };

    static readonly ConcurrentDictionary<string, Regex> Likes = new();
    public static bool Like(string value, string pattern, string esc)
    {
        var key = pattern + "\u0001" + esc;
        var re = Likes.GetOrAdd(key, _ =>
        {
            var sb = new StringBuilder("^");
            for (int i = 0; i < pattern.Length; i++)
            {
                char c = pattern[i];
                if (esc != null && esc.Length > 0 && c == esc[0] && i + 1 < pattern.Length) { sb.Append(Regex.Escape(pattern[++i].ToString())); continue; }
                if (c == '%') sb.Append(".*");
                else if (c == '_') sb.Append('.');
                else if (c == '[' && pattern.IndexOf(']', i + 1) is int j && j > i + 1)
                {
                    var cls = pattern[(i + 1)..j];
                    bool neg = cls.StartsWith('^');
                    if (neg) cls = cls[1..];
                    sb.Append('[').Append(neg ? "^" : "").Append(cls.Replace("\\", "\\\\").Replace("[", "\\[")).Append(']');
                    i = j;
                }
                else sb.Append(Regex.Escape(c.ToString()));
            }
            return new Regex(sb.Append('$').ToString(), RegexOptions.IgnoreCase | RegexOptions.CultureInvariant | RegexOptions.Singleline);
        });
        return re.IsMatch(value);
    }

    static int IndexCI(string s, string f, int start) => s.IndexOf(f, start, StringComparison.OrdinalIgnoreCase);

    public static void Register(SqliteConnection c, Func<DateTime> now)
    {
        c.CreateCollation("CI", (a, b) => Compare(a, b));
        c.CreateFunction("like", (object p, object v) => N(p) == null || N(v) == null ? null : (object)(Like(S(v), S(p), null) ? 1L : 0L), true);
        c.CreateFunction("like", (object p, object v, object e) => N(p) == null || N(v) == null ? null : (object)(Like(S(v), S(p), S(e)) ? 1L : 0L), true);
        c.CreateFunction("tconv", (object v, string src, string dst, long style) =>
            Wrap(() => Conv.To(N(v), SqlType.Parse(src == "unknown" ? "sql_variant" : src), SqlType.Parse(dst), (int)style)), true);
        c.CreateFunction("tgetdate", () => Conv.DtText(now()), false);
        c.CreateFunction("tgetutcdate", () => Conv.DtText(now().ToUniversalTime()), false);
        c.CreateFunction("tdateadd", (string u, object n, object d, long dateOnly) => Wrap(() =>
        {
            if (N(n) == null || N(d) == null) return null;
            var r = DateAdd(u, L(n), Dt(N(d)));
            return dateOnly == 1 ? Conv.DateText(r) : Conv.DtText(r);
        }), true);
        c.CreateFunction("tdatediff", (string u, object a, object b) => Wrap(() => N(a) == null || N(b) == null ? null : (object)DateDiff(u, Dt(a), Dt(b))), true);
        c.CreateFunction("tdatepart", (string u, object d) => Wrap(() => N(d) == null ? null : (object)DatePart(u, Dt(d))), true);
        c.CreateFunction("tdatename", (string u, object d) => Wrap(() =>
        {
            if (N(d) == null) return null;
            var x = Dt(d);
            return Unit(u) switch { "month" => x.ToString("MMMM", Inv), "weekday" => x.DayOfWeek.ToString(), var k => DatePart(k, x).ToString(Inv) };
        }), true);
        c.CreateFunction("tround", (object x, object n, object f) => Wrap(() =>
        {
            if (N(x) == null || N(n) == null) return null;
            int digits = (int)L(n);
            bool trunc = N(f) != null && L(f) != 0;
            if (x is long lx)
            {
                if (digits >= 0) return lx;
                long p = (long)Math.Pow(10, -digits);
                return trunc ? lx / p * p : (long)Math.Round((decimal)lx / p, MidpointRounding.AwayFromZero) * p;
            }
            double v = D(x);
            if (digits >= 0 && digits <= 15)
            {
                var m = (decimal)v;
                return (double)(trunc ? Math.Truncate(m * (decimal)Math.Pow(10, digits)) / (decimal)Math.Pow(10, digits) : Math.Round(m, digits, MidpointRounding.AwayFromZero));
            }
            double q = Math.Pow(10, -digits);
            return trunc ? Math.Truncate(v / q) * q : Math.Round(v / q, MidpointRounding.AwayFromZero) * q;
        }), true);
        c.CreateFunction("tdiv", (object a, object b, long isInt) => Wrap(() =>
        {
            if (N(a) == null || N(b) == null) return null;
            if (D(b) == 0) throw new SqlErr(8134, 16, "Divide by zero error encountered.");
            if (isInt == 1) return a is long la && b is long lb ? la / lb : (long)(D(a) / D(b));
            return D(a) / D(b);
        }), true);
        c.CreateFunction("tmod", (object a, object b) => Wrap(() =>
        {
            if (N(a) == null || N(b) == null) return null;
            if (D(b) == 0) throw new SqlErr(8134, 16, "Divide by zero error encountered.");
            // With a non-integer operand this stub computes the remainder in double, whereas SQL
            // Server rejects float operands of the modulo operator with an error.
            return a is long la && b is long lb ? la % lb : (object)(D(a) % D(b));
        }), true);
        c.CreateFunction("tfit", (object v, long n, string table, string col) =>
        {
            var x = N(v);
            if (x is string str && str.Length > n && str.TrimEnd(' ').Length > n)
                throw Err(2628, 16, $"String or binary data would be truncated in table '{table}', column '{col}'. Truncated value: '{str[..(int)n]}'.");
            if (x is byte[] b && b.Length > n)
                throw Err(2628, 16, $"String or binary data would be truncated in table '{table}', column '{col}'. Truncated value: '0x{Convert.ToHexString(b, 0, (int)n)}'.");
            return x is string s2 && s2.Length > n ? s2[..(int)n] : x;
        }, true);
        c.CreateFunction("tbxor", (object a, object b) => N(a) == null || N(b) == null ? null : (object)(L(a) ^ L(b)), true);
        // A negative length returns an empty string in this stub, whereas SQL Server's RIGHT
        // raises an invalid-length error.
        c.CreateFunction("tright", (object s, object n) => N(s) == null || N(n) == null ? null : S(s) is var x && L(n) is var k && k <= 0 ? "" : x.Length <= k ? x : x[^(int)k..], true);
        c.CreateFunction("tlen", (object s) => N(s) == null ? null : (object)(long)S(s).TrimEnd(' ').Length, true);
        // Every string counts two bytes per character, as nvarchar does in SQL Server, which
        // counts one byte per character for varchar. Every integer counts 8 bytes, which SQL
        // Server gives only for bigint, an int giving 4.
        c.CreateFunction("tdatalength", (object s) => N(s) switch { null => null, byte[] b => (object)(long)b.Length, string x => (long)x.Length * 2, long => 8L, double => 8L, _ => null }, true);
        c.CreateFunction("tupper", (object s) => S(s)?.ToUpperInvariant(), true);
        c.CreateFunction("tlower", (object s) => S(s)?.ToLowerInvariant(), true);
        c.CreateFunction("treplace", (object s, object f, object r) =>
        {
            if (N(s) == null || N(f) == null || N(r) == null) return null;
            string x = S(s), a = S(f), b = S(r);
            if (a.Length == 0) return x;
            var sb = new StringBuilder();
            int i = 0, j;
            while ((j = IndexCI(x, a, i)) >= 0) { sb.Append(x, i, j - i).Append(b); i = j + a.Length; }
            return sb.Append(x, i, x.Length - i).ToString();
        }, true);
        c.CreateFunction("tcharindex", (object f, object s, object st) =>
        {
            if (N(f) == null || N(s) == null) return null;
            int start = N(st) == null ? 0 : Math.Max(0, (int)L(st) - 1);
            var x = S(s);
            return start > x.Length ? 0L : (object)(long)(IndexCI(x, S(f), start) + 1);
        }, true);
        c.CreateFunction("trepl", (object s, object n) => N(s) == null || N(n) == null || L(n) < 0 ? null : string.Concat(Enumerable.Repeat(S(s), (int)L(n))), true);
        c.CreateFunction("treverse", (object s) => N(s) == null ? null : new string(S(s).Reverse().ToArray()), true);
        c.CreateFunction("tstuff", (object s, object st, object len, object ins) =>
        {
            if (N(s) == null || N(st) == null || N(len) == null) return null;
            var x = S(s);
            int a = (int)L(st), n = (int)L(len);
            if (a < 1 || a > x.Length || n < 0) return null;
            return x[..(a - 1)] + (S(ins) ?? "") + (a - 1 + n >= x.Length ? "" : x[(a - 1 + n)..]);
        }, true);
        // SQL Server also accepts parentheses, braces and a backtick as quote characters, but this
        // stub wraps them in brackets. Input longer than 128 characters is quoted here instead of
        // giving null as in SQL Server.
        c.CreateFunction("tquotename", (object s, object q) =>
        {
            if (N(s) == null) return null;
            var qc = S(q) ?? "[";
            return qc switch
            {
                "'" => "'" + S(s).Replace("'", "''") + "'",
                "\"" => "\"" + S(s).Replace("\"", "\"\"") + "\"",
                _ => "[" + S(s).Replace("]", "]]") + "]"
            };
        }, true);
        c.CreateFunction<string>("tconcat", (object[] a) => string.Concat(a.Select(x => S(x) ?? "")), true);
        // A lone '$' trims to an empty string and gives 0 here, as does a lone sign, whereas SQL
        // Server's ISNUMERIC gives 1 for '$', '+' and '-'.
        c.CreateFunction("tisnumeric", (object v) => N(v) switch
        {
            null => 0L, long or double => 1L,
            var x => double.TryParse(S(x).Trim().TrimStart('$'), NumberStyles.Float | NumberStyles.AllowThousands, Inv, out _) ? 1L : 0L
        }, true);
        c.CreateFunction("tisdate", (object v) => N(v) is string s && Conv.TryDate(s, -1, out _) ? 1L : 0L, true);
        c.CreateFunction("tnewid", () => Guid.NewGuid().ToString().ToUpperInvariant(), false);
        c.CreateFunction("tceil", (object x) => N(x) switch { null => null, long l => l, var v => (object)Math.Ceiling(D(v)) }, true);
        c.CreateFunction("tfloor", (object x) => N(x) switch { null => null, long l => l, var v => (object)Math.Floor(D(v)) }, true);
        c.CreateFunction("tpow", (object x, object y) => N(x) == null || N(y) == null ? null : (object)Math.Pow(D(x), D(y)), true);
        c.CreateFunction("tsqrt", (object x) => N(x) == null ? null : (object)Math.Sqrt(D(x)), true);
        c.CreateFunction("tsign", (object x) => N(x) switch { null => null, long l => (long)Math.Sign(l), var v => (object)(double)Math.Sign(D(v)) }, true);
        c.CreateFunction("txml", (object s) => S(s)?.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;").Replace("\r", "&#x0D;"), true);
        c.CreateFunction("tstr", (object f, object len, object dec) =>
        {
            if (N(f) == null) return null;
            int l = N(len) == null ? 10 : (int)L(len), d = N(dec) == null ? 0 : (int)L(dec);
            var s = Math.Round(D(f), d, MidpointRounding.AwayFromZero).ToString("F" + d, Inv);
            return s.Length > l ? new string('*', l) : s.PadLeft(l);
        }, true);
    }
}
