// Stands in for SQL Server: its data types, their precedence, and the conversions between them
// (CAST/CONVERT with the date styles, implicit conversions on assignment and insert).
// Values inside the stand-in are SQLite's: null, long, double, string or byte[]; a datetime is the
// text "yyyy-MM-dd HH:mm:ss.fff", a date "yyyy-MM-dd", a rowversion a long.
using System.Globalization;
using System.Text;
using Microsoft.SqlServer.TransactSql.ScriptDom;

namespace SqlServerStandIn;

enum K
{
    Unknown, Bit, TinyInt, SmallInt, Int, BigInt, Decimal, Money, SmallMoney, Float, Real,
    DateTime, SmallDateTime, Date, Time, DateTime2, Char, VarChar, NChar, NVarChar, Text, NText,
    Binary, VarBinary, Image, Timestamp, UniqueIdentifier, Xml, Variant
}

sealed class SqlType
{
    public K K;
    public int Len;          // characters or bytes; -1 = max; 0 = not given
    public int Prec, Scale;

    public SqlType(K k, int len = 0, int prec = 0, int scale = 0) { K = k; Len = len; Prec = prec; Scale = scale; }

    public static readonly SqlType Unknown = new(K.Unknown), Int = new(K.Int), BigInt = new(K.BigInt),
        Bit = new(K.Bit), Float = new(K.Float), Money = new(K.Money), DateTime = new(K.DateTime),
        Date = new(K.Date), NVarChar = new(K.NVarChar, 4000), VarBinary = new(K.VarBinary, -1),
        SmallInt = new(K.SmallInt), Timestamp = new(K.Timestamp, 8), Ident = new(K.Decimal, 0, 38, 0);

    public bool IsStr => K is K.Char or K.VarChar or K.NChar or K.NVarChar or K.Text or K.NText or K.Xml or K.UniqueIdentifier or K.Time;
    public bool IsUnicode => K is K.NChar or K.NVarChar or K.NText or K.Xml;
    public bool IsInt => K is K.Bit or K.TinyInt or K.SmallInt or K.Int or K.BigInt;
    public bool IsNum => IsInt || K is K.Decimal or K.Money or K.SmallMoney or K.Float or K.Real;
    public bool IsApprox => K is K.Float or K.Real;
    public bool IsDate => K is K.DateTime or K.SmallDateTime or K.Date or K.DateTime2;
    public bool IsBin => K is K.Binary or K.VarBinary or K.Image or K.Timestamp;

    static readonly K[] Order =
    {
        K.Binary, K.VarBinary, K.Char, K.VarChar, K.NChar, K.NVarChar, K.UniqueIdentifier, K.Timestamp,
        K.Image, K.Text, K.NText, K.Bit, K.TinyInt, K.SmallInt, K.Int, K.BigInt, K.SmallMoney, K.Money,
        K.Decimal, K.Real, K.Float, K.Time, K.Date, K.SmallDateTime, K.DateTime, K.DateTime2, K.Xml, K.Variant
    };
    public int Precedence => K == K.Unknown ? -1 : Array.IndexOf(Order, K);

    public static SqlType Higher(SqlType a, SqlType b)
    {
        if (a.K == K.Unknown) return b;
        if (b.K == K.Unknown) return a;
        if (a.IsStr && b.IsStr)
        {
            var k = a.IsUnicode || b.IsUnicode ? K.NVarChar : K.VarChar;
            return new SqlType(k, a.Len < 0 || b.Len < 0 ? -1 : Math.Max(a.Len, b.Len));
        }
        // Two decimals give precision 38 here. SQL Server adds the larger scale to the larger
        // count of integer digits, so there decimal(5,2) with decimal(10,4) gives decimal(10,4).
        if (a.K == K.Decimal && b.K == K.Decimal) return new SqlType(K.Decimal, 0, 38, Math.Max(a.Scale, b.Scale));
        return a.Precedence >= b.Precedence ? a : b;
    }

