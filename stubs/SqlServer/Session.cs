// Stand-in for Microsoft SQL Server: one client connection. Logs in, reads requests (SQL batches, RPC, transaction
// manager), runs T-SQL statement by statement (control flow and variables here, everything else translated to SQLite),
// and answers with TDS tokens.
using System.Net.Sockets;
using System.Text;
using Microsoft.Data.Sqlite;
using Microsoft.SqlServer.TransactSql.ScriptDom;

namespace SqlServer;

/// <summary>
/// Each client connection runs on its own thread. Run reads TDS messages and dispatches prelogin,
/// login, requests and attention. A request's reply is built in the shared writer w and sent once
/// by Send. A statement's DONE waits in pending, and Flush writes it with the MORE bit before any
/// later token, so the DONE that FinishBatch writes last has MORE clear. Exceptions become SQL
/// Server error messages through ToSqlError. Tables read from the SQLite catalogue are cached per
/// session and dropped whenever Store.SchemaVersion changes.
/// </summary>
sealed class Var { public object Value; public ColType Type; }

sealed partial class Session
{
    public readonly Server Server;
    readonly TcpClient client;
    TdsStream io;
    public readonly int Spid;
    public string User = "sa", Host = "", App = "", LoginDb = "master", Database = "master";
    public DateTime LoginTime = DateTime.Now, LastBatch = DateTime.Now;
    public bool LoggedIn;
    public SqliteConnection Conn;
    Dictionary<string, Var> vars = new(StringComparer.OrdinalIgnoreCase);
    readonly Dictionary<string, string> attached = new(StringComparer.OrdinalIgnoreCase);
    public int TranCount, LastError, FetchStatus = -1;
    public object Identity;
    public long RowCount;
    bool noCount, fmtOnly, noBrowse, xactAbort;
    readonly Dictionary<string, TableInfo> catalog = new(StringComparer.OrdinalIgnoreCase);
    int catalogVersion = -1;
    long txId = 1;

    // reply under construction
    readonly TdsWriter w = new();
    (int status, int cmd, long count)? pending;
    int procDepth;

    public Session(Server server, TcpClient c, int spid) { Server = server; client = c; Spid = spid; }

    public void Close() { try { client.Close(); } catch { } }

    public void Run()
    {
        try
        {
            io = new TdsStream(client.GetStream());
            while (true)
            {
                var msg = io.Read();
                LastBatch = DateTime.Now;
                switch (msg.Type)
                {
                    case 0x12: PreLogin(); break;
                    case 0x10: if (!Login(msg.Data)) return; break;
                    case 0x01: case 0x03: case 0x0E:
                        if (msg.Reset) ResetSession();
                        Request(msg);
                        break;
                    case 0x06: w.Done(0xFD, 0x20, 0, 0); Send(); break;
                    default: return;
                }
            }
        }
        catch (EndOfStreamException) { }
        catch (IOException) { }
        catch (ObjectDisposedException) { }
        catch (Exception e) { Console.Error.WriteLine($"spid {Spid}: {e}"); }
        finally
        {
            Server.Remove(this);
            try { if (TranCount > 0) Exec("ROLLBACK"); } catch { }
            Conn?.Dispose();
            client.Close();
        }
    }

    static readonly bool trace = Environment.GetEnvironmentVariable("SQLSERVER_TRACE") == "1";

    void Send()
    {
        if (trace) Console.Error.WriteLine($"spid {Spid} reply: {Convert.ToHexString(w.ToArray())}");
        io.Write(0x04, w.ToArray());
        w.Clear();
    }

    // ---------------------------------------------------------------- login

    void PreLogin()
    {
        var b = new List<byte>();
        // The encryption option is 2 (not supported), so the login and all later packets go in
        // clear, unlike SQL Server, which encrypts at least the login packet when the client
        // allows it.
        byte[][] data = { new byte[] { 8, 0, 0x07, 0xF7, 0, 0 }, new byte[] { 2 }, new byte[] { 0 }, Array.Empty<byte>(), new byte[] { 0 } };
        int off = data.Length * 5 + 1;
        for (int i = 0; i < data.Length; i++)
        {
            b.Add((byte)i); b.Add((byte)(off >> 8)); b.Add((byte)off); b.Add((byte)(data[i].Length >> 8)); b.Add((byte)data[i].Length);
            off += data[i].Length;
        }
        b.Add(0xFF);
        foreach (var d in data) b.AddRange(d);
        io.Write(0x04, b.ToArray());
    }

