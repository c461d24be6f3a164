// Stand-in for Microsoft SQL Server: how values are kept in SQLite (text for dates and
// uniqueidentifiers, integers for bits) and the T-SQL functions SQLite lacks.
using System.Globalization;
using Microsoft.Data.Sqlite;

namespace SqlServerStandIn;

public static class Values
{
    static readonly CultureInfo Inv = CultureInfo.InvariantCulture;

    public static string DateText(DateTime d) => d.ToString("yyyy-MM-dd HH:mm:ss.fff", Inv);

    public static DateTime? ToDate(object v) => v switch
    {
        null => null,
        DateTime d => d,
        string s when DateTime.TryParse(s, Inv, DateTimeStyles.None, out var d) => d,
        long or double => new DateTime(1900, 1, 1).AddDays(Convert.ToDouble(v)),
        _ => null,
    };

    public static string ToText(object v) => v switch
    {
        null => null,
        double d => d.ToString("R", Inv),
        byte[] b => "0x" + Convert.ToHexString(b),
        _ => Convert.ToString(v, Inv),
    };

    public static bool Truthy(object v) => v switch
    {
        null => false,
        long l => l != 0,
        double d => d != 0,
        bool b => b,
        string s => s == "1" || s.Equals("true", StringComparison.OrdinalIgnoreCase),
        _ => Convert.ToInt64(v) != 0,
    };

    /// <summary>A client's value as SQLite keeps it.</summary>
    public static object Normalize(object v) => v switch
    {
        Guid g => g.ToString().ToUpperInvariant(),
        DateTime d => DateText(d),
        bool b => b ? 1L : 0L,
        int or short or byte => Convert.ToInt64(v),
        decimal or float => Convert.ToDouble(v),
        _ => v,
    };

    /// <summary>SQLite's storage for a T-SQL type name.</summary>
    public static string Affinity(string type)
    {
        var t = type.ToLowerInvariant();
        if (t is "int" or "bigint" or "smallint" or "tinyint" or "bit" or "integer") return "INTEGER";
        if (t is "float" or "real" or "decimal" or "numeric" or "money" or "smallmoney") return "REAL";
        if (t is "varbinary" or "binary" or "image") return "BLOB";
        if (t.Contains("char") || t.Contains("text") || t is "sysname" or "uniqueidentifier" or "datetime" or "datetime2"
            or "date" or "time" or "smalldatetime" or "xml" or "sql_variant") return "TEXT";
        return "";
    }

    public static object Coerce(object v, string type)
    {
        v = Normalize(v);
        if (v == null || string.IsNullOrEmpty(type)) return v;
        var t = type.ToLowerInvariant();
        int paren = t.IndexOf('(');
        if (paren > 0) t = t[..paren];
        switch (Affinity(t))
        {
            case "INTEGER":
                if (t == "bit") return Truthy(v is string s0 && long.TryParse(s0, out var l0) ? l0 : v) ? 1L : 0L;
                return v is string s ? (long)double.Parse(s, Inv) : Convert.ToInt64(v is double d ? Math.Truncate(d) : v);
            case "REAL": return v is string s2 ? double.Parse(s2, Inv) : Convert.ToDouble(v);
            case "TEXT":
                if (t == "uniqueidentifier") return Guid.Parse(ToText(v)).ToString().ToUpperInvariant();
                if (t.StartsWith("date") || t == "smalldatetime") return DateText(ToDate(v) ?? throw new SqlError(241, "Conversion failed when converting date and/or time from character string."));
                return ToText(v);
        }
        return v;
    }

    /// <summary>The type a result column is sent as: its declared T-SQL type, else what its values are.</summary>
    public static string TdsType(string decl, List<object> values)
    {
        var d = decl.ToLowerInvariant();
        int paren = d.IndexOf('(');
        if (paren > 0) d = d[..paren];
        switch (d)
        {
            case "bigint": return "bigint";
            case "bit": return "bit";
            case "uniqueidentifier": return "uniqueidentifier";
            case "datetime" or "datetime2" or "date" or "smalldatetime": return "datetime";
            case "float": return "float";
            case "decimal" or "numeric" or "money" or "smallmoney": return "decimal";
            case "int" or "smallint" or "tinyint" when values.All(v => v is long): break;
            case "varbinary" or "binary" or "image": return "varbinary";
            case "" or "integer" or "real" or "blob" or "text" when values.Count > 0: break;
            default: return "nvarchar";
        }
        if (values.All(v => v is long)) return values.All(v => (long)v is >= int.MinValue and <= int.MaxValue) ? "int" : "bigint";
        if (values.All(v => v is long or double)) return "float";
        if (values.All(v => v is byte[])) return "varbinary";
        // Expressions carry no declared type: dates and uniqueidentifiers are known by the text they are kept as.
        if (d is "" or "text" && values.All(v => v is string s && DateTime.TryParseExact(s, "yyyy-MM-dd HH:mm:ss.fff", Inv, DateTimeStyles.None, out _))) return "datetime";
        if (d is "" or "text" && values.All(v => v is string s && s.Length == 36 && s == s.ToUpperInvariant() && Guid.TryParse(s, out _))) return "uniqueidentifier";
        return "nvarchar";
    }
}