    public override string ToString()
    {
        string n = K switch
        {
            K.TinyInt => "tinyint", K.SmallInt => "smallint", K.Int => "int", K.BigInt => "bigint", K.Bit => "bit",
            K.Decimal => "decimal", K.Money => "money", K.SmallMoney => "smallmoney", K.Float => "float", K.Real => "real",
            K.DateTime => "datetime", K.SmallDateTime => "smalldatetime", K.Date => "date", K.Time => "time",
            K.DateTime2 => "datetime2", K.Char => "char", K.VarChar => "varchar", K.NChar => "nchar",
            K.NVarChar => "nvarchar", K.Text => "text", K.NText => "ntext", K.Binary => "binary",
            K.VarBinary => "varbinary", K.Image => "image", K.Timestamp => "timestamp",
            K.UniqueIdentifier => "uniqueidentifier", K.Xml => "xml", K.Variant => "sql_variant", _ => "unknown"
        };
        if (K == K.Decimal) return $"decimal({Prec},{Scale})";
        if (K is K.Char or K.VarChar or K.NChar or K.NVarChar or K.Binary or K.VarBinary)
            return Len < 0 ? n + "(max)" : Len > 0 ? $"{n}({Len})" : n;
        return n;
    }

    public string Name => ToString() is var s && s.IndexOf('(') is int i && i > 0 ? s[..i] : ToString();

    // The SQLite column type: its affinity only (the SQL Server type is kept in the catalog).
    public string Affinity => IsInt || K == K.Timestamp ? "INT" : IsNum ? "REAL" : IsBin ? "BLOB" : IsDate ? "TEXT" : IsStr ? "TEXT COLLATE CI" : "";

    public static SqlType Parse(string s)
    {
        s = s.Trim().Replace("[", "").Replace("]", "");
        int p = s.IndexOf('(');
        string name = (p < 0 ? s : s[..p]).Trim().ToLowerInvariant();
        var args = p < 0 ? Array.Empty<string>() : s[(p + 1)..s.LastIndexOf(')')].Split(',', StringSplitOptions.TrimEntries);
        int A(int i, int d) => args.Length > i ? (args[i].Equals("max", StringComparison.OrdinalIgnoreCase) ? -1 : int.Parse(args[i])) : d;
        return name switch
        {
            "int" or "integer" => new(K.Int), "bigint" => new(K.BigInt), "smallint" => new(K.SmallInt),
            "tinyint" => new(K.TinyInt), "bit" => new(K.Bit), "money" => new(K.Money), "smallmoney" => new(K.SmallMoney),
            "decimal" or "numeric" or "dec" => new(K.Decimal, 0, A(0, 18), A(1, 0)),
            "float" => A(0, 53) <= 24 ? new(K.Real) : new(K.Float), "real" => new(K.Real), "double precision" => new(K.Float),
            "datetime" => new(K.DateTime), "smalldatetime" => new(K.SmallDateTime), "date" => new(K.Date),
            "time" => new(K.Time, 16), "datetime2" or "datetimeoffset" => new(K.DateTime2),
            "char" or "character" => new(K.Char, A(0, 1)), "varchar" => new(K.VarChar, A(0, 1)),
            "nchar" => new(K.NChar, A(0, 1)), "nvarchar" or "sysname" => new(K.NVarChar, name == "sysname" ? 128 : A(0, 1)),
            "text" => new(K.Text, -1), "ntext" => new(K.NText, -1), "xml" => new(K.Xml, -1),
            "binary" => new(K.Binary, A(0, 1)), "varbinary" => new(K.VarBinary, A(0, 1)), "image" => new(K.Image, -1),
            "timestamp" or "rowversion" => new(K.Timestamp, 8), "uniqueidentifier" => new(K.UniqueIdentifier, 36),
            "sql_variant" => new(K.Variant), _ => throw new SqlErr(2715, 16, $"Column, parameter, or variable #1: Cannot find data type {name}.")
        };
    }

    // A type as written in T-SQL; castDefault gives CAST's default length (30) instead of DECLARE's (1).
    public static SqlType Of(DataTypeReference d, bool castDefault = false)
    {
        var name = string.Join(".", d.Name.Identifiers.Select(i => i.Value));
        var ps = d is ParameterizedDataTypeReference pd ? pd.Parameters : null;
        if (ps == null || ps.Count == 0)
        {
            var t = Parse(name);
            if (castDefault && t.K is K.Char or K.VarChar or K.NChar or K.NVarChar or K.Binary or K.VarBinary) t.Len = 30;
            return t;
        }
        return Parse(name + "(" + string.Join(",", ps.Select(x => x.Value)) + ")");
    }
}

sealed class SqlErr : Exception
{
    public int Number, Severity, State = 1;
    public bool Abort;   // ends the batch (compile-type errors), not just the statement
    public SqlErr(int number, int severity, string message, bool abort = false) : base(message) { Number = number; Severity = severity; Abort = abort; }
}