    bool Login(byte[] d)
    {
        var r = new TdsReader(d);
        int packetSize = BitConverter.ToInt32(d, 8);
        string Field(int at, bool password = false)
        {
            int off = BitConverter.ToUInt16(d, at), len = BitConverter.ToUInt16(d, at + 2);
            if (len == 0) return "";
            var bytes = d.AsSpan(off, len * 2).ToArray();
            if (password) for (int i = 0; i < bytes.Length; i++) { byte x = (byte)(bytes[i] ^ 0xA5); bytes[i] = (byte)((x << 4) | (x >> 4)); }
            return Encoding.Unicode.GetString(bytes);
        }
        Host = Field(36); User = Field(40); string pwd = Field(44, true); App = Field(48); string db = Field(68);
        if (Server.Password != null && pwd != Server.Password)
        {
            w.Message(true, 18456, 1, 14, $"Login failed for user '{User}'.");
            w.Done(0xFD, 0x02, 0, 0); Send();
            return false;
        }
        if (string.IsNullOrEmpty(db)) db = "master";
        if (Store.Find(db) == null)
        {
            w.Message(true, 4060, 1, 11, $"Cannot open database \"{db}\" requested by the login. The login failed.");
            w.Message(true, 18456, 1, 14, $"Login failed for user '{User}'.");
            w.Done(0xFD, 0x02, 0, 0); Send();
            return false;
        }
        LoginDb = Database = Store.ProperName(db);
        OpenDatabase(Database);
        LoggedIn = true;
        w.EnvChange(1, Database, "master");
        w.Message(false, 5701, 2, 0, $"Changed database context to '{Database}'.");
        w.EnvChangeBytes(7, Values.Collation, Array.Empty<byte>());
        w.EnvChange(2, "us_english", "");
        w.Message(false, 5703, 1, 0, "Changed language setting to us_english.");
        w.Token(0xAD, x =>
        {
            x.U8(1); x.Bytes(new byte[] { 0x74, 0, 0, 4 }); x.BVarchar("Microsoft SQL Server"); x.Bytes(new byte[] { 8, 0, 0x07, 0xF7 });
        });
        int size = packetSize <= 512 || packetSize > 32767 ? 4096 : packetSize;
        w.EnvChange(4, size.ToString(), "4096");
        w.Done(0xFD, 0, 0, 0);
        Send();
        io.PacketSize = size;
        return true;
    }

    void OpenDatabase(string db)
    {
        Conn?.Dispose();
        attached.Clear();
        Conn = Store.Open(Store.Find(db));
        Conn.CreateFunction("tsql_udf", (object[] a) => RunFunction(a));
        Exec("CREATE TABLE IF NOT EXISTS [__modules] (name nvarchar(128) COLLATE NOCASE PRIMARY KEY, type nvarchar(2), text ntext)");
        catalog.Clear();
    }

    void ResetSession()
    {
        if (TranCount > 0) { try { Exec("ROLLBACK"); } catch { } TranCount = 0; }
        vars.Clear(); noCount = fmtOnly = noBrowse = xactAbort = false; Identity = null; RowCount = 0; LastError = 0;
        Database = LoginDb;
        OpenDatabase(Database);
    }

    // ---------------------------------------------------------------- requests

    void Request(TdsMessage msg)
    {
        var r = new TdsReader(msg.Data);
        r.SkipAllHeaders();
        try
        {
            if (msg.Type == 0x01) { RunBatch(r.Ucs2((msg.Data.Length - r.Pos) / 2)); FinishBatch(); }
            else if (msg.Type == 0x03) Rpc(r);
            else TransMgr(r);
        }
        catch (Exception e)
        {
            Error(e);
            FinishBatch();
        }
        Send();
    }

    void FinishBatch()
    {
        if (pending is { } p) { w.Done(procDepth > 0 ? (byte)0xFF : (byte)0xFD, p.status, p.cmd, p.count); pending = null; }
        else w.Done(0xFD, 0, 0, 0);
    }

    /// <summary>Sets the DONE of the statement just run; it is written (with MORE) once anything follows it.</summary>
    void Done(int cmd, long count, bool hasCount = true)
    {
        Flush();
        pending = (hasCount && !noCount ? 0x10 : 0, cmd, hasCount ? count : 0);
    }

