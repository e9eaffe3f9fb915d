// Stand-in for Microsoft SQL Server: the TDS 7.4 wire protocol as Mono's System.Data.SqlClient speaks it
// (packets, PRELOGIN, LOGIN7, RPC parameters, and the tokens of the replies).
using System.Buffers.Binary;
using System.Net.Sockets;
using System.Text;

namespace SqlServer;

/// <summary>One request message read from the client (all its packets joined).</summary>
sealed class TdsMessage
{
    public byte Type;
    public bool Reset;
    public byte[] Data;
}

/// <summary>Reads request messages and writes reply packets on one socket.</summary>
sealed class TdsStream
{
    readonly NetworkStream net;
    public int PacketSize = 4096;

    public TdsStream(NetworkStream net) { this.net = net; }

    void ReadExact(byte[] buf, int off, int len)
    {
        while (len > 0)
        {
            int n = net.Read(buf, off, len);
            if (n <= 0) throw new EndOfStreamException();
            off += n; len -= n;
        }
    }

    public TdsMessage Read()
    {
        var ms = new MemoryStream();
        var msg = new TdsMessage();
        var head = new byte[8];
        bool first = true;
        while (true)
        {
            ReadExact(head, 0, 8);
            int len = BinaryPrimitives.ReadUInt16BigEndian(head.AsSpan(2));
            var body = new byte[len - 8];
            ReadExact(body, 0, body.Length);
            ms.Write(body);
            if (first) { msg.Type = head[0]; msg.Reset = (head[1] & 0x08) != 0; first = false; }
            if ((head[1] & 0x01) != 0) break;
        }
        msg.Data = ms.ToArray();
        return msg;
    }

    public void Write(byte type, byte[] data)
    {
        int max = PacketSize - 8, off = 0;
        byte id = 1;
        do
        {
            int n = Math.Min(max, data.Length - off);
            var pkt = new byte[n + 8];
            pkt[0] = type;
            pkt[1] = (byte)(off + n >= data.Length ? 1 : 0);
            BinaryPrimitives.WriteUInt16BigEndian(pkt.AsSpan(2), (ushort)(n + 8));
            // Bytes 4 and 5 of the header stay 0, whereas SQL Server puts the connection's SPID
            // there.
            pkt[6] = id++;
            Array.Copy(data, off, pkt, 8, n);
            net.Write(pkt);
            off += n;
        } while (off < data.Length);
        net.Flush();
    }
}

/// <summary>Little-endian reader over a request body.</summary>
sealed class TdsReader
{
    public readonly byte[] B;
    public int Pos;
    public TdsReader(byte[] b, int pos = 0) { B = b; Pos = pos; }
    public bool End => Pos >= B.Length;
    public byte U8() => B[Pos++];
    public ushort U16() { var v = BinaryPrimitives.ReadUInt16LittleEndian(B.AsSpan(Pos)); Pos += 2; return v; }
    public int I32() { var v = BinaryPrimitives.ReadInt32LittleEndian(B.AsSpan(Pos)); Pos += 4; return v; }
    public uint U32() { var v = BinaryPrimitives.ReadUInt32LittleEndian(B.AsSpan(Pos)); Pos += 4; return v; }
    public long I64() { var v = BinaryPrimitives.ReadInt64LittleEndian(B.AsSpan(Pos)); Pos += 8; return v; }
    public ulong U64() { var v = BinaryPrimitives.ReadUInt64LittleEndian(B.AsSpan(Pos)); Pos += 8; return v; }
    public byte[] Bytes(int n) { var r = B.AsSpan(Pos, n).ToArray(); Pos += n; return r; }
    public string Ucs2(int chars) { var s = Encoding.Unicode.GetString(B, Pos, chars * 2); Pos += chars * 2; return s; }
    public string BVarchar() => Ucs2(U8());
    public string UsVarchar() => Ucs2(U16());

    /// <summary>Skips ALL_HEADERS at the start of a SQLBatch, RPC or TransMgr request.</summary>
    public void SkipAllHeaders()
    {
        if (B.Length - Pos < 4) return;
        uint total = BinaryPrimitives.ReadUInt32LittleEndian(B.AsSpan(Pos));
        // The headers are skipped without being read, so a transaction descriptor from the client
        // does not bind the request to a transaction as it does on SQL Server; a total of 1000 or
        // more is not skipped at all.
        if (total >= 4 && total <= B.Length - Pos && total < 1000) Pos += (int)total;
    }

