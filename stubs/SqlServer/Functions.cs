// Stand-in for Microsoft SQL Server: the T-SQL built-in functions that SQLite lacks or does differently, registered as
// SQLite functions on every connection (the translator renames T-SQL calls to these tsql_* names).
using System.Globalization;
using System.Text;
using Microsoft.Data.Sqlite;

namespace SqlServer;

/// <summary>An error with a SQL Server error number; sent to the client as an ERROR token.</summary>
sealed class SqlError : Exception
{
    public readonly int Number; public readonly byte Class, State;
    public SqlError(int number, string message, byte cls = 16, byte state = 1) : base(message) { Number = number; Class = cls; State = state; }
    /// <summary>The text a SQLite function raises, so that the number survives the trip through SQLite.</summary>
    public static Exception InFunction(int number, string message) => new Exception($"#{number}#{message}");
}

static class Functions
{
    static bool Null(object v) => v == null || v is DBNull;
    static string Str(object v) => Null(v) ? null : v switch
    {
        string s => s, double d => Values.FormatFloat(d), byte[] b => Encoding.UTF8.GetString(b), _ => Convert.ToString(v, CultureInfo.InvariantCulture)
    };
    static long Int(object v) => v switch
    {
        long l => l, double d => (long)Math.Truncate(d),
        string s => Values.ParseNumber(s) is object o ? Convert.ToInt64(o is double dd ? Math.Truncate(dd) : o)
            : throw SqlError.InFunction(245, $"Conversion failed when converting the varchar value '{s}' to data type int."),
        _ => 0
    };
    static double Num(object v) => v switch
    {
        long l => l, double d => d,
        string s => Values.ParseNumber(s) is object o ? Convert.ToDouble(o) : throw SqlError.InFunction(8114, $"Error converting data type varchar to numeric."),
        _ => 0
    };
    static DateTime Date(object v) => Values.ToDate(v) ?? throw SqlError.InFunction(241, "Conversion failed when converting date and/or time from character string.");
    static object Number(double d) => d == Math.Floor(d) && Math.Abs(d) < 9e15 ? (object)(long)d : d;

