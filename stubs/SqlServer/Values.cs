// Stand-in for Microsoft SQL Server: SQL Server column types, their TDS encoding, and the date and number conversions
// that T-SQL does (values are kept in SQLite as integers, doubles, text and blobs; datetimes as 'yyyy-MM-dd HH:mm:ss.fff').
using System.Globalization;
using System.Text;

namespace SqlServer;

/// <summary>A SQL Server column type, as sent in COLMETADATA.</summary>
sealed class ColType
{
    public string Kind;      // int bigint smallint tinyint bit float real decimal money smallmoney datetime smalldatetime nvarchar varbinary uniqueidentifier
    public int Length = -1;  // characters (nvarchar) or bytes (varbinary); -1 = max
    public byte Prec = 38, Scale;

    public ColType(string kind) { Kind = kind; }
    public ColType Clone() => (ColType)MemberwiseClone();
    public override string ToString() => Kind switch
    {
        "nvarchar" or "varbinary" => $"{Kind}({(Length < 0 ? "max" : Length)})",
        "decimal" => $"decimal({Prec},{Scale})",
        _ => Kind
    };
    public bool IsText => Kind == "nvarchar";
    public bool IsNumber => Kind is "int" or "bigint" or "smallint" or "tinyint" or "bit" or "float" or "real" or "decimal" or "money" or "smallmoney";
    public bool IsDate => Kind is "datetime" or "smalldatetime";
    public bool IsInteger => Kind is "int" or "bigint" or "smallint" or "tinyint" or "bit";

    /// <summary>Maps a declared T-SQL type name ("varchar(50)", "decimal(18, 2)", "INTEGER", "image", ...) to a column type.</summary>
    public static ColType Parse(string declared)
    {
        if (string.IsNullOrWhiteSpace(declared)) return null;
        string d = declared.Trim().ToLowerInvariant();
        int p = d.IndexOf('(');
        string name = (p < 0 ? d : d[..p]).Trim().Trim('[', ']');
        string[] args = p < 0 ? Array.Empty<string>() : d[(p + 1)..].TrimEnd(')', ' ').Split(',', StringSplitOptions.TrimEntries);
        int len = args.Length > 0 ? (args[0] == "max" ? -1 : int.TryParse(args[0], out var n) ? n : -1) : 0;
        switch (name)
        {
            case "int": case "integer": return new ColType("int");
            case "bigint": return new ColType("bigint");
            case "smallint": return new ColType("smallint");
            case "tinyint": return new ColType("tinyint");
            case "bit": case "boolean": return new ColType("bit");
            case "float": case "double": return new ColType("float");
            case "real": return new ColType("real");
            case "money": return new ColType("money");
            case "smallmoney": return new ColType("smallmoney");
            case "decimal": case "numeric": case "dec":
                return new ColType("decimal")
                {
                    Prec = (byte)(args.Length > 0 && int.TryParse(args[0], out var pr) ? pr : 18),
                    Scale = (byte)(args.Length > 1 && int.TryParse(args[1], out var sc) ? sc : 0)
                };
            case "datetime": case "datetime2": case "date": case "smalldatetime": case "datetimeoffset":
                return new ColType(name == "smalldatetime" ? "smalldatetime" : "datetime");
            case "char": case "varchar": case "nchar": case "nvarchar":
                return new ColType("nvarchar") { Length = p < 0 ? (name.EndsWith("varchar") ? 30 : 1) : len };
            case "text": case "ntext": case "xml": return new ColType("nvarchar") { Length = -1 };
            case "sysname": return new ColType("nvarchar") { Length = 128 };
            case "time": return new ColType("nvarchar") { Length = 16 };
            case "binary": case "varbinary": return new ColType("varbinary") { Length = p < 0 ? 1 : len };
            case "image": case "blob": case "timestamp": case "rowversion": return new ColType("varbinary") { Length = -1 };
            case "uniqueidentifier": return new ColType("uniqueidentifier");
            default: return null;
        }
    }