    /// <summary>Reads TYPE_INFO and the value of an RPC parameter; returns the value (null for NULL) and its T-SQL type.</summary>
    public (object value, string type) TypedValue()
    {
        byte t = U8();
        switch (t)
        {
            case 0x1F: return (null, "int");
            case 0x30: return ((long)U8(), "tinyint");
            case 0x32: return ((long)U8(), "bit");
            case 0x34: { var v = (long)(short)U16(); return (v, "smallint"); }
            case 0x38: return ((long)I32(), "int");
            case 0x7F: return (I64(), "bigint");
            case 0x3B: { var v = (double)BitConverter.Int32BitsToSingle(I32()); return (v, "real"); }
            case 0x3E: return (BitConverter.Int64BitsToDouble(I64()), "float");
            case 0x3C: return (Money(8), "money");
            case 0x7A: return (Money(4), "smallmoney");
            case 0x3D: return (DateTime8(), "datetime");
            case 0x3A: return (DateTime4(), "smalldatetime");
            case 0x26: { U8(); int n = U8(); if (n == 0) return (null, "int");
                    long v = n == 1 ? U8() : n == 2 ? (short)U16() : n == 4 ? I32() : I64();
                    return (v, n == 1 ? "tinyint" : n == 2 ? "smallint" : n == 4 ? "int" : "bigint"); }
            case 0x68: { U8(); int n = U8(); return (n == 0 ? null : (long)U8(), "bit"); }
            case 0x6D: { U8(); int n = U8(); if (n == 0) return (null, "float");
                    return (n == 4 ? BitConverter.Int32BitsToSingle(I32()) : BitConverter.Int64BitsToDouble(I64()), n == 4 ? "real" : "float"); }
            case 0x6E: { U8(); int n = U8(); return (n == 0 ? null : Money(n), "money"); }
            case 0x6F: { U8(); int n = U8(); return (n == 0 ? null : n == 4 ? DateTime4() : DateTime8(), "datetime"); }
            case 0x24: { U8(); int n = U8(); return (n == 0 ? null : new Guid(Bytes(16)).ToString().ToUpperInvariant(), "uniqueidentifier"); }
            case 0x6A: case 0x6C:
                {
                    U8(); byte prec = U8(), scale = U8(); int n = U8();
                    string type = $"decimal({prec},{scale})";
                    if (n == 0) return (null, type);
                    bool pos = U8() == 1;
                    var mag = Bytes(n - 1);
                    var big = new System.Numerics.BigInteger(mag, isUnsigned: true);
                    decimal d = (decimal)big / Pow10(scale);
                    // The decimal comes back as a double, so digits past a double's precision are
                    // lost, while SQL Server keeps decimal parameters exact.
                    return ((double)(pos ? d : -d), type);
                }
            case 0x28: { int n = U8(); if (n == 0) return (null, "date"); int days = B[Pos] | B[Pos + 1] << 8 | B[Pos + 2] << 16; Pos += 3;
                    return (Values.FormatDate(new DateTime(1, 1, 1).AddDays(days)), "date"); }
            case 0x2A: case 0x2B: case 0x29:
                {
                    byte scale = U8(); int n = U8();
                    string type = t == 0x29 ? "time" : t == 0x2A ? "datetime2" : "datetimeoffset";
                    if (n == 0) return (null, type);
                    int tlen = scale <= 2 ? 3 : scale <= 4 ? 4 : 5;
                    ulong ticks = 0;
                    for (int i = 0; i < tlen; i++) ticks |= (ulong)B[Pos + i] << (8 * i);
                    Pos += tlen;
                    var time = TimeSpan.FromTicks((long)ticks * (long)Math.Pow(10, 7 - scale));
                    if (t == 0x29) return (time.ToString(@"hh\:mm\:ss\.fffffff"), type);
                    int days = B[Pos] | B[Pos + 1] << 8 | B[Pos + 2] << 16; Pos += 3;
                    // The two-byte offset of a datetimeoffset is skipped, so the value keeps its
                    // UTC date and time and loses the offset that SQL Server would store.
                    if (t == 0x2B) Pos += 2;
                    return (Values.FormatDate(new DateTime(1, 1, 1).AddDays(days).Add(time)), type);
                }
            case 0xA7: case 0xAF: case 0xE7: case 0xEF: case 0xA5: case 0xAD:
                {
                    int max = U16();
                    bool text = t != 0xA5 && t != 0xAD, uni = t == 0xE7 || t == 0xEF;
                    Encoding enc = Encoding.Unicode;
                    if (text) { var coll = Bytes(5); if (!uni) enc = Values.CollationEncoding(coll); }
                    string type = (uni ? "nvarchar" : text ? "varchar" : "varbinary") + (max == 0xFFFF ? "(max)" : $"({(uni ? max / 2 : max)})");
                    byte[] data;
                    if (max == 0xFFFF) data = Plp();
                    else { int n = U16(); data = n == 0xFFFF ? null : Bytes(n); }
                    if (data == null) return (null, type);
                    return (text ? enc.GetString(data) : data, type);
                }
            case 0x23: case 0x63: case 0x22:
                {
                    U32();
                    Encoding enc = Encoding.Unicode;
                    if (t != 0x22) { var coll = Bytes(5); if (t == 0x23) enc = Values.CollationEncoding(coll); }
                    int n = I32();
                    string type = t == 0x23 ? "text" : t == 0x63 ? "ntext" : "image";
                    if (n < 0) return (null, type);
                    var data = Bytes(n);
                    return (t == 0x22 ? data : enc.GetString(data), type);
                }
            default: throw new SqlError(8009, $"The incoming tabular data stream (TDS) remote procedure call (RPC) protocol stream is incorrect. Parameter type 0x{t:X2} is unknown.");
        }
    }