    public static void Register(SqliteConnection c)
    {
        // Text columns compare as Chinese_PRC_CI_AS does: case-insensitive, trailing blanks ignored ('a' = 'A ').
        c.CreateCollation("NOCASE", (x, y) => string.Compare(x.TrimEnd(' '), y.TrimEnd(' '), StringComparison.OrdinalIgnoreCase));
        c.CreateFunction("tsql_getdate", () => Values.FormatDate(DateTime.Now));
        c.CreateFunction("tsql_getutcdate", () => Values.FormatDate(DateTime.UtcNow));
        c.CreateFunction("tsql_dt", (object v) => Null(v) ? null : Values.FormatDate(Date(v)), true);
        c.CreateFunction("tsql_add", (object a, object b) => Add(a, b, 1), true);
        c.CreateFunction("tsql_sub", (object a, object b) => Add(a, b, -1), true);
        c.CreateFunction("tsql_convert", (object type, object v, object style, object from) => Convert_(Str(type), v, Null(style) ? -1 : (int)Int(style), Str(from)), true);
        c.CreateFunction("tsql_datediff", (object p, object a, object b) => Null(a) || Null(b) ? null : (object)DateDiff(Part(p), Date(a), Date(b)), true);
        c.CreateFunction("tsql_dateadd", (object p, object n, object d) => Null(n) || Null(d) ? null : Values.FormatDate(DateAdd(Part(p), Int(n), Date(d))), true);
        c.CreateFunction("tsql_datepart", (object p, object d) => Null(d) ? null : (object)DatePart(Part(p), Date(d)), true);
        c.CreateFunction("tsql_datename", (object p, object d) => Null(d) ? null : DateName(Part(p), Date(d)), true);
        c.CreateFunction("tsql_len", (object s) => Null(s) ? null : (object)(long)Str(s).TrimEnd(' ').Length, true);
        // DATALENGTH counts every string as two bytes per character, even varchar, and counts
        // every other non-binary value as 8 bytes; SQL Server gives one byte per varchar character
        // and 4 for an int.
        c.CreateFunction("tsql_datalength", (object s) => Null(s) ? null : (object)(long)(s is byte[] b ? b.Length : s is string t ? Encoding.Unicode.GetByteCount(t) : 8), true);
        c.CreateFunction("tsql_left", (object s, object n) => Null(s) || Null(n) ? null : Left(Str(s), Int(n)), true);
        c.CreateFunction("tsql_right", (object s, object n) => Null(s) || Null(n) ? null : Right(Str(s), Int(n)), true);
        c.CreateFunction("tsql_substring", (object s, object st, object n) => Null(s) || Null(st) || Null(n) ? null : Substring(Str(s), Int(st), Int(n)), true);
        c.CreateFunction("tsql_charindex", (object[] a) => a.Length < 2 || Null(a[0]) || Null(a[1]) ? null
            : (object)(long)(Str(a[1]).IndexOf(Str(a[0]), Math.Clamp((a.Length > 2 && !Null(a[2]) ? (int)Int(a[2]) : 1) - 1, 0, Str(a[1]).Length), StringComparison.OrdinalIgnoreCase) + 1), true);
        c.CreateFunction("tsql_replace", (object s, object a, object b) => Null(s) || Null(a) || Null(b) ? null
            : Str(a).Length == 0 ? Str(s) : Str(s).Replace(Str(a), Str(b), StringComparison.OrdinalIgnoreCase), true);
        c.CreateFunction("tsql_replicate", (object s, object n) => Null(s) || Null(n) ? null : string.Concat(Enumerable.Repeat(Str(s), (int)Math.Max(0, Int(n)))), true);
        c.CreateFunction("tsql_space", (object n) => Null(n) ? null : new string(' ', (int)Math.Max(0, Int(n))), true);
        c.CreateFunction("tsql_reverse", (object s) => Null(s) ? null : new string(Str(s).Reverse().ToArray()), true);
        c.CreateFunction("tsql_stuff", (object s, object st, object n, object r) => Null(s) || Null(st) || Null(n) ? null : Stuff(Str(s), (int)Int(st), (int)Int(n), Str(r) ?? ""), true);
        c.CreateFunction("tsql_patindex", (object p, object s) => Null(p) || Null(s) ? null : (object)PatIndex(Str(p), Str(s)), true);
        c.CreateFunction("tsql_str", (object[] a) => Null(a[0]) ? null : Str_(Num(a[0]), a.Length > 1 ? (int)Int(a[1]) : 10, a.Length > 2 ? (int)Int(a[2]) : 0), true);
        c.CreateFunction("tsql_concat", (object[] a) => string.Concat(a.Select(Str)), true);
        c.CreateFunction("tsql_isnumeric", (object s) => (long)(!Null(s) && (s is long || s is double || (Str(s).Trim().Length > 0 && Values.ParseNumber(Str(s)) != null)) ? 1 : 0), true);
        c.CreateFunction("tsql_isdate", (object s) => (long)(!Null(s) && s is string t && Values.ToDate(t) != null && Values.LooksLikeDate(t.Trim()) ? 1 : 0), true);
        c.CreateFunction("tsql_round", (object[] a) => Null(a[0]) ? null : Round(a[0], a.Length > 1 ? (int)Int(a[1]) : 0, a.Length > 2 && !Null(a[2]) && Int(a[2]) != 0), true);
        // Whole results come back as integers through Number, so FLOOR(2.5e0) gives the integer 2
        // here, while SQL Server keeps the float type of the input.
        c.CreateFunction("tsql_floor", (object v) => Null(v) ? null : v is long ? v : Number(Math.Floor(Num(v))), true);
        c.CreateFunction("tsql_ceiling", (object v) => Null(v) ? null : v is long ? v : Number(Math.Ceiling(Num(v))), true);
        // A negative integer exponent yields a fraction here, so POWER(2, -1) gives 0.5, while SQL
        // Server returns the type of the first argument and gives 0.
        c.CreateFunction("tsql_power", (object a, object b) => Null(a) || Null(b) ? null : a is long && b is long bl && bl >= 0 ? Number(Math.Pow(Num(a), Num(b))) : (object)Math.Pow(Num(a), Num(b)), true);
        c.CreateFunction("tsql_math", (object f, object v) => Null(v) ? null : (object)(Str(f) switch
        {
            "sqrt" => Math.Sqrt(Num(v)), "exp" => Math.Exp(Num(v)), "log" => Math.Log(Num(v)), "log10" => Math.Log10(Num(v)),
            "square" => Num(v) * Num(v), "sign" => Math.Sign(Num(v)), _ => Num(v)
        }), true);
        c.CreateFunction("tsql_rand", () => Random.Shared.NextDouble());
        c.CreateFunction("tsql_newid", () => Guid.NewGuid().ToString().ToUpperInvariant());
        c.CreateFunction("tsql_objname", (object s) => Null(s) ? null : ObjectName(Str(s)), true);
        c.CreateFunction("tsql_objid", (object s) => Null(s) ? null : (object)ObjectId(Str(s)), true);
        c.CreateFunction("tsql_deftext", (object s) => Null(s) ? null : "(" + DefaultText(Str(s)) + ")", true);
        c.CreateFunction("tsql_xtype", (object s) => XType(Str(s)), true);
        c.CreateFunction("tsql_typename", (object s) => ColType.Parse(Str(s)) is ColType t ? TypeName(Str(s)) : Str(s), true);
        c.CreateFunction("tsql_length", (object s) => TypeLength(Str(s)), true);
        c.CreateFunction("tsql_prec", (object s) => (object)(long)(ColType.Parse(Str(s)) is ColType t ? t.Kind switch
        {
            "decimal" => t.Prec, "int" => 10, "bigint" => 19, "smallint" => 5, "tinyint" => 3, "bit" => 1, "float" => 53, "real" => 24,
            "money" => 19, "smallmoney" => 10, "datetime" => 23, "smalldatetime" => 16, _ => t.Length < 0 ? -1 : t.Length
        } : 0), true);
        c.CreateFunction("tsql_scale", (object s) => (object)(long)(ColType.Parse(Str(s)) is ColType t ? t.Kind switch { "decimal" => t.Scale, "money" or "smallmoney" => 4, "datetime" => 3, _ => 0 } : 0), true);
        // Every property has a fixed value here, whatever the host is, except the server and
        // machine names, which come from Server.Name.
        c.CreateFunction("tsql_serverproperty", (object p) => Str(p)?.ToLowerInvariant() switch
        {
            "servername" or "machinename" => Server.Name, "productversion" => "8.00.2039", "productlevel" => "SP4",
            "edition" => "Standard Edition", "engineedition" => (object)2L, "collation" => "Chinese_PRC_CI_AS", "instancename" => null,
            "isintegratedsecurityonly" => 0L, _ => null
        });
    }