    public void WriteTypeInfo(TdsWriter w)
    {
        switch (Kind)
        {
            case "int": w.U8(0x26); w.U8(4); break;
            case "bigint": w.U8(0x26); w.U8(8); break;
            case "smallint": w.U8(0x26); w.U8(2); break;
            case "tinyint": w.U8(0x26); w.U8(1); break;
            case "bit": w.U8(0x68); w.U8(1); break;
            case "float": w.U8(0x6D); w.U8(8); break;
            case "real": w.U8(0x6D); w.U8(4); break;
            case "money": w.U8(0x6E); w.U8(8); break;
            case "smallmoney": w.U8(0x6E); w.U8(4); break;
            case "datetime": w.U8(0x6F); w.U8(8); break;
            case "smalldatetime": w.U8(0x6F); w.U8(4); break;
            case "uniqueidentifier": w.U8(0x24); w.U8(16); break;
            case "decimal": w.U8(0x6A); w.U8(17); w.U8(Prec); w.U8(Scale); break;
            case "nvarchar": w.U8(0xE7); w.U16(Length < 0 || Length > 4000 ? 0xFFFF : Length * 2); w.Bytes(Values.Collation); break;
            case "varbinary": w.U8(0xA5); w.U16(Length < 0 || Length > 8000 ? 0xFFFF : Length); break;
        }
    }

    /// <summary>Converts a value read from SQLite (long, double, string, byte[]) to this type's .NET value; throws if it cannot.</summary>
    public object Convert(object v)
    {
        if (v == null || v is DBNull) return null;
        switch (Kind)
        {
            case "int": case "bigint": case "smallint": case "tinyint": case "bit":
                {
                    long l = v switch
                    {
                        long x => x,
                        double d => (long)Math.Truncate(d),
                        string s => Values.ParseNumber(s) is object o ? System.Convert.ToInt64(o is double dd ? Math.Truncate(dd) : o) : throw new FormatException(),
                        _ => throw new FormatException()
                    };
                    if (Kind == "bit") return l != 0 ? 1L : 0L;
                    if (Kind == "int" && (l < int.MinValue || l > int.MaxValue)) throw new OverflowException();
                    if (Kind == "smallint" && (l < short.MinValue || l > short.MaxValue)) throw new OverflowException();
                    if (Kind == "tinyint" && (l < 0 || l > 255)) throw new OverflowException();
                    return l;
                }
            case "float": case "real":
                return v switch { long x => (double)x, double d => d, string s => Values.ParseNumber(s) is object o ? System.Convert.ToDouble(o) : throw new FormatException(), _ => throw new FormatException() };
            case "decimal": case "money": case "smallmoney":
                {
                    decimal m = v switch
                    {
                        long x => x,
                        double d => (decimal)d,
                        string s => Values.ParseNumber(s) is object o ? System.Convert.ToDecimal(o) : throw new FormatException(),
                        _ => throw new FormatException()
                    };
                    return Math.Round(m, Kind == "decimal" ? Scale : 4, MidpointRounding.AwayFromZero);
                }
            case "datetime": case "smalldatetime":
                return Values.ToDate(v) ?? throw new FormatException();
            case "uniqueidentifier":
                return v is byte[] g && g.Length == 16 ? new Guid(g) : Guid.Parse(v.ToString());
            case "varbinary":
                return v is byte[] b ? b : v is string s2 ? Encoding.Unicode.GetBytes(s2) : throw new FormatException();
            default:
                return v switch { byte[] bb => Encoding.UTF8.GetString(bb), double d => Values.FormatFloat(d), _ => System.Convert.ToString(v, CultureInfo.InvariantCulture) };
        }
    }

    /// <summary>Whether a column of this type that is not nullable is read by the client without a length byte (INT4, BIT, FLT8, MONEY, DATETIME...).</summary>
    public bool HasFixedForm => Kind is "int" or "bigint" or "smallint" or "tinyint" or "bit" or "float" or "real" or "money" or "smallmoney" or "datetime" or "smalldatetime";