/// <summary>T-SQL functions, registered on every connection.</summary>
public static class Functions
{
    public static void Register(SqliteConnection c, Server s)
    {
        c.CreateFunction("GETDATE", () => Values.DateText(DateTime.Now), false);
        c.CreateFunction("GETUTCDATE", () => Values.DateText(DateTime.UtcNow), false);
        c.CreateFunction("NEWID", () => Guid.NewGuid().ToString().ToUpperInvariant(), false);
        c.CreateFunction("ISNULL", (object a, object b) => a ?? b);
        c.CreateFunction("LEN", (string a) => a == null ? (long?)null : a.TrimEnd(' ').Length);
        // Any value that is not null, binary or text gives 8 in this stub, unlike SQL Server,
        // which gives the size of its type (4 for an int). Text always counts 2 bytes a character,
        // as for nvarchar, where SQL Server counts varchar as 1.
        c.CreateFunction("DATALENGTH", (object a) => a switch { null => (long?)null, byte[] b => b.Length, string t => t.Length * 2L, _ => 8L });
        c.CreateFunction("LEFT", (string a, long n) => a?[..(int)Math.Min(n, a.Length)]);
        c.CreateFunction("RIGHT", (string a, long n) => a?[(int)Math.Max(0, a.Length - n)..]);
        c.CreateFunction("CHARINDEX", (object[] a) => a[1] == null ? (long?)null
            : Values.ToText(a[1]).IndexOf(Values.ToText(a[0]), a.Length > 2 ? (int)Math.Max(0, Convert.ToInt64(a[2]) - 1) : 0, StringComparison.OrdinalIgnoreCase) + 1L);
        c.CreateFunction("DB_ID", (object[] a) =>
        {
            var name = a.Length == 0 ? null : Values.ToText(a[0]);
            var list = s.Databases();
            return name == null ? (long?)null : list.Where(d => d.Name.Equals(name, StringComparison.OrdinalIgnoreCase)).Select(d => (long?)d.Id).FirstOrDefault();
        }, false);
        c.CreateFunction("DB_NAME", (object[] a) =>
            a.Length == 0 ? s.CanonicalName(Path.GetFileNameWithoutExtension(c.DataSource)) : s.Databases().Where(d => d.Id == Convert.ToInt64(a[0])).Select(d => d.Name).FirstOrDefault(), false);
        c.CreateFunction("OBJECT_ID", (object[] a) => Catalog.ObjectId(s, c, Values.ToText(a[0])), false);
        c.CreateFunction("SERVERPROPERTY", (string p) => Catalog.ServerProperty(s, p), false);
        c.CreateFunction("SUSER_SNAME", () => s.User, false);
        c.CreateFunction("HOST_NAME", () => Environment.MachineName, false);
        // A third argument, the style, is ignored in this stub, unlike SQL Server, where
        // CONVERT(varchar, @d, 112) gives yyyymmdd text.
        c.CreateFunction("CONVERT", (object[] a) => Values.Coerce(a[1], (string)a[0]), false);
        c.CreateFunction("DATEADD", (string part, long n, object d) => Values.ToDate(d) is DateTime t ? Values.DateText(Add(part, n, t)) : null);
        c.CreateFunction("DATEDIFF", (string part, object a, object b) =>
            Values.ToDate(a) is DateTime x && Values.ToDate(b) is DateTime y ? Diff(part, x, y) : (long?)null);
        c.CreateFunction("DATEPART", (string part, object d) => Values.ToDate(d) is DateTime t ? Part(part, t) : (long?)null);
    }

    static string Unit(string part) => part.ToLowerInvariant() switch
    {
        "yy" or "yyyy" or "year" => "year", "mm" or "m" or "month" => "month", "dd" or "d" or "day" or "dy" or "y" or "dayofyear" => "day",
        "hh" or "hour" => "hour", "mi" or "n" or "minute" => "minute", "ss" or "s" or "second" => "second", "ms" or "millisecond" => "ms",
        "wk" or "ww" or "week" => "week", "dw" or "weekday" => "weekday", _ => throw new SqlError(155, $"'{part}' is not a recognized datepart option."),
    };

    static DateTime Add(string part, long n, DateTime t) => Unit(part) switch
    {
        "year" => t.AddYears((int)n), "month" => t.AddMonths((int)n), "day" => t.AddDays(n), "week" => t.AddDays(7 * n),
        "hour" => t.AddHours(n), "minute" => t.AddMinutes(n), "second" => t.AddSeconds(n), _ => t.AddMilliseconds(n),
    };

    static long Diff(string part, DateTime a, DateTime b) => Unit(part) switch
    {
        "year" => b.Year - a.Year,
        "month" => (b.Year - a.Year) * 12 + b.Month - a.Month,
        "day" => (long)(b.Date - a.Date).TotalDays,
        "week" => (long)(b.Date - a.Date).TotalDays / 7,
        "hour" => (long)(new DateTime(b.Year, b.Month, b.Day, b.Hour, 0, 0) - new DateTime(a.Year, a.Month, a.Day, a.Hour, 0, 0)).TotalHours,
        "minute" => (long)(b.AddSeconds(-b.Second).AddMilliseconds(-b.Millisecond) - a.AddSeconds(-a.Second).AddMilliseconds(-a.Millisecond)).TotalMinutes,
        "second" => (long)(b.AddMilliseconds(-b.Millisecond) - a.AddMilliseconds(-a.Millisecond)).TotalSeconds,
        _ => (long)(b - a).TotalMilliseconds,
    };

    static long Part(string part, DateTime t) => Unit(part) switch
    {
        "year" => t.Year, "month" => t.Month, "day" => part.ToLowerInvariant() is "dy" or "y" or "dayofyear" ? t.DayOfYear : t.Day,
        "hour" => t.Hour, "minute" => t.Minute, "second" => t.Second, "weekday" => (long)t.DayOfWeek + 1,
        "week" => System.Globalization.ISOWeek.GetWeekOfYear(t), _ => t.Millisecond,
    };
}