    /// <summary>A column default as T-SQL text again (the catalogue keeps it as translated for SQLite).</summary>
    static string DefaultText(string s)
    {
        s = s.Replace("tsql_getdate()", "getdate()").Replace("tsql_newid()", "newid()");
        var m = System.Text.RegularExpressions.Regex.Match(s, @"^tsql_dt\((.*)\)$");
        return m.Success ? m.Groups[1].Value : s;
    }

    /// <summary>
    /// The id is an FNV-style hash of the lower-cased name plus 1000, not a catalogue lookup, so
    /// any name gets a number; SQL Server's OBJECT_ID returns NULL for an object that does not
    /// exist.
    /// </summary>
    public static int ObjectId(string name)
    {
        uint h = 2166136261;
        foreach (char ch in name.ToLowerInvariant()) { h ^= ch; h *= 16777619; }
        return (int)(h & 0x3FFFFFFF) + 1000;
    }

    /// <summary>
    /// Takes a name and strips the schema part and the brackets or quotes, where SQL Server's
    /// OBJECT_NAME maps a numeric object id to a name.
    /// </summary>
    static string ObjectName(string s)
    {
        var parts = s.Split('.');
        return parts[^1].Trim().Trim('[', ']', '"');
    }

    public static long XType(string decl) => ColType.Parse(decl) is not ColType t ? 0 : TypeName(decl) switch
    {
        "int" => 56, "bigint" => 127, "smallint" => 52, "tinyint" => 48, "bit" => 104, "float" => 62, "real" => 59, "money" => 60,
        "smallmoney" => 122, "decimal" => 106, "numeric" => 108, "datetime" => 61, "smalldatetime" => 58, "char" => 175, "varchar" => 167,
        "nchar" => 239, "nvarchar" => 231, "text" => 35, "ntext" => 99, "image" => 34, "binary" => 173, "varbinary" => 165,
        "uniqueidentifier" => 36, "timestamp" => 189, "sql_variant" => 98, _ => 231
    };