    /// <summary>Writes a value already passed through <see cref="Convert"/>; in a column sent as not nullable, fixed-size values have no length byte.</summary>
    public void WriteValue(TdsWriter w, object v, bool nullable = true)
    {
        bool plp = (Kind == "nvarchar" && (Length < 0 || Length > 4000)) || (Kind == "varbinary" && (Length < 0 || Length > 8000));
        if (v == null)
        {
            if (plp) w.I64(-1);
            else if (Kind is "nvarchar" or "varbinary") w.U16(0xFFFF);
            else w.U8(0);
            return;
        }
        void Len(int n) { if (nullable || !HasFixedForm) w.U8((byte)n); }
        switch (Kind)
        {
            case "int": Len(4); w.I32((int)(long)v); break;
            case "bigint": Len(8); w.I64((long)v); break;
            case "smallint": Len(2); w.U16((short)(long)v); break;
            case "tinyint": Len(1); w.U8((byte)(long)v); break;
            case "bit": Len(1); w.U8((byte)(long)v); break;
            case "float": Len(8); w.I64(BitConverter.DoubleToInt64Bits((double)v)); break;
            case "real": Len(4); w.I32(BitConverter.SingleToInt32Bits((float)(double)v)); break;
            case "money": { long m = (long)((decimal)v * 10000m); Len(8); w.I32((int)(m >> 32)); w.U32((uint)m); break; }
            case "smallmoney": Len(4); w.I32((int)((decimal)v * 10000m)); break;
            case "decimal":
                {
                    decimal d = Math.Round((decimal)v, Scale, MidpointRounding.AwayFromZero);
                    var big = new System.Numerics.BigInteger(Math.Abs(d) * Values.Pow10(Scale));
                    var mag = new byte[16];
                    big.TryWriteBytes(mag, out _, isUnsigned: true);
                    w.U8(17); w.U8((byte)(d < 0 ? 0 : 1)); w.Bytes(mag);
                    break;
                }
            case "datetime":
                {
                    var dt = (DateTime)v;
                    var (days, ticks) = Values.DateParts(dt);
                    Len(8); w.I32(days); w.U32(ticks);
                    break;
                }
            case "smalldatetime":
                {
                    var dt = (DateTime)v;
                    var m = new DateTime(dt.Year, dt.Month, dt.Day, dt.Hour, dt.Minute, 0).AddMinutes(dt.Second >= 30 ? 1 : 0);
                    Len(4); w.U16((int)(m.Date - new DateTime(1900, 1, 1)).TotalDays); w.U16((int)m.TimeOfDay.TotalMinutes);
                    break;
                }
            case "uniqueidentifier": w.U8(16); w.Bytes(((Guid)v).ToByteArray()); break;
            case "nvarchar":
                {
                    var b = Encoding.Unicode.GetBytes((string)v);
                    if (plp) w.Plp(b); else { w.U16(b.Length); w.Bytes(b); }
                    break;
                }
            case "varbinary":
                {
                    var b = (byte[])v;
                    if (plp) w.Plp(b); else { w.U16(b.Length); w.Bytes(b); }
                    break;
                }
        }
    }
}

static class Values
{
    /// <summary>The server collation sent in ENVCHANGE and in every character column: Chinese_PRC_CI_AS (LCID 0x0804, code page 936).</summary>
    public static readonly byte[] Collation = { 0x04, 0x08, 0xD0, 0x00, 0x00 };

    static Values() { Encoding.RegisterProvider(CodePagesEncodingProvider.Instance); }

    public static Encoding CollationEncoding(byte[] coll)
    {
        int lcid = coll[0] | coll[1] << 8 | (coll[2] & 0x0F) << 16;
        byte sort = coll[4];
        try
        {
            if (sort != 0) return Encoding.GetEncoding(1252);
            return Encoding.GetEncoding(new CultureInfo(lcid).TextInfo.ANSICodePage);
        }
        catch { return Encoding.GetEncoding(936); }
    }

    public static decimal Pow10(int n) { decimal d = 1; for (int i = 0; i < n; i++) d *= 10; return d; }

    public static readonly DateTime Base = new(1900, 1, 1);