    /// <summary>Writes the pending DONE with the MORE bit: call before writing any other token.</summary>
    void Flush()
    {
        if (pending is { } p) { w.Done(procDepth > 0 ? (byte)0xFF : (byte)0xFD, p.status | 0x01, p.cmd, p.count); pending = null; }
    }

    void Error(Exception e)
    {
        if (xactAbort && TranCount > 0) RollbackTran();   // XACT_ABORT ON: an error ends the batch and rolls back
        var err = ToSqlError(e);
        LastError = err.Number;
        Flush();
        w.Message(true, err.Number, err.State, err.Class, err.Message);
        pending = (0x02, 0, 0);
    }

    void Info(string text, int number = 0)
    {
        Flush();
        w.Message(false, number, 1, 0, text);
    }

    static SqlError ToSqlError(Exception e)
    {
        if (e is SqlError se) return se;
        string m = e.Message;
        if (e is SqliteException sq)
        {
            int a = m.IndexOf('\''), b = m.LastIndexOf('\'');
            if (a >= 0 && b > a) m = m[(a + 1)..b];
        }
        if (m.StartsWith('#') && m.IndexOf('#', 1) is int h and > 0 && int.TryParse(m[1..h], out var num)) return new SqlError(num, m[(h + 1)..]);
        string After(string p) => m[(m.IndexOf(p) + p.Length)..].Trim();
        if (m.Contains("no such table:")) return new SqlError(208, $"Invalid object name '{Strip(After("no such table:"))}'.");
        if (m.Contains("no such column:")) return new SqlError(207, $"Invalid column name '{Strip(After("no such column:"))}'.");
        if (m.Contains("no such function:")) return new SqlError(195, $"'{After("no such function:")}' is not a recognized built-in function name.", 15);
        if (m.Contains("UNIQUE constraint failed:"))
        {
            string t = After("UNIQUE constraint failed:").Split('.')[0];
            // Every SQLite UNIQUE failure is reported as error 2627 on a constraint named PK_ plus
            // the table, unlike SQL Server, which names the actual constraint and gives 2601 for a
            // unique index.
            return new SqlError(2627, $"Violation of PRIMARY KEY constraint 'PK_{t}'. Cannot insert duplicate key in object 'dbo.{t}'.", 14);
        }
        if (m.Contains("NOT NULL constraint failed:"))
        {
            var parts = After("NOT NULL constraint failed:").Split('.');
            return new SqlError(515, $"Cannot insert the value NULL into column '{parts[^1]}', table '{parts[0]}'; column does not allow nulls. INSERT fails.");
        }
        if (m.Contains("already exists")) return new SqlError(2714, $"There is already an object named '{Strip(m.Split(' ').Skip(1).FirstOrDefault() ?? "")}' in the database.");
        if (m.Contains("duplicate column name:")) return new SqlError(2705, $"Column names in each table must be unique. Column name '{After("duplicate column name:")}' is specified more than once.");
        if (m.Contains("database is locked") || m.Contains("database table is locked")) return new SqlError(1222, "Lock request time out period exceeded.");
        // SQLite's own message is wrapped as error 102, unlike SQL Server, whose 102 text names
        // the token where the syntax went wrong.
        if (m.Contains("syntax error") || m.Contains("incomplete input")) return new SqlError(102, $"Incorrect syntax ({m}).", 15);
        if (m.Contains("ambiguous column name:")) return new SqlError(209, $"Ambiguous column name '{After("ambiguous column name:")}'.");
        if (m.Contains("SELECTs to the left and right of UNION")) return new SqlError(205, "All queries combined using a UNION, INTERSECT or EXCEPT operator must have an equal number of expressions in their target lists.");
        if (m.Contains("values for") && m.Contains("columns")) return new SqlError(213, "Column name or number of supplied values does not match table definition.");
        // Any other message is reported as error 50000, the number SQL Server gives a RAISERROR
        // with a text rather than a message number.
        return new SqlError(50000, m);
    }

    static string Strip(string name) => name.Contains('.') ? name[(name.LastIndexOf('.') + 1)..] : name;

    // ---------------------------------------------------------------- SQLite access

    public int Exec(string sql, Translator t = null)
    {
        using var cmd = Command(sql, t);
        return cmd.ExecuteNonQuery();
    }

    public object Scalar(string sql, Translator t = null)
    {
        using var cmd = Command(sql, t);
        var v = cmd.ExecuteScalar();
        return v is DBNull ? null : v;
    }