static class Conv
{
    static readonly CultureInfo Inv = CultureInfo.InvariantCulture;
    static readonly DateTime Base = new(1900, 1, 1);
    static readonly string[] Mon = { "Jan", "Feb", "Mar", "Apr", "May", "Jun", "Jul", "Aug", "Sep", "Oct", "Nov", "Dec" };

    public static string DtText(DateTime d)
    {
        // datetime keeps 1/300 s: milliseconds end in 0, 3 or 7
        long ticks = (long)Math.Round(d.TimeOfDay.TotalMilliseconds * 0.3);
        d = d.Date.AddMilliseconds(Math.Round(ticks / 0.3));
        return d.ToString("yyyy-MM-dd HH:mm:ss.fff", Inv);
    }
    public static string DateText(DateTime d) => d.ToString("yyyy-MM-dd", Inv);

    static readonly string[] IsoFormats =
    {
        "yyyy-MM-dd HH:mm:ss.FFFFFFF", "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd HH:mm", "yyyy-MM-dd", "yyyy-MM-ddTHH:mm:ss.FFFFFFF",
        "yyyy-MM-ddTHH:mm:ss", "yyyy-MM-ddTHH:mm", "yyyyMMdd", "yyyyMMdd HH:mm:ss", "yyyyMMdd HH:mm:ss.FFF", "yyyyMMdd HH:mm",
        "yyyy/MM/dd", "yyyy/MM/dd HH:mm:ss", "yyyy.MM.dd", "yyyy.MM.dd HH:mm:ss", "yyyy/MM/dd HH:mm:ss.FFF", "yyyy-M-d", "yyyy-M-d H:m:s", "yyyy-M-d H:m:s.FFF", "yyyy-M-d H:m",
        "dd MMM yyyy HH:mm:ss:fff", "dd MMM yyyy HH:mm:ss", "dd MMM yyyy HH:mm", "d MMM yyyy", "MMM d yyyy h:mmtt", "MMM d yyyy h:mm:ss:ffftt",
        "MMM d yyyy", "MMM d, yyyy", "MMMM d, yyyy", "MMMM d yyyy", "HH:mm:ss", "HH:mm:ss.FFF", "HH:mm",
        "yyyy-MM-ddTHH:mm:ss.FFFFFFFK", "yyyy-MM-dd HH:mm:ss.FFFFFFF zzz"
    };
    static readonly string[] MdyFormats = { "M/d/yyyy", "M/d/yyyy H:mm:ss", "M/d/yyyy h:mm:ss tt", "M/d/yyyy H:mm", "M/d/yyyy h:mm tt", "M/d/yyyy H:mm:ss.FFF", "M-d-yyyy", "M.d.yyyy", "M/d/yy" };
    static readonly string[] DmyFormats = { "d/M/yyyy", "d/M/yyyy H:mm:ss", "d/M/yyyy H:mm", "d-M-yyyy", "d.M.yyyy", "d/M/yy", "d-M-yy", "d.M.yy", "d/M/yyyy H:mm:ss.FFF" };

    public static bool TryDate(string s, int style, out DateTime d)
    {
        s = s.Trim();
        var st = DateTimeStyles.AllowWhiteSpaces | DateTimeStyles.NoCurrentDateDefault;
        // Only styles 3, 4, 5, 103, 104 and 105 read day first, and SET DATEFORMAT and the session
        // language are ignored. SQL Server reads a string with no style by the session's date
        // format.
        if (style is 3 or 4 or 5 or 103 or 104 or 105 && DateTime.TryParseExact(s, DmyFormats, Inv, st, out d)) return true;
        if (DateTime.TryParseExact(s, IsoFormats, Inv, st, out d)) { if (d.Year == 1 && !s.Contains('-') && s.Contains(':')) d = Base + d.TimeOfDay; return true; }
        if (DateTime.TryParseExact(s, MdyFormats, Inv, st, out d)) return true;
        return DateTime.TryParse(s, Inv, st, out d);
    }

    public static DateTime ToDateTime(object v, int style = -1)
    {
        switch (v)
        {
            case long l: return Base.AddDays(l);
            case double f: return Base.AddDays(f);
            case string s when s.Trim() == "": return Base;
            case string s when TryDate(s, style, out var d): return d;
            case byte[] b when b.Length == 8:
                return Base.AddDays(BitConverter.ToInt32(b.Take(4).Reverse().ToArray())).AddMilliseconds(BitConverter.ToUInt32(b.Skip(4).Reverse().ToArray()) / 0.3);
        }
        throw new SqlErr(241, 16, "Conversion failed when converting date and/or time from character string.");
    }