    /// <summary>The base T-SQL type name of a declaration: "varchar(50)" → "varchar", "INTEGER" → "int".</summary>
    public static string TypeName(string decl)
    {
        decl ??= "";
        int p = decl.IndexOf('(');
        string n = (p < 0 ? decl : decl[..p]).Trim().ToLowerInvariant();
        return n == "integer" ? "int" : n;
    }

    static object TypeLength(string decl)
    {
        var t = ColType.Parse(decl);
        if (t == null) return 0L;
        string n = TypeName(decl);
        return (long)(t.Kind switch
        {
            "int" => 4, "bigint" => 8, "smallint" => 2, "tinyint" => 1, "bit" => 1, "float" => 8, "real" => 4, "money" => 8,
            "smallmoney" => 4, "decimal" => t.Prec <= 9 ? 5 : t.Prec <= 19 ? 9 : t.Prec <= 28 ? 13 : 17, "datetime" => 8, "smalldatetime" => 4,
            "uniqueidentifier" => 16,
            _ => n is "text" or "ntext" or "image" ? 16 : t.Length < 0 ? -1 : n.StartsWith("n") ? t.Length * 2 : t.Length
        });
    }

    public static object AddValues(object a, object b) => Add(a, b, 1);

    static object Add(object a, object b, int sign)
    {
        if (Null(a) || Null(b)) return null;
        bool sa = a is string, sb = b is string;
        if (sa && sb && sign > 0) return (string)a + (string)b;
        if (sa && Values.LooksLikeDate((string)a) && !sb) return Values.FormatDate(Values.ToDate(a).Value.AddMilliseconds(Math.Round(sign * Num(b) * 86400000)));
        if (sb && Values.LooksLikeDate((string)b) && !sa && sign > 0) return Values.FormatDate(Values.ToDate(b).Value.AddMilliseconds(Math.Round(Num(a) * 86400000)));
        if (sa && sb && Values.LooksLikeDate((string)a) && Values.LooksLikeDate((string)b))
            return Values.FormatDate(Values.Base.AddTicks((Date(a) - Date(b)).Ticks));
        object na = sa ? Values.ParseNumber((string)a) : a, nb = sb ? Values.ParseNumber((string)b) : b;
        if (na == null || nb == null)
        {
            // A varchar that is not a number, added to a number, is concatenated here ('abc' + 1
            // gives 'abc1'), whereas SQL Server raises conversion error 245; subtraction does
            // raise it.
            if (sign > 0) return Str(a) + Str(b);
            throw SqlError.InFunction(245, $"Conversion failed when converting the varchar value '{(na == null ? a : b)}' to data type int.");
        }
        if (na is long la && nb is long lb) return la + sign * lb;
        return Num(na) + sign * Num(nb);
    }

    static string Part(object p)
    {
        string s = (Str(p) ?? "").ToLowerInvariant();
        return s switch
        {
            "yy" or "yyyy" or "year" => "year", "qq" or "q" or "quarter" => "quarter", "mm" or "m" or "month" => "month",
            "dy" or "y" or "dayofyear" => "dayofyear", "dd" or "d" or "day" => "day", "wk" or "ww" or "week" => "week",
            "dw" or "w" or "weekday" => "weekday", "hh" or "hour" => "hour", "mi" or "n" or "minute" => "minute",
            "ss" or "s" or "second" => "second", "ms" or "millisecond" => "millisecond",
            _ => throw SqlError.InFunction(155, $"'{p}' is not a recognized datepart option.")
        };
    }