    SqliteCommand Command(string sql, Translator t)
    {
        var cmd = Conn.CreateCommand();
        cmd.CommandText = sql;
        cmd.CommandTimeout = 25;
        if (t != null) foreach (var (name, (value, _)) in t.Params) cmd.Parameters.AddWithValue("@" + name, value ?? DBNull.Value);
        return cmd;
    }

    // ---------------------------------------------------------------- catalogue and variables

    public TableInfo Table(SchemaObjectName o) => Table(o.DatabaseIdentifier?.Value, o.BaseIdentifier.Value);

    public TableInfo Table(string db, string name, bool attach = true)
    {
        if (Store.SchemaVersion != catalogVersion) { catalog.Clear(); catalogVersion = Store.SchemaVersion; }
        string schema = name.StartsWith('#') || name.StartsWith('@') ? "temp" : db == null ? "main" : attach ? SchemaOf(db) ?? "main" : db.Equals(Database, StringComparison.OrdinalIgnoreCase) ? "main" : null;
        if (schema == null) return null;
        string key = schema + "." + name;
        if (!catalog.TryGetValue(key, out var t)) catalog[key] = t = Store.ReadTable(Conn, schema, name);
        return t;
    }

    TableInfo TableBySchema(string schema, string name)
    {
        if (Store.SchemaVersion != catalogVersion) { catalog.Clear(); catalogVersion = Store.SchemaVersion; }
        string key = schema + "." + name;
        if (!catalog.TryGetValue(key, out var t)) catalog[key] = t = Store.ReadTable(Conn, schema, name);
        return t;
    }

    /// <summary>The SQLite schema of a database named in a statement: null for the current one, else it is attached.</summary>
    public string SchemaOf(string db)
    {
        if (string.IsNullOrEmpty(db) || db.Equals(Database, StringComparison.OrdinalIgnoreCase)) return null;
        if (attached.TryGetValue(db, out var schema)) return schema;
        string file = Store.Find(db) ?? throw new SqlError(911, $"Database '{db}' does not exist. Make sure that the name is entered correctly.");
        schema = "db_" + db.ToLowerInvariant();
        using (var cmd = Conn.CreateCommand())
        {
            cmd.CommandText = $"ATTACH DATABASE $f AS [{schema}]";
            cmd.Parameters.AddWithValue("$f", file);
            cmd.ExecuteNonQuery();
        }
        attached[db] = schema;
        return schema;
    }

    public bool HasVar(string name) => vars.ContainsKey(name.TrimStart('@'));
    public object VarValue(string name) => vars.TryGetValue(name.TrimStart('@'), out var v) ? v.Value : null;
    public ColType VarType(string name) => vars.TryGetValue(name.TrimStart('@'), out var v) ? v.Type : null;

    /// <summary>Converts a value to a variable's or column's type, in the form SQLite keeps it.</summary>
    public static object Coerce(object v, ColType t)
    {
        if (v == null || v is DBNull) return null;
        if (t == null) return v;
        try
        {
            if (t.IsInteger || t.Kind == "float" || t.Kind == "real")
            {
                if (v is string s && s.Trim().Length == 0) return t.IsInteger ? 0L : 0.0;
                var c = t.Convert(v);
                return c is long l ? l : c is double d ? d : c;
            }
            if (t.Kind is "decimal" or "money" or "smallmoney") { var c = (decimal)t.Convert(v); return c == Math.Floor(c) && Math.Abs(c) < 1e15m ? (object)(long)c : (double)c; }
            if (t.IsDate) return Values.FormatDate((DateTime)t.Convert(v));
            if (t.Kind == "uniqueidentifier") return v.ToString().ToUpperInvariant();
            if (t.Kind == "varbinary") return v is byte[] ? v : Encoding.Unicode.GetBytes(v.ToString());
            var str = (string)t.Convert(v);
            return t.Length > 0 && str.Length > t.Length ? str[..t.Length] : str;
        }
        catch (SqlError) { throw; }
        catch (Exception)
        {
            if (t.IsDate) throw new SqlError(241, "Conversion failed when converting date and/or time from character string.");
            throw new SqlError(245, $"Conversion failed when converting the value '{v}' to data type {t.Kind}.");
        }
    }

    void SetVar(string name, object value)
    {
        name = name.TrimStart('@');
        if (!vars.TryGetValue(name, out var v)) throw new SqlError(137, $"Must declare the scalar variable \"@{name}\".", 15);
        v.Value = Coerce(value, v.Type);
    }
}