    static string Ampm(DateTime d) => d.Hour < 12 ? "AM" : "PM";
    static int H12(DateTime d) => d.Hour % 12 == 0 ? 12 : d.Hour % 12;

    public static string FormatDate(DateTime d, int style, bool dateOnly)
    {
        string Ms() => d.ToString("fff", Inv);
        switch (style)
        {
            case 1: return d.ToString("MM/dd/yy", Inv);
            case 101: return d.ToString("MM/dd/yyyy", Inv);
            case 2: return d.ToString("yy.MM.dd", Inv);
            case 102: return d.ToString("yyyy.MM.dd", Inv);
            case 3: return d.ToString("dd/MM/yy", Inv);
            case 103: return d.ToString("dd/MM/yyyy", Inv);
            case 4: return d.ToString("dd.MM.yy", Inv);
            case 104: return d.ToString("dd.MM.yyyy", Inv);
            case 5: return d.ToString("dd-MM-yy", Inv);
            case 105: return d.ToString("dd-MM-yyyy", Inv);
            case 6: return $"{d:dd} {Mon[d.Month - 1]} {d:yy}";
            case 106: return $"{d:dd} {Mon[d.Month - 1]} {d:yyyy}";
            case 7: return $"{Mon[d.Month - 1]} {d:dd}, {d:yy}";
            case 107: return $"{Mon[d.Month - 1]} {d:dd}, {d:yyyy}";
            case 8: case 108: return d.ToString("HH:mm:ss", Inv);
            case 9: case 109: return $"{Mon[d.Month - 1]} {d.Day,2} {d:yyyy} {H12(d),2}:{d:mm}:{d:ss}:{Ms()}{Ampm(d)}";
            case 10: return d.ToString("MM-dd-yy", Inv);
            case 110: return d.ToString("MM-dd-yyyy", Inv);
            case 11: return d.ToString("yy/MM/dd", Inv);
            case 111: return d.ToString("yyyy/MM/dd", Inv);
            case 12: return d.ToString("yyMMdd", Inv);
            case 112: return d.ToString("yyyyMMdd", Inv);
            case 13: case 113: return $"{d:dd} {Mon[d.Month - 1]} {d:yyyy} {d:HH}:{d:mm}:{d:ss}:{Ms()}";
            case 14: case 114: return d.ToString("HH:mm:ss:fff", Inv);
            case 20: case 120: return dateOnly ? DateText(d) : d.ToString("yyyy-MM-dd HH:mm:ss", Inv);
            case 21: case 121: case 25: return dateOnly ? DateText(d) : d.ToString("yyyy-MM-dd HH:mm:ss.fff", Inv);
            case 23: return DateText(d);
            case 126: case 127: return dateOnly ? DateText(d) : d.ToString(d.Millisecond == 0 ? "yyyy-MM-ddTHH:mm:ss" : "yyyy-MM-ddTHH:mm:ss.fff", Inv);
            default:
                if (dateOnly) return DateText(d);
                return $"{Mon[d.Month - 1]} {d.Day,2} {d:yyyy} {H12(d),2}:{d:mm}{Ampm(d)}";
        }
    }

    static string FloatText(double v)
    {
        if (v == 0) return "0";
        int e = (int)Math.Floor(Math.Log10(Math.Abs(v)));
        if (e < -4 || e >= 6)
        {
            double m = Math.Round(v / Math.Pow(10, e), 5);
            if (Math.Abs(m) >= 10) { m /= 10; e++; }
            return m.ToString("0.#####", Inv) + "e" + (e < 0 ? "-" : "+") + Math.Abs(e).ToString("000");
        }
        return v.ToString("G6", Inv);
    }