    byte[] Plp()
    {
        ulong total = U64();
        if (total == ulong.MaxValue) return null;
        var ms = new MemoryStream();
        while (true) { int n = I32(); if (n == 0) break; ms.Write(B, Pos, n); Pos += n; }
        return ms.ToArray();
    }

    static decimal Pow10(int n) { decimal d = 1; for (int i = 0; i < n; i++) d *= 10; return d; }

    double Money(int n)
    {
        long v = n == 4 ? I32() : ((long)I32() << 32) | U32();
        // As with decimal, money ends up as a double here, not the exact four-decimal value that
        // SQL Server keeps.
        return (double)(v / 10000m);
    }

    string DateTime8()
    {
        int days = I32(); uint ticks = U32();
        return Values.FormatDate(new DateTime(1900, 1, 1).AddDays(days).AddMilliseconds(Math.Round(ticks * 10 / 3.0)));
    }

    string DateTime4()
    {
        int days = U16(), mins = U16();
        return Values.FormatDate(new DateTime(1900, 1, 1).AddDays(days).AddMinutes(mins));
    }
}

/// <summary>Builds the token stream of one reply.</summary>
sealed class TdsWriter
{
    readonly MemoryStream ms = new();
    public void U8(byte v) => ms.WriteByte(v);
    public void U16(int v) { Span<byte> b = stackalloc byte[2]; BinaryPrimitives.WriteUInt16LittleEndian(b, (ushort)v); ms.Write(b); }
    public void I32(int v) { Span<byte> b = stackalloc byte[4]; BinaryPrimitives.WriteInt32LittleEndian(b, v); ms.Write(b); }
    public void U32(uint v) { Span<byte> b = stackalloc byte[4]; BinaryPrimitives.WriteUInt32LittleEndian(b, v); ms.Write(b); }
    public void I64(long v) { Span<byte> b = stackalloc byte[8]; BinaryPrimitives.WriteInt64LittleEndian(b, v); ms.Write(b); }
    public void Bytes(byte[] b) => ms.Write(b);
    public void BVarchar(string s) { s ??= ""; U8((byte)s.Length); Bytes(Encoding.Unicode.GetBytes(s)); }
    public void UsVarchar(string s) { s ??= ""; U16(s.Length); Bytes(Encoding.Unicode.GetBytes(s)); }
    public long Length => ms.Length;
    public byte[] ToArray() => ms.ToArray();
    public void Clear() => ms.SetLength(0);

    /// <summary>A token with a u16 length prefix; the body is written by <paramref name="body"/>.</summary>
    public void Token(byte token, Action<TdsWriter> body)
    {
        var inner = new TdsWriter();
        body(inner);
        U8(token); U16((int)inner.Length); Bytes(inner.ToArray());
    }

    public void EnvChange(byte type, string newValue, string oldValue) =>
        Token(0xE3, w => { w.U8(type); w.BVarchar(newValue); w.BVarchar(oldValue); });

    public void EnvChangeBytes(byte type, byte[] newValue, byte[] oldValue) =>
        Token(0xE3, w => { w.U8(type); w.U8((byte)newValue.Length); w.Bytes(newValue); w.U8((byte)oldValue.Length); w.Bytes(oldValue); });

    public void Message(bool error, int number, byte state, byte cls, string text, string proc = "", int line = 1) =>
        Token(error ? (byte)0xAA : (byte)0xAB, w =>
        {
            w.I32(number); w.U8(state); w.U8(cls); w.UsVarchar(text.Length > 4000 ? text[..4000] : text);
            w.BVarchar(Server.Name); w.BVarchar(proc); w.I32(line);
        });

    public void Done(byte token, int status, int curCmd, long count)
    {
        U8(token); U16(status); U16(curCmd); I64(count);
    }

    public void Plp(byte[] data)
    {
        I64(data.Length);
        for (int off = 0; off < data.Length; off += 4000)
        {
            int n = Math.Min(4000, data.Length - off);
            I32(n); ms.Write(data, off, n);
        }
        I32(0);
    }
}