    static long DateDiff(string part, DateTime a, DateTime b) => part switch
    {
        "year" => b.Year - a.Year,
        "quarter" => (b.Year * 4 + (b.Month - 1) / 3) - (a.Year * 4 + (a.Month - 1) / 3),
        "month" => (b.Year * 12 + b.Month) - (a.Year * 12 + a.Month),
        "day" or "dayofyear" or "weekday" => (long)(b.Date - a.Date).TotalDays,
        "week" => ((long)(b.Date - a.Date).TotalDays + (int)a.DayOfWeek - (int)b.DayOfWeek) / 7,
        "hour" => (long)Math.Floor((b - Values.Base).TotalHours) - (long)Math.Floor((a - Values.Base).TotalHours),
        "minute" => (long)Math.Floor((b - Values.Base).TotalMinutes) - (long)Math.Floor((a - Values.Base).TotalMinutes),
        "second" => (long)Math.Floor((b - Values.Base).TotalSeconds) - (long)Math.Floor((a - Values.Base).TotalSeconds),
        _ => (long)(b - a).TotalMilliseconds
    };

    static DateTime DateAdd(string part, long n, DateTime d) => part switch
    {
        "year" => d.AddYears((int)n), "quarter" => d.AddMonths((int)n * 3), "month" => d.AddMonths((int)n),
        "day" or "dayofyear" or "weekday" => d.AddDays(n), "week" => d.AddDays(7 * n), "hour" => d.AddHours(n),
        "minute" => d.AddMinutes(n), "second" => d.AddSeconds(n), _ => d.AddMilliseconds(n)
    };

    /// <summary>
    /// The weekday always counts Sunday as 1, and the week number starts on Sunday, whatever SET
    /// DATEFIRST says; SQL Server follows that setting.
    /// </summary>
    static long DatePart(string part, DateTime d) => part switch
    {
        "year" => d.Year, "quarter" => (d.Month - 1) / 3 + 1, "month" => d.Month, "dayofyear" => d.DayOfYear, "day" => d.Day,
        "week" => (d.DayOfYear - 1 + (int)new DateTime(d.Year, 1, 1).DayOfWeek) / 7 + 1, "weekday" => (int)d.DayOfWeek + 1,
        "hour" => d.Hour, "minute" => d.Minute, "second" => d.Second, _ => d.Millisecond
    };

    /// <summary>
    /// Month and day names are always the invariant English ones, whatever SET LANGUAGE is in force
    /// in SQL Server.
    /// </summary>
    static string DateName(string part, DateTime d) => part switch
    {
        "month" => CultureInfo.InvariantCulture.DateTimeFormat.GetMonthName(d.Month),
        "weekday" => d.DayOfWeek.ToString(),
        _ => DatePart(part, d).ToString(CultureInfo.InvariantCulture)
    };

    static string Left(string s, long n) => n < 0 ? throw SqlError.InFunction(536, "Invalid length parameter passed to the left function.") : s[..(int)Math.Min(n, s.Length)];
    static string Right(string s, long n) => n < 0 ? throw SqlError.InFunction(536, "Invalid length parameter passed to the right function.") : s[(int)Math.Max(0, s.Length - n)..];

    static string Substring(string s, long start, long len)
    {
        if (len < 0) throw SqlError.InFunction(537, "Invalid length parameter passed to the LEFT or SUBSTRING function.");
        long from = Math.Max(start, 1), to = Math.Min(start + len, s.Length + 1);
        return to <= from ? "" : s.Substring((int)from - 1, (int)(to - from));
    }

    static string Stuff(string s, int start, int len, string r)
    {
        if (start < 1 || start > s.Length || len < 0) return null;
        return s[..(start - 1)] + r + s[Math.Min(s.Length, start - 1 + len)..];
    }