    static string Text(object v, SqlType src, int style)
    {
        switch (v)
        {
            case string s:
                // datetime2 takes the datetime styles here, so its default text looks like 'Jan  1
                // 2020 12:00AM'. SQL Server gives datetime2 the yyyy-mm-dd hh:mi:ss.nnnnnnn form
                // by default.
                if (src.IsDate && TryDate(s, -1, out var d)) return FormatDate(d, style, src.K == K.Date);
                return s;
            case long l:
                // Style 2 gives two decimals here, as style 0 does. SQL Server gives money four
                // decimals with style 2.
                if (src.K == K.Money || src.K == K.SmallMoney) return style == 1 ? l.ToString("#,0.00", Inv) : l.ToString("0.00", Inv);
                if (src.K == K.Decimal && src.Scale > 0) return l.ToString("F" + src.Scale, Inv);
                if (src.IsApprox) return FloatText(l);
                return l.ToString(Inv);
            case double f:
                if (src.K == K.Money || src.K == K.SmallMoney) return style == 1 ? f.ToString("#,0.00", Inv) : f.ToString("0.00", Inv);
                if (src.K == K.Decimal) return f.ToString("F" + src.Scale, Inv);
                if (src.IsInt) return ((long)f).ToString(Inv);
                if (src.IsApprox) return style == 2 ? f.ToString("0.000000000000000e+000", Inv) : style == 3 ? f.ToString("R", Inv) : FloatText(f);
                return f.ToString("R", Inv);
            case byte[] b:
                if (style is 1 or 2) return (style == 1 ? "0x" : "") + Convert.ToHexString(b);
                // The encoding is picked from the source type and the byte count, not from the
                // target, so an even-length varbinary cast to varchar is read as UTF-16 here. SQL
                // Server reads it by the target, which for varchar is a single-byte code page.
                return src.IsUnicode || b.Length % 2 == 0 && src.K != K.VarChar ? Encoding.Unicode.GetString(b) : Encoding.Latin1.GetString(b);
        }
        return Convert.ToString(v, Inv);
    }

    static SqlErr Fail(object v, SqlType src, SqlType dst)
    {
        string sv = Convert.ToString(v, Inv);
        if (dst.IsInt)
            return new SqlErr(245, 16, $"Conversion failed when converting the {(src.IsStr ? src.Name : "varchar")} value '{sv}' to data type {dst.Name}.");
        if (dst.IsDate) return new SqlErr(241, 16, "Conversion failed when converting date and/or time from character string.");
        return new SqlErr(8114, 16, $"Error converting data type {(src.IsStr ? src.Name : "varchar")} to {(dst.K == K.Decimal ? "numeric" : dst.Name)}.");
    }

    static double Num(object v, SqlType src, SqlType dst)
    {
        switch (v)
        {
            case long l: return l;
            case double f: return f;
            case byte[] b: { long r = 0; foreach (var x in b.TakeLast(8)) r = r << 8 | x; return r; }
            case string s:
                var t = s.Trim();
                // A dashed date string gives its day count when the target is numeric. SQL Server
                // fails such a string with a conversion error, since it is not a number.
                if (src.IsDate || (dst.IsNum && TryDate(t, -1, out _) && t.Contains('-') && t.Length >= 8))
                    return (ToDateTime(t) - Base).TotalDays;
                if (dst.K is K.Money or K.SmallMoney) t = t.TrimStart('$').Replace(",", "");
                if (dst.IsInt && !(dst.K == K.Bit) && (t.Contains('.') || t.Contains('e') || t.Contains('E'))) throw Fail(v, src, dst);
                // As SQL Server does, an empty string is 0 for the integer, float and money types (not for decimal).
                if (t == "" && (dst.IsInt || dst.IsApprox || dst.K is K.Money or K.SmallMoney)) return 0;
                if (double.TryParse(t, NumberStyles.Float, Inv, out var parsed)) return parsed;
                throw Fail(v, src, dst);
        }
        throw Fail(v, src, dst);
    }

    static SqlErr Overflow(SqlType dst) => new(8115, 16, $"Arithmetic overflow error converting expression to data type {dst.Name}.");