    public static (int days, uint ticks) DateParts(DateTime dt)
    {
        int days = (int)(dt.Date - Base).TotalDays;
        long ticks = (long)Math.Round(dt.TimeOfDay.TotalMilliseconds * 0.3);
        if (ticks >= 25920000) { days++; ticks = 0; }
        return (days, (uint)ticks);
    }

    /// <summary>A datetime as stored: 'yyyy-MM-dd HH:mm:ss.fff', rounded to SQL Server's 1/300 second.</summary>
    public static string FormatDate(DateTime d)
    {
        var (days, ticks) = DateParts(d);
        d = Base.AddDays(days).AddMilliseconds(Math.Round(ticks * 10 / 3.0));
        return d.ToString("yyyy-MM-dd HH:mm:ss.fff", CultureInfo.InvariantCulture);
    }

    static readonly string[] DateFormats =
    {
        "yyyy-M-d H:m:s.FFFFFFF", "yyyy-M-d H:m:s", "yyyy-M-d H:m", "yyyy-M-d", "yyyy-M-dTH:m:s.FFFFFFF", "yyyy-M-dTH:m:s",
        "yyyy/M/d H:m:s.FFFFFFF", "yyyy/M/d H:m:s", "yyyy/M/d H:m", "yyyy/M/d", "yyyy.M.d", "yyyy.M.d H:m:s",
        "yyyyMMdd", "yyyyMMdd H:m:s", "yyyyMMdd H:m", "yyyy-M-d h:m:s tt", "yyyy/M/d h:m:s tt",
        "M/d/yyyy H:m:s", "M/d/yyyy H:m", "M/d/yyyy", "M/d/yyyy h:m:s tt", "M/d/yyyy h:m tt", "M-d-yyyy", "M-d-yyyy H:m:s",
        "MMM d yyyy h:mmtt", "MMM d yyyy h:mm tt", "MMM d yyyy H:m:s", "MMM d yyyy", "d MMM yyyy", "d MMM yyyy H:m:s:fff", "d MMM yyyy H:m:s",
        "yyyy年M月d日", "yyyy年M月d日 H:m:s", "yyyy年M月d日 H时m分s秒", "yyyy年M月", "yyyy-M", "yyyy/M",
        "H:m:s", "H:m", "H:m:s.FFFFFFF"
    };

    /// <summary>Reads a datetime the way SQL Server converts one: text in the usual forms, or a number of days since 1900-01-01.</summary>
    public static DateTime? ToDate(object v)
    {
        switch (v)
        {
            case null: case DBNull: return null;
            case DateTime d: return d;
            case long l: return Base.AddDays(l);
            case double x: return Base.AddMilliseconds(Math.Round(x * 86400000));
            case string s:
                s = s.Trim();
                if (s.Length == 0) return Base;
                if (DateTime.TryParseExact(s, DateFormats, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces | DateTimeStyles.NoCurrentDateDefault, out var r))
                    return r.Year == 1 && r.Month == 1 && r.Day == 1 ? Base + r.TimeOfDay : r;
                if (DateTime.TryParse(s, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces, out r)) return r;
                return null;
            default: return null;
        }
    }

    public static bool LooksLikeDate(string s) =>
        s.Length >= 6 && char.IsDigit(s[0]) && (s.Contains('-') || s.Contains('/') || s.Contains('年') || (s.Length == 8 && s.All(char.IsDigit))) && ToDate(s) != null;

    /// <summary>Parses a number as T-SQL would convert text to a number; null if it is not one.</summary>
    public static object ParseNumber(string s)
    {
        s = s.Trim();
        if (s.Length == 0) return 0L;
        if (long.TryParse(s, NumberStyles.AllowLeadingSign, CultureInfo.InvariantCulture, out var l)) return l;
        if (double.TryParse(s, NumberStyles.Float, CultureInfo.InvariantCulture, out var d)) return d;
        if (s.StartsWith('$') || s.StartsWith('¥')) return ParseNumber(s[1..]);
        return null;
    }

    public static string FormatFloat(double d)
    {
        if (d == Math.Floor(d) && Math.Abs(d) < 1e15) return d.ToString("0", CultureInfo.InvariantCulture);
        return d.ToString("R", CultureInfo.InvariantCulture);
    }
}