    static long PatIndex(string pattern, string s)
    {
        var re = new StringBuilder("^");
        foreach (char ch in pattern)
            re.Append(ch switch { '%' => ".*?", '_' => ".", '[' => "[", ']' => "]", '^' => "^", _ => System.Text.RegularExpressions.Regex.Escape(ch.ToString()) });
        string body = re.ToString();
        bool lead = body.StartsWith("^.*?"), trail = body.EndsWith(".*?");
        string core = "(?s)" + (lead ? "" : "^") + body[(lead ? 4 : 1)..^(trail ? 3 : 0)] + (trail ? "" : "$");
        var m = System.Text.RegularExpressions.Regex.Match(s, core, System.Text.RegularExpressions.RegexOptions.IgnoreCase);
        return m.Success ? m.Index + 1 : 0;
    }

    static string Str_(double v, int len, int dec)
    {
        string s = Math.Round(v, Math.Min(dec, 16), MidpointRounding.AwayFromZero).ToString("F" + Math.Min(dec, 16), CultureInfo.InvariantCulture);
        return s.Length > len ? new string('*', len) : s.PadLeft(len);
    }

    static object Round(object v, int digits, bool truncate)
    {
        if (v is long l)
        {
            if (digits >= 0) return l;
            long f = (long)Math.Pow(10, -digits);
            return truncate ? l / f * f : (long)Math.Round((decimal)l / f, MidpointRounding.AwayFromZero) * f;
        }
        decimal d = (decimal)Num(v);
        if (truncate) { decimal f = Values.Pow10(Math.Max(digits, 0)); return (double)(Math.Truncate(d * f) / f); }
        return digits >= 0 ? (double)Math.Round(d, Math.Min(digits, 28), MidpointRounding.AwayFromZero)
                           : (double)(Math.Round(d / Values.Pow10(-digits), MidpointRounding.AwayFromZero) * Values.Pow10(-digits));
    }

    /// <summary>CONVERT(type, value, style) and CAST(value AS type); <paramref name="from"/> is the source's declared type when known.</summary>
    static object Convert_(string type, object v, int style, string from)
    {
        if (Null(v)) return null;
        var t = ColType.Parse(type);
        string tn = TypeName(type);
        if (t == null) return v;
        if (t.IsDate) return Values.FormatDate(style >= 0 && v is string s0 ? ParseStyled(s0, style) : Date(v));
        if (t.Kind == "uniqueidentifier") return Str(v).ToUpperInvariant();
        if (t.Kind == "varbinary") return v is byte[] ? v : Encoding.Unicode.GetBytes(Str(v));
        if (t.IsNumber)
        {
            if (v is string s && s.Trim().Length == 0 && t.Kind != "decimal") return 0L;
            var ft = ColType.Parse(from);
            if (ft != null && ft.IsDate) { var dd = Date(v); double days = (dd - Values.Base).TotalDays; v = t.IsInteger ? Math.Round(days) : days; }
            if (v is string sv && Values.ParseNumber(sv) == null)
                throw SqlError.InFunction(t.IsInteger ? 245 : 8114, t.IsInteger ? $"Conversion failed when converting the varchar value '{sv}' to data type {tn}." : $"Error converting data type varchar to {tn}.");
            if (t.IsInteger)
            {
                if (t.Kind == "bit") return Num(v) != 0 ? 1L : 0L;
                return Int(v is string ? Values.ParseNumber((string)v) : v);
            }
            if (t.Kind == "decimal") return (double)Math.Round((decimal)Num(v), t.Scale, MidpointRounding.AwayFromZero);
            if (t.Kind is "money" or "smallmoney") return (double)Math.Round((decimal)Num(v), 4, MidpointRounding.AwayFromZero);
            return Num(v);
        }
        // to text
        string r;
        var src = ColType.Parse(from);
        if (src != null && src.IsDate || (src == null && v is string ds && style >= 0 && Values.LooksLikeDate(ds)))
            r = FormatStyled(Date(v), style < 0 ? 0 : style);
        else if (v is double d)
        {
            if (src != null && src.Kind == "decimal") r = d.ToString("F" + src.Scale, CultureInfo.InvariantCulture);
            else if (src != null && src.Kind is "money" or "smallmoney") r = d.ToString(style == 1 ? "#,0.00" : "0.00", CultureInfo.InvariantCulture);
            else r = Values.FormatFloat(d);
        }
        else if (v is long l && src != null && src.Kind == "decimal" && src.Scale > 0) r = l.ToString("F" + src.Scale, CultureInfo.InvariantCulture);
        else if (v is long l2 && src != null && src.Kind is "money" or "smallmoney") r = l2.ToString("0.00", CultureInfo.InvariantCulture);
        else r = Str(v);
        if (tn is "char" or "nchar" && t.Length > 0 && r.Length < t.Length) r = r.PadRight(t.Length);
        int max = type.Contains('(') ? t.Length : 30;
        if (max > 0 && r.Length > max) r = r[..max];
        return r;
    }