    public static object To(object v, SqlType src, SqlType dst, int style = -1)
    {
        if (v == null || v is DBNull) return null;
        src ??= SqlType.Unknown;
        switch (dst.K)
        {
            case K.Unknown: case K.Variant: return v;
            case K.Bit:
                if (v is string bs && (bs.Trim().Equals("true", StringComparison.OrdinalIgnoreCase) || bs.Trim().Equals("false", StringComparison.OrdinalIgnoreCase)))
                    return bs.Trim().Equals("true", StringComparison.OrdinalIgnoreCase) ? 1L : 0L;
                return Num(v, src, dst) != 0 ? 1L : 0L;
            case K.TinyInt: case K.SmallInt: case K.Int: case K.BigInt:
            {
                if (v is long l0 && dst.K == K.BigInt) return l0;
                double n = Num(v, src, dst);
                n = Math.Truncate(n);
                var (lo, hi) = dst.K switch { K.TinyInt => (0d, 255d), K.SmallInt => (-32768d, 32767d), K.Int => (int.MinValue, (double)int.MaxValue), _ => (long.MinValue, (double)long.MaxValue) };
                if (n < lo || n > hi) throw Overflow(dst);
                return v is long l ? l : (long)n;
            }
            case K.Money: case K.SmallMoney: return Math.Round(Num(v, src, dst), 4, MidpointRounding.AwayFromZero);
            case K.Decimal:
            {
                double n = Math.Round(Num(v, src, dst), Math.Min(dst.Scale, 15), MidpointRounding.AwayFromZero);
                // The overflow check is skipped once a type allows 16 or more integer digits, and
                // the value is a double with about 15 significant digits. SQL Server checks every
                // precision and keeps up to 38 exact digits.
                if (dst.Prec > 0 && dst.Prec - dst.Scale < 16 && Math.Abs(n) >= Math.Pow(10, dst.Prec - dst.Scale)) throw new SqlErr(8115, 16, "Arithmetic overflow error converting numeric to data type numeric.");
                return n;
            }
            case K.Float: case K.Real: return Num(v, src, dst);
            case K.DateTime: case K.SmallDateTime: case K.DateTime2:
                // datetime2 and smalldatetime are kept as datetime text at 1/300 s, with any year
                // allowed. SQL Server keeps datetime2 to 100 ns, rounds smalldatetime to the
                // minute and rejects a datetime before 1753.
                return DtText(v is string s0 ? ToDateTime(s0, style) : ToDateTime(v is double || v is long ? Num(v, src, dst) : v));
            case K.Date:
                return DateText(ToDateTime(v is string s1 ? s1 : (object)Num(v, src, dst), style));
            case K.Timestamp:
                return v is byte[] tb ? (long)Num(tb, src, dst) : (long)Num(v, src, dst);
            case K.Binary: case K.VarBinary: case K.Image:
            {
                byte[] b = v switch
                {
                    byte[] x => x,
                    string s => src.K is K.VarChar or K.Char or K.Text ? Encoding.Latin1.GetBytes(s) : Encoding.Unicode.GetBytes(s),
                    long l => src.K == K.BigInt || src.K == K.Timestamp ? BitConverter.GetBytes(l).Reverse().ToArray()
                        : src.K == K.SmallInt ? BitConverter.GetBytes((short)l).Reverse().ToArray()
                        : src.K is K.TinyInt or K.Bit ? new[] { (byte)l } : BitConverter.GetBytes((int)l).Reverse().ToArray(),
                    double f => BitConverter.GetBytes(f).Reverse().ToArray(),
                    _ => throw Fail(v, src, dst)
                };
                // Bytes are cut or zero-padded on the right for every source. SQL Server does this
                // for strings but pads and cuts numbers on the left, so CAST(258 AS binary(2))
                // gives 0x0102 there and 0x0000 here.
                if (dst.Len > 0 && b.Length > dst.Len) b = b[..dst.Len];
                if (dst.K == K.Binary && dst.Len > b.Length) b = b.Concat(new byte[dst.Len - b.Length]).ToArray();
                return b;
            }
            default: // strings
            {
                string s = Text(v, src, style);
                if (dst.Len > 0 && s.Length > dst.Len)
                {
                    if (!(v is string) && (src.IsNum)) return "*";
                    s = s[..dst.Len];
                }
                if (dst.K is K.Char or K.NChar && dst.Len > s.Length) s = s.PadRight(dst.Len);
                return s;
            }
        }
    }

    // The type SQL Server gives a value that has none (a column the stand-in could not type).
    public static SqlType TypeOfValues(IEnumerable<object> vals)
    {
        SqlType t = null;
        foreach (var v in vals)
        {
            var vt = v switch
            {
                long l => l is >= int.MinValue and <= int.MaxValue ? SqlType.Int : SqlType.BigInt,
                double => SqlType.Float,
                string => SqlType.NVarChar,
                byte[] => SqlType.VarBinary,
                _ => null
            };
            if (vt != null) t = t == null ? vt : SqlType.Higher(t, vt);
        }
        return t ?? SqlType.Int;
    }
}