    static readonly string[] Months = CultureInfo.InvariantCulture.DateTimeFormat.AbbreviatedMonthNames;

    static string FormatStyled(DateTime d, int style)
    {
        string F(string f) => d.ToString(f, CultureInfo.InvariantCulture);
        string mon = Months[d.Month - 1];
        string ampm = F("h:mmtt");
        return style switch
        {
            0 or 100 => $"{mon} {d.Day,2} {d.Year} {ampm,7}",
            1 => F("MM/dd/yy"), 101 => F("MM/dd/yyyy"), 2 => F("yy.MM.dd"), 102 => F("yyyy.MM.dd"),
            3 => F("dd/MM/yy"), 103 => F("dd/MM/yyyy"), 4 => F("dd.MM.yy"), 104 => F("dd.MM.yyyy"), 5 => F("dd-MM-yy"), 105 => F("dd-MM-yyyy"),
            6 => $"{d:dd} {mon} {d:yy}", 106 => $"{d:dd} {mon} {d.Year}", 7 => $"{mon} {d:dd}, {d:yy}", 107 => $"{mon} {d:dd}, {d.Year}",
            8 or 108 or 24 => F("HH:mm:ss"), 9 or 109 => $"{mon} {d.Day,2} {d.Year} {F("h:mm:ss:ffftt"),14}",
            10 => F("MM-dd-yy"), 110 => F("MM-dd-yyyy"), 11 => F("yy/MM/dd"), 111 => F("yyyy/MM/dd"), 12 => F("yyMMdd"), 112 => F("yyyyMMdd"),
            13 or 113 => $"{d:dd} {mon} {d.Year} {F("HH:mm:ss:fff")}", 14 or 114 => F("HH:mm:ss:fff"),
            20 or 120 => F("yyyy-MM-dd HH:mm:ss"), 21 or 121 or 25 => F("yyyy-MM-dd HH:mm:ss.fff"), 23 => F("yyyy-MM-dd"),
            126 or 127 => F("yyyy-MM-ddTHH:mm:ss.fff"), 130 or 131 => F("dd/MM/yyyy HH:mm:ss:ffftt"),
            _ => F("yyyy-MM-dd HH:mm:ss")
        };
    }

    static DateTime ParseStyled(string s, int style)
    {
        s = s.Trim();
        string[] f = style switch
        {
            1 or 101 or 10 or 110 => new[] { "M/d/yy", "M/d/yyyy", "M-d-yy", "M-d-yyyy" },
            3 or 103 or 4 or 104 or 5 or 105 => new[] { "d/M/yy", "d/M/yyyy", "d.M.yy", "d.M.yyyy", "d-M-yy", "d-M-yyyy", "d/M/yyyy H:m:s" },
            12 => new[] { "yyMMdd" }, 112 => new[] { "yyyyMMdd" },
            _ => Array.Empty<string>()
        };
        if (f.Length > 0 && DateTime.TryParseExact(s, f, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces, out var r)) return r;
        return Date(s);
    }
}
