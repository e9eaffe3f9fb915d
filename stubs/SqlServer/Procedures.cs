// Stand-in for Microsoft SQL Server: RPC requests (sp_executesql and procedures by name), EXEC, the system procedures
// the programs call, stored procedures kept as text, cursors, and table changes (CREATE/ALTER TABLE) on SQLite.
using System.Text;
using Microsoft.Data.Sqlite;
using Microsoft.SqlServer.TransactSql.ScriptDom;

namespace SqlServer;

sealed partial class Session
{
    sealed class Arg
    {
        public string Name;       // with '@', or null when passed by position
        public object Value;
        public ColType Type;
        public bool Output;
        public string Target;     // EXEC: the variable an OUTPUT parameter writes back to
    }

    // ---------------------------------------------------------------- RPC

    void Rpc(TdsReader r)
    {
        procDepth++;
        try
        {
            while (!r.End)
            {
                string name = null;
                int len = r.U16();
                if (len == 0xFFFF) name = r.U16() switch { 10 => "sp_executesql", 12 => "sp_prepexec", 13 => "sp_prepare", 15 => "sp_unprepare", var x => "#" + x };
                else name = r.Ucs2(len);
                r.U16();
                var args = new List<Arg>();
                while (!r.End && r.B[r.Pos] != 0x80 && r.B[r.Pos] != 0xFF && r.B[r.Pos] != 0xFE)
                {
                    string pname = r.BVarchar();
                    byte status = r.U8();
                    var (value, type) = r.TypedValue();
                    args.Add(new Arg { Name = pname.Length == 0 ? null : pname, Value = value, Type = ColType.Parse(type), Output = (status & 1) != 0 });
                }
                bool more = !r.End;
                if (more) r.U8();
                int ret = 0; bool failed = false;
                try { ret = CallProc(name, args); }
                catch (Exception e) when (e is SqlError or SqliteException or FormatException or InvalidCastException or OverflowException)
                {
                    Error(e); failed = true;
                }
                Flush();
                w.U8(0x79); w.I32(ret);
                for (int i = 0; i < args.Count; i++)
                {
                    var a = args[i];
                    if (!a.Output || failed) continue;
                    var type = a.Type ?? new ColType("nvarchar") { Length = 4000 };
                    object v;
                    try { v = type.Convert(a.Value); } catch (Exception) { v = null; }
                    w.U8(0xAC); w.U16(i); w.BVarchar(a.Name ?? ""); w.U8(1); w.U32(0); w.U16(0x09);
                    type.WriteTypeInfo(w);
                    type.WriteValue(w, v);
                }
                w.Done(0xFE, (failed ? 0x02 : 0) | (more ? 0x01 : 0), 0, 0);
            }
        }
        finally { procDepth--; }
    }

    static string ProcName(string name)
    {
        name = name.Trim();
        int dot = name.LastIndexOf('.');
        return (dot >= 0 ? name[(dot + 1)..] : name).Trim('[', ']').ToLowerInvariant();
    }

    /// <summary>Runs a procedure by name with its arguments; returns its return status. OUTPUT arguments get their new values.</summary>
    int CallProc(string fullName, List<Arg> args)
    {
        string name = ProcName(fullName);
        var nameParts = fullName.Split('.');
        string procDb = nameParts.Length >= 3 && nameParts[0].Trim('[', ']').Length > 0 ? nameParts[0].Trim('[', ']') : null;
        object A(int i, string n)
        {
            var a = args.FirstOrDefault(x => x.Name != null && x.Name.TrimStart('@').Equals(n, StringComparison.OrdinalIgnoreCase))
                    ?? (i < args.Count && args[i].Name == null ? args[i] : null);
            return a?.Value;
        }
        string S(int i, string n) => A(i, n) is object o ? Convert.ToString(o, System.Globalization.CultureInfo.InvariantCulture) : null;
        switch (name)
        {
            case "sp_executesql": ExecuteSql(args); return 0;
            case "sp_addumpdevice":
                {
                    string dev = S(1, "logicalname"), phys = S(2, "physicalname");
                    using var m = Store.Open(Store.Find("master"));
                    using var cmd = m.CreateCommand();
                    cmd.CommandText = "SELECT count(*) FROM sysdevices WHERE name = $n";
                    cmd.Parameters.AddWithValue("$n", dev);
                    if ((long)cmd.ExecuteScalar() > 0) throw new SqlError(15026, $"Logical device '{dev}' already exists.");
                    // The device type argument is never read, so every device is stored as a disk
                    // (cntrltype 2), unlike SQL Server, which also accepts tape devices.
                    cmd.CommandText = "INSERT INTO sysdevices (name, phyname, cntrltype, status) VALUES ($n, $p, 2, 16)";
                    cmd.Parameters.AddWithValue("$p", phys);
                    cmd.ExecuteNonQuery();
                    Info("'Disk' device added.");
                    return 0;
                }
            case "sp_dropdevice":
                {
                    using var m = Store.Open(Store.Find("master"));
                    using var cmd = m.CreateCommand();
                    cmd.CommandText = "DELETE FROM sysdevices WHERE name = $n";
                    cmd.Parameters.AddWithValue("$n", S(0, "logicalname"));
                    if (cmd.ExecuteNonQuery() == 0) throw new SqlError(15012, $"The device '{S(0, "logicalname")}' does not exist in sysdevices.");
                    Info("Device dropped.");
                    return 0;
                }
            case "sp_attach_db": case "sp_attach_single_file_db":
                {
                    string db = S(0, "dbname"), file = Store.MapPath(S(1, "filename1") ?? S(1, "physname") ?? "");
                    if (Store.Find(db) != null) throw new SqlError(1801, $"Database '{db}' already exists. Choose a different database name.");
                    if (!File.Exists(file)) throw new SqlError(5120, $"Unable to open the physical file \"{Server.WindowsPath(file)}\". Operating system error 2: \"2(The system cannot find the file specified.)\".");
                    using (var c = Store.Open(file)) { }
                    Store.Register(db, file);
                    return 0;
                }
            case "sp_detach_db":
                {
                    string db = S(0, "dbname");
                    if (Store.Find(db) == null) throw new SqlError(15010, $"The database '{db}' does not exist. Supply a valid database name. To see available databases, use sys.databases.");
                    if (Server.SessionList().Any(s => s != this && s.Database.Equals(db, StringComparison.OrdinalIgnoreCase)) || Database.Equals(db, StringComparison.OrdinalIgnoreCase))
                        throw new SqlError(3703, $"Cannot detach the database '{db}' because it is currently in use.");
                    DetachAll(db);
                    Store.Unregister(db);
                    Server.SetSingleUser(db, false);
                    return 0;
                }
            case "sp_helptext":
                {
                    string obj = S(0, "objname") ?? "";
                    string n = obj.Split('.')[^1].Trim('[', ']');
                    string mods = procDb == null ? "[__modules]" : Translator.Bracket(SchemaOf(procDb) ?? "main") + ".[__modules]";
                    var text = Scalar($"SELECT text FROM {mods} WHERE name = @n", With("n", n)) as string;
                    if (text == null) throw new SqlError(15197, $"There is no text for object '{obj}'.");
                    var rows = text.Replace("\r\n", "\n").Split('\n').Select(l => l + "\r\n");
                    SendRows(new[] { ("Text", new ColType("nvarchar") { Length = 255 }) }, rows.Select(l => new object[] { l }));
                    return 0;
                }
            case "sp_configure":
                {
                    string opt = S(0, "configname"), val = S(1, "configvalue");
                    using var m = Store.Open(Store.Find("master"));
                    using var cmd = m.CreateCommand();
                    if (opt != null && val != null)
                    {
                        cmd.CommandText = "INSERT OR REPLACE INTO sysconfigures (name, value) VALUES ($n, $v)";
                        cmd.Parameters.AddWithValue("$n", opt); cmd.Parameters.AddWithValue("$v", long.Parse(val));
                        cmd.ExecuteNonQuery();
                        // The message always reports the old value as 0, unlike SQL Server, which
                        // reports the option's previous value.
                        Info($"Configuration option '{opt}' changed from 0 to {val}. Run the RECONFIGURE statement to install.");
                        return 0;
                    }
                    cmd.CommandText = "SELECT name, value FROM sysconfigures" + (opt != null ? " WHERE name = $n" : "");
                    if (opt != null) cmd.Parameters.AddWithValue("$n", opt);
                    var list = new List<object[]>();
                    // Minimum and maximum are fixed at 0 and 1 for every option, unlike SQL
                    // Server, which reports each option's own range.
                    using (var rd = cmd.ExecuteReader()) while (rd.Read()) list.Add(new object[] { rd.GetString(0), 0L, 1L, rd.GetInt64(1), rd.GetInt64(1) });
                    // An unknown option name gives a row of zeros in this stub, unlike SQL Server,
                    // which raises an error saying the option does not exist.
                    if (opt != null && list.Count == 0) list.Add(new object[] { opt, 0L, 1L, 0L, 0L });
                    SendRows(new[] { ("name", new ColType("nvarchar") { Length = 35 }), ("minimum", new ColType("int")), ("maximum", new ColType("int")),
                                     ("config_value", new ColType("int")), ("run_value", new ColType("int")) }, list);
                    return 0;
                }
            case "sp_who": case "sp_who2":
                // sp_who and sp_who2 both return these six columns here, unlike SQL Server, where
                // sp_who also returns ecid, blk and request_id and sp_who2 has a different layout.
                // Status and cmd are fixed by whether the row is this session.
                SendRows(new[] { ("spid", new ColType("smallint")), ("status", new ColType("nvarchar") { Length = 30 }), ("loginame", new ColType("nvarchar") { Length = 128 }),
                                 ("hostname", new ColType("nvarchar") { Length = 128 }), ("dbname", new ColType("nvarchar") { Length = 128 }), ("cmd", new ColType("nvarchar") { Length = 16 }) },
                    Server.SessionList().Select(s => new object[] { (long)s.Spid, s == this ? "runnable" : "sleeping", s.User, s.Host, s.Database, s == this ? "SELECT" : "AWAITING COMMAND" }));
                return 0;
            case "sp_helpdb": case "sp_databases":
                // sp_helpdb returns the same three columns as sp_databases here, unlike SQL
                // Server, where sp_helpdb lists name, db_size, owner, dbid, created, status and
                // compatibility_level.
                SendRows(new[] { ("DATABASE_NAME", new ColType("nvarchar") { Length = 128 }), ("DATABASE_SIZE", new ColType("int")), ("REMARKS", new ColType("nvarchar") { Length = 254 }) },
                    Store.Databases().Select(d => new object[] { d.name, File.Exists(d.file) ? new FileInfo(d.file).Length / 1024 : 0L, null }));
                return 0;
            case "sp_rename":
                {
                    string obj = S(0, "objname"), nn = S(1, "newname"), kind = S(2, "objtype");
                    var parts = obj.Split('.').Select(p => p.Trim('[', ']')).ToArray();
                    if (kind != null && kind.Equals("column", StringComparison.OrdinalIgnoreCase) || parts.Length >= 2 && Table(null, parts[^2]) != null && kind == null && Table(null, parts[^1]) == null)
                        Exec($"ALTER TABLE {Translator.Bracket(parts[^2])} RENAME COLUMN {Translator.Bracket(parts[^1])} TO {Translator.Bracket(nn)}");
                    else
                    {
                        Exec("PRAGMA legacy_alter_table=ON");
                        try { Exec($"ALTER TABLE {Translator.Bracket(parts[^1])} RENAME TO {Translator.Bracket(nn)}"); }
                        finally { Exec("PRAGMA legacy_alter_table=OFF"); }
                    }
                    SchemaChanged();
                    Info("Caution: Changing any part of an object name could break scripts and stored procedures.", 15477);
                    return 0;
                }
            case "xp_fixeddrives":
                {
                    if (A(0, "type") is long dtype && dtype != 0) { SendRows(new[] { ("drive", new ColType("nvarchar") { Length = 1 }), ("MB 可用空间", new ColType("int")) }, new List<object[]>()); return 0; }
                    // Free space is fixed at 102400 MB for each drive, unlike SQL Server, which
                    // reports each drive's real free space.
                    var drives = new List<object[]> { new object[] { "C", 102400L } };
                    string dd = Path.Combine(Store.DataDir, "drives");
                    if (Directory.Exists(dd)) drives.AddRange(Directory.GetDirectories(dd).Select(d => Path.GetFileName(d)).Where(n => n.Length == 1).OrderBy(n => n).Select(n => new object[] { n, 102400L }));
                    SendRows(new[] { ("drive", new ColType("nvarchar") { Length = 1 }), ("MB 可用空间", new ColType("int")) }, drives);
                    return 0;
                }
            case "xp_dirtree": case "xp_subdirs":
                {
                    string dir = Store.MapPath(S(0, "directory") ?? "C:\\");
                    int depth = A(1, "depth") is long dpt ? (int)dpt : name == "xp_subdirs" ? 1 : 0;
                    bool files = A(2, "file") is long f && f != 0;
                    var rows = new List<object[]>();
                    void Walk(string d, int level)
                    {
                        if (!Directory.Exists(d) || (depth > 0 && level > depth)) return;
                        foreach (var sub in Directory.GetDirectories(d).OrderBy(x => x))
                        {
                            if (level == 1 && Path.GetFullPath(sub) == Path.Combine(Store.DataDir, "drives")) continue;
                            rows.Add(files ? new object[] { Path.GetFileName(sub), (long)level, 0L } : new object[] { Path.GetFileName(sub), (long)level });
                            Walk(sub, level + 1);
                        }
                        if (files)
                            foreach (var fl in Directory.GetFiles(d).Where(x => !x.EndsWith("-wal") && !x.EndsWith("-shm") && !x.EndsWith("databases.txt")).OrderBy(x => x))
                                rows.Add(new object[] { Path.GetFileName(fl), (long)level, 1L });
                    }
                    Walk(dir, 1);
                    var cols = new List<(string, ColType)> { ("subdirectory", new ColType("nvarchar") { Length = 255 }), ("depth", new ColType("int")) };
                    if (files) cols.Add(("file", new ColType("int")));
                    SendRows(cols.ToArray(), rows);
                    return 0;
                }
            case "xp_fileexist":
                {
                    string p = Store.MapPath(S(0, "filename") ?? "");
                    long exists = File.Exists(p) ? 1 : 0, isDir = Directory.Exists(p) ? 1 : 0, parent = Directory.Exists(Path.GetDirectoryName(p)) ? 1 : 0;
                    var outArg = args.Skip(1).FirstOrDefault(a => a.Output);
                    if (outArg != null) { outArg.Value = exists; return 0; }
                    SendRows(new[] { ("File Exists", new ColType("int")), ("File is a Directory", new ColType("int")), ("Parent Directory Exists", new ColType("int")) },
                        new[] { new object[] { exists, isDir, parent } });
                    return 0;
                }
            case "sp_reset_connection": ResetSession(); return 0;
            // These procedures return 0 without doing anything, unlike SQL Server, which creates
            // or drops logins and users, changes owners and options, and updates statistics.
            // sp_reset_connection above does reset this session. sp_prepexec and sp_prepare have
            // no case here, so they reach RunModule as stored procedure names, unlike SQL Server,
            // which prepares the statement.
            case "sp_addlogin": case "sp_droplogin": case "sp_password": case "sp_grantdbaccess": case "sp_adduser": case "sp_dropuser": case "sp_defaultdb":
            case "sp_dboption": case "sp_changedbowner": case "sp_addsrvrolemember": case "sp_grantlogin": case "sp_addrolemember": case "sp_updatestats":
            case "sp_recompile": case "sp_refreshview": case "sp_unprepare":
                return 0;
            // This is always refused, even after sp_configure stores a value for xp_cmdshell. SQL
            // Server gives this error only while the component is turned off.
            case "xp_cmdshell":
                throw new SqlError(15281, "SQL Server blocked access to procedure 'sys.xp_cmdshell' of component 'xp_cmdshell' because this component is turned off as part of the security configuration for this server.");
        }
        return RunModule(fullName, args);
    }

    Translator With(string name, object value)
    {
        var t = T();
        t.Params[name.TrimStart('$', '@')] = (value, null);
        return t;
    }

    /// <summary>A result set built here (system procedures), not by SQLite.</summary>
    void SendRows((string name, ColType type)[] cols, IEnumerable<object[]> rows)
    {
        if (capture != null) { var l = rows.ToList(); capture.AddRange(l); RowCount = l.Count; return; }
        Flush();
        w.U8(0x81); w.U16(cols.Length);
        foreach (var (n, t) in cols) { w.U32(0); w.U16(0x01); t.WriteTypeInfo(w); w.BVarchar(n); }
        long count = 0;
        foreach (var row in rows)
        {
            w.U8(0xD1);
            for (int i = 0; i < cols.Length; i++) cols[i].type.WriteValue(w, cols[i].type.Convert(row[i]));
            count++;
        }
        RowCount = count;
        Done(0xC1, count);
    }

    /// <summary>sp_executesql: the statement runs in a scope of its own, with the declared parameters as its variables.</summary>
    void ExecuteSql(List<Arg> args)
    {
        if (args.Count == 0) throw new SqlError(201, "Procedure or function 'sp_executesql' expects parameter '@statement', which was not supplied.");
        string stmt = Convert.ToString(args[0].Value) ?? "";
        string decl = args.Count > 1 ? Convert.ToString(args[1].Value) ?? "" : "";
        var scope = new Dictionary<string, Var>(StringComparer.OrdinalIgnoreCase);
        var order = new List<string>();
        if (decl.Trim().Length > 0)
        {
            decl = System.Text.RegularExpressions.Regex.Replace(decl, @"\s+(output|out|readonly)\b", "", System.Text.RegularExpressions.RegexOptions.IgnoreCase);
            var script = new TSql160Parser(true).Parse(new StringReader("DECLARE " + decl), out var errs) as TSqlScript;
            if (errs.Count > 0) throw new SqlError(102, "Incorrect syntax in the parameter declaration of sp_executesql.", 15);
            foreach (var d in script.Batches.SelectMany(b => b.Statements).OfType<DeclareVariableStatement>().SelectMany(x => x.Declarations))
            {
                string n = d.VariableName.Value.TrimStart('@');
                scope[n] = new Var { Type = ColType.Parse(Translator.TypeText(d.DataType)) ?? new ColType("nvarchar") { Length = 4000 } };
                order.Add(n);
            }
        }
        var rest = args.Skip(2).ToList();
        for (int i = 0; i < rest.Count; i++)
        {
            string n = rest[i].Name?.TrimStart('@') ?? (i < order.Count ? order[i] : null);
            if (n == null || !scope.TryGetValue(n, out var v)) throw new SqlError(8145, $"{rest[i].Name} is not a parameter for procedure sp_executesql.");
            v.Value = Coerce(rest[i].Value, v.Type);
        }
        var saved = vars;
        vars = scope;
        try { RunBatch(stmt); }
        finally
        {
            vars = saved;
            for (int i = 0; i < rest.Count; i++)
            {
                string n = rest[i].Name?.TrimStart('@') ?? (i < order.Count ? order[i] : null);
                if (rest[i].Output && n != null) { rest[i].Value = scope[n].Value; rest[i].Type ??= scope[n].Type; }
            }
        }
    }

    /// <summary>EXEC from T-SQL: a procedure with arguments, or a string of SQL.</summary>
    void Execute(ExecuteSpecification spec)
    {
        switch (spec.ExecutableEntity)
        {
            case ExecutableStringList sl:
                {
                    string text = string.Concat(sl.Strings.Select(x => Convert.ToString(Eval(x))));
                    var saved = vars;
                    vars = new(StringComparer.OrdinalIgnoreCase);
                    try { RunBatch(text); } finally { vars = saved; }
                    break;
                }
            case ExecutableProcedureReference pr:
                {
                    string name = pr.ProcedureReference.ProcedureReference?.Name is SchemaObjectName o
                        ? (o.DatabaseIdentifier != null ? o.DatabaseIdentifier.Value + ".." : "") + o.BaseIdentifier.Value
                        : Convert.ToString(VarValue(pr.ProcedureReference.ProcedureVariable.Name));
                    var args = pr.Parameters.Select(p => new Arg
                    {
                        Name = p.Variable?.Name,
                        Value = p.ParameterValue switch
                        {
                            DefaultLiteral => null,
                            ColumnReferenceExpression c => c.MultiPartIdentifier.Identifiers[^1].Value,
                            IdentifierLiteral il => il.Value,
                            _ => Eval(p.ParameterValue)
                        },
                        Type = p.ParameterValue is VariableReference vr ? VarType(vr.Name) : null,
                        Output = p.IsOutput,
                        Target = p.IsOutput && p.ParameterValue is VariableReference v2 ? v2.Name : null
                    }).ToList();
                    int ret = CallProc(name, args);
                    foreach (var a in args.Where(a => a.Target != null)) SetVar(a.Target, a.Value);
                    if (spec.Variable != null) SetVar(spec.Variable.Name, (long)ret);
                    break;
                }
        }
    }

    /// <summary>A stored procedure kept in the database's __modules table, parsed and run with its parameters.</summary>
    int RunModule(string fullName, List<Arg> args)
    {
        string name = ProcName(fullName);
        var text = Scalar("SELECT text FROM [__modules] WHERE name = @n AND type = 'P'", With("n", name)) as string
            ?? throw new SqlError(2812, $"Could not find stored procedure '{fullName}'.");
        var script = new TSql160Parser(true).Parse(new StringReader(text), out var errs) as TSqlScript;
        var body = script?.Batches.SelectMany(b => b.Statements).OfType<ProcedureStatementBody>().FirstOrDefault()
            ?? throw new SqlError(2812, $"Could not find stored procedure '{fullName}'.");
        var scope = new Dictionary<string, Var>(StringComparer.OrdinalIgnoreCase);
        var saved = vars; string savedSrc = src;
        vars = scope; src = text;
        int ret = 0;
        try
        {
            // Arguments that match no declared parameter are ignored here, unlike SQL Server,
            // which raises an error for too many arguments or an unknown parameter name.
            for (int i = 0; i < body.Parameters.Count; i++)
            {
                var p = body.Parameters[i];
                string n = p.VariableName.Value.TrimStart('@');
                var v = scope[n] = new Var { Type = ColType.Parse(Translator.TypeText(p.DataType)) ?? new ColType("nvarchar") { Length = 4000 } };
                var a = args.FirstOrDefault(x => x.Name != null && x.Name.TrimStart('@').Equals(n, StringComparison.OrdinalIgnoreCase))
                        ?? (i < args.Count && args[i].Name == null ? args[i] : null);
                if (a != null) v.Value = Coerce(a.Value, v.Type);
                else if (p.Value != null) v.Value = Coerce(Eval(p.Value), v.Type);
                else throw new SqlError(201, $"Procedure or function '{name}' expects parameter '@{n}', which was not supplied.");
            }
            procDepth++;
            try { foreach (var st in body.StatementList?.Statements ?? new List<TSqlStatement>()) Statement(st); }
            catch (Return r) { ret = r.Value is object o ? Convert.ToInt32(o) : 0; }
            finally { procDepth--; }
            foreach (var a in args.Where(a => a.Output))
            {
                int i = args.IndexOf(a);
                string n = a.Name?.TrimStart('@') ?? (i < body.Parameters.Count ? body.Parameters[i].VariableName.Value.TrimStart('@') : null);
                if (n != null && scope.TryGetValue(n, out var v)) { a.Value = v.Value; a.Type ??= v.Type; }
            }
        }
        finally { vars = saved; src = savedSrc; }
        return ret;
    }

    readonly Dictionary<string, (string text, CreateFunctionStatement f)> udfs = new(StringComparer.OrdinalIgnoreCase);

    /// <summary>A scalar user-defined function (dbo.f(...)), called by SQLite through tsql_udf while a statement runs.</summary>
    object RunFunction(object[] a)
    {
        string name = Convert.ToString(a[0]);
        try
        {
            var text = Scalar("SELECT text FROM [__modules] WHERE name = @n AND type = 'FN'", With("n", name)) as string
                ?? throw new SqlError(4121, $"Cannot find either column \"dbo\" or the user-defined function or aggregate \"dbo.{name}\", or the name is ambiguous.");
            if (!udfs.TryGetValue(name, out var u) || u.text != text)
            {
                var script = new TSql160Parser(true).Parse(new StringReader(text), out _) as TSqlScript;
                var f = script?.Batches.SelectMany(b => b.Statements).OfType<CreateFunctionStatement>().FirstOrDefault()
                    ?? throw new SqlError(4121, $"The user-defined function \"dbo.{name}\" cannot be read.");
                udfs[name] = u = (text, f);
            }
            var fn = u.f;
            var scope = new Dictionary<string, Var>(StringComparer.OrdinalIgnoreCase);
            for (int i = 0; i < fn.Parameters.Count; i++)
            {
                var p = fn.Parameters[i];
                var v = scope[p.VariableName.Value.TrimStart('@')] = new Var { Type = ColType.Parse(Translator.TypeText(p.DataType)) };
                object arg = i + 1 < a.Length ? a[i + 1] : null;
                v.Value = Coerce(arg is DBNull ? null : arg, v.Type);
            }
            var saved = vars; string savedSrc = src;
            vars = scope; src = u.text;
            object ret = null;
            try { foreach (var st in fn.StatementList?.Statements ?? new List<TSqlStatement>()) Statement(st); }
            catch (Return r) { ret = r.Value; }
            finally { vars = saved; src = savedSrc; }
            return fn.ReturnType is ScalarFunctionReturnType sr ? Coerce(ret, ColType.Parse(Translator.TypeText(sr.DataType))) : ret;
        }
        catch (Exception e) when (e is SqlError or SqliteException)
        {
            var err = ToSqlError(e);
            throw SqlError.InFunction(err.Number, err.Message);
        }
    }

    void SaveModule(string name, string type, TSqlFragment f)
    {
        string text = src.Substring(f.StartOffset, f.FragmentLength);
        // Only CREATE PROCEDURE is checked for an existing name. Functions and ALTER replace the
        // stored text silently, unlike SQL Server, where CREATE FUNCTION on an existing name also
        // raises error 2714.
        if (type == "P" && Scalar("SELECT count(*) FROM [__modules] WHERE name = @n", With("n", name)) is long c && c > 0 && f is CreateProcedureStatement)
            throw new SqlError(2714, $"There is already an object named '{name}' in the database.");
        var t = T();
        t.Params["n"] = (name, null); t.Params["t"] = (type, null); t.Params["x"] = (text, null);
        Exec("INSERT OR REPLACE INTO [__modules] (name, type, text) VALUES (@n, @t, @x)", t);
        SchemaChanged();
    }

    void DropModule(string name)
    {
        Exec("DELETE FROM [__modules] WHERE name = @n", With("n", name));
        SchemaChanged();
    }

    // ---------------------------------------------------------------- cursors

    sealed class CursorState { public SelectStatement Select; public string Src; public List<object[]> Rows; public int Pos; }
    readonly Dictionary<string, CursorState> cursors = new(StringComparer.OrdinalIgnoreCase);

    void Cursor(TSqlStatement st)
    {
        string Name(CursorId c) => c.Name.Identifier?.Value ?? Convert.ToString(VarValue(c.Name.ValueExpression is VariableReference v ? v.Name : ""));
        switch (st)
        {
            case DeclareCursorStatement d:
                // A second DECLARE with the same name replaces the cursor here, unlike SQL Server,
                // which raises an error that the cursor already exists.
                cursors[d.Name.Value] = new CursorState { Select = d.CursorDefinition.Select, Src = src };
                break;
            case OpenCursorStatement o:
                {
                    var c = cursors.GetValueOrDefault(Name(o.Cursor)) ?? throw new SqlError(16916, $"A cursor with the name '{Name(o.Cursor)}' does not exist.");
                    var t = new Translator(this, c.Src);
                    string sql = t.Select(c.Select);
                    // All rows are read once at OPEN, so later changes to the tables are not seen,
                    // as with a STATIC cursor in SQL Server, whatever options the DECLARE gave.
                    c.Rows = new();
                    using var cmd = Command(sql, t);
                    using var r = cmd.ExecuteReader();
                    while (r.Read()) { var v = new object[r.FieldCount]; r.GetValues(v); c.Rows.Add(v.Select(x => x is DBNull ? null : x).ToArray()); }
                    c.Pos = -1;
                    break;
                }
            case FetchCursorStatement f:
                {
                    var c = cursors.GetValueOrDefault(Name(f.Cursor)) ?? throw new SqlError(16916, $"A cursor with the name '{Name(f.Cursor)}' does not exist.");
                    if (c.Rows == null) throw new SqlError(16917, "Cursor is not open.");
                    var o = f.FetchType?.Orientation ?? FetchOrientation.Next;
                    // Any orientation is allowed here, unlike SQL Server, which rejects PRIOR,
                    // FIRST, LAST, ABSOLUTE and RELATIVE on a cursor not declared SCROLL.
                    c.Pos = o switch
                    {
                        FetchOrientation.First => 0, FetchOrientation.Last => c.Rows.Count - 1, FetchOrientation.Prior => c.Pos - 1,
                        FetchOrientation.Absolute => Convert.ToInt32(Eval(f.FetchType.RowOffset)) - 1,
                        FetchOrientation.Relative => c.Pos + Convert.ToInt32(Eval(f.FetchType.RowOffset)), _ => c.Pos + 1
                    };
                    if (c.Pos < 0 || c.Pos >= c.Rows.Count) { FetchStatus = -1; c.Pos = Math.Clamp(c.Pos, -1, c.Rows.Count); break; }
                    FetchStatus = 0;
                    var row = c.Rows[c.Pos];
                    if (f.IntoVariables.Count > 0) for (int i = 0; i < f.IntoVariables.Count && i < row.Length; i++) SetVar(f.IntoVariables[i].Name, row[i]);
                    break;
                }
            // CLOSE on an unknown cursor does nothing here, unlike SQL Server, which raises error
            // 16916. DEALLOCATE on an unknown cursor is silent too.
            case CloseCursorStatement cl: if (cursors.TryGetValue(Name(cl.Cursor), out var cc)) cc.Rows = null; break;
            case DeallocateCursorStatement dl: cursors.Remove(Name(dl.Cursor)); break;
        }
    }

    // ---------------------------------------------------------------- tables

    void CreateTable(CreateTableStatement ct)
    {
        var t = T();
        string sql = t.CreateTable(ct, out long seed);
        Exec(sql, t);
        SchemaChanged();
        if (seed != 1 && ct.Definition.ColumnDefinitions.Any(c => c.IdentityOptions != null))
        {
            string seq = ct.SchemaObjectName.BaseIdentifier.Value.StartsWith('#') ? "temp.sqlite_sequence" : "sqlite_sequence";
            Exec($"INSERT INTO {seq} (name, seq) VALUES ({Translator.Quote(ct.SchemaObjectName.BaseIdentifier.Value)}, {seed - 1})");
        }
    }

    /// <summary>Splits the inside of CREATE TABLE (...) at its top-level commas.</summary>
    static List<string> SplitDefs(string body)
    {
        var parts = new List<string>();
        int depth = 0, start = 0; char quote = '\0';
        for (int i = 0; i < body.Length; i++)
        {
            char ch = body[i];
            if (quote != '\0') { if (ch == quote) quote = '\0'; continue; }
            if (ch is '\'' or '"') quote = ch;
            else if (ch == '[') quote = ']';
            else if (ch == '(') depth++;
            else if (ch == ')') depth--;
            else if (ch == ',' && depth == 0) { parts.Add(body[start..i].Trim()); start = i + 1; }
        }
        parts.Add(body[start..].Trim());
        return parts;
    }

    static bool IsTableConstraint(string part) =>
        new[] { "PRIMARY KEY", "UNIQUE", "CONSTRAINT", "FOREIGN KEY", "CHECK" }.Any(k => part.StartsWith(k, StringComparison.OrdinalIgnoreCase));

    static bool IsColumn(string part, string col) =>
        part.StartsWith("[" + col + "]", StringComparison.OrdinalIgnoreCase) || part.StartsWith("\"" + col + "\"", StringComparison.OrdinalIgnoreCase)
        || part.StartsWith(col + " ", StringComparison.OrdinalIgnoreCase);

    /// <summary>Remakes a table with edited column definitions (SQLite's ALTER TABLE cannot do what T-SQL's does), keeping its rows and indexes.</summary>
    void Rebuild(TableInfo t, Func<List<string>, List<string>> edit, IEnumerable<string> copy)
    {
        string p = Translator.Bracket(t.Schema) + ".";
        string sql = Scalar($"SELECT sql FROM {p}sqlite_master WHERE type = 'table' AND name = @n", With("n", t.Name)) as string;
        int open = sql.IndexOf('(');
        var parts = edit(SplitDefs(sql[(open + 1)..sql.LastIndexOf(')')]));
        var indexes = new List<string>();
        using (var cmd = Command($"SELECT sql FROM {p}sqlite_master WHERE type = 'index' AND tbl_name = @n AND sql IS NOT NULL", With("n", t.Name)))
        using (var r = cmd.ExecuteReader()) while (r.Read()) indexes.Add(r.GetString(0));
        string cols = string.Join(", ", copy.Select(Translator.Bracket));
        bool own = TranCount == 0;
        Exec("PRAGMA legacy_alter_table=ON");
        if (own) Exec("BEGIN IMMEDIATE");
        try
        {
            var seq = t.IdentityColumn != null ? Scalar($"SELECT seq FROM {p}sqlite_sequence WHERE name = @n", With("n", t.Name)) : null;
            Exec($"DROP TABLE IF EXISTS {p}[__rebuild]");
            Exec($"CREATE TABLE {p}[__rebuild] ({string.Join(", ", parts)})");
            Exec($"INSERT INTO {p}[__rebuild] ({cols}) SELECT {cols} FROM {p}{Translator.Bracket(t.Name)}");
            Exec($"DROP TABLE {p}{Translator.Bracket(t.Name)}");
            Exec($"ALTER TABLE {p}[__rebuild] RENAME TO {Translator.Bracket(t.Name)}");
            if (seq != null) Exec($"UPDATE {p}sqlite_sequence SET seq = max(seq, {Convert.ToInt64(seq)}) WHERE name = {Translator.Quote(t.Name)}");
            foreach (var i in indexes) Exec(i);
            if (own) Exec("COMMIT");
        }
        catch { if (own) Exec("ROLLBACK"); throw; }
        finally { Exec("PRAGMA legacy_alter_table=OFF"); SchemaChanged(); }
    }

    TableInfo MustTable(SchemaObjectName o) =>
        Table(o) ?? throw new SqlError(4902, $"Cannot find the object \"{o.BaseIdentifier.Value}\" because it does not exist or you do not have permissions.");

    void AlterAdd(AlterTableAddTableElementStatement at)
    {
        var table = MustTable(at.SchemaObjectName);
        var tr = T();
        var defs = at.Definition.ColumnDefinitions.Select(c => tr.ColumnDef(c, true, true)).ToList();
        foreach (var c in at.Definition.ColumnDefinitions)
            if (table.Column(c.ColumnIdentifier.Value) != null) throw new SqlError(2705, $"Column names in each table must be unique. Column name '{c.ColumnIdentifier.Value}' in table '{table.Name}' is specified more than once.");
        var defaults = at.Definition.TableConstraints.OfType<DefaultConstraintDefinition>().Where(d => d.Column != null).ToList();
        if (defs.Count > 0 || defaults.Count > 0)
            Rebuild(table, parts =>
            {
                foreach (var d in defaults)
                {
                    int i = parts.FindIndex(x => IsColumn(x, d.Column.Value));
                    if (i >= 0) parts[i] += " DEFAULT (" + tr.Text(d.Expression) + ")";
                }
                int at0 = parts.FindIndex(IsTableConstraint);
                parts.InsertRange(at0 < 0 ? parts.Count : at0, defs);
                return parts;
            }, table.Columns.Select(c => c.Name));
        foreach (var k in at.Definition.TableConstraints.OfType<UniqueConstraintDefinition>())
        {
            var cols = k.Columns.Select(c => c.Column.MultiPartIdentifier.Identifiers[^1].Value).ToList();
            if (cols.Count == 1 && table.Column(cols[0])?.Identity == true) continue;
            string name = k.ConstraintIdentifier?.Value ?? (k.IsPrimaryKey ? "PK_" : "UQ_") + table.Name;
            Exec($"CREATE UNIQUE INDEX {Translator.Bracket(table.Name + "." + name)} ON {Translator.Bracket(table.Name)} ({string.Join(", ", cols.Select(Translator.Bracket))})");
            SchemaChanged();
        }
    }

    void AlterColumn(AlterTableAlterColumnStatement ac)
    {
        var table = MustTable(ac.SchemaObjectName);
        string col = ac.ColumnIdentifier.Value;
        var info = table.Column(col) ?? throw new SqlError(4924, $"ALTER TABLE ALTER COLUMN failed because column '{col}' does not exist in table '{table.Name}'.");
        if (info.Identity || ac.DataType == null) return;
        string type = Translator.TypeText(ac.DataType);
        var ct = ColType.Parse(type);
        Rebuild(table, parts =>
        {
            int i = parts.FindIndex(x => IsColumn(x, col));
            string old = parts[i];
            int d = old.IndexOf(" DEFAULT (", StringComparison.OrdinalIgnoreCase);
            string dflt = "";
            if (d >= 0)
            {
                int depth = 0, j = d + 9;
                for (; j < old.Length; j++) { if (old[j] == '(') depth++; else if (old[j] == ')' && --depth == 0) break; }
                dflt = old[d..Math.Min(old.Length, j + 1)];
            }
            bool notNull = ac.AlterTableAlterColumnOption == AlterTableAlterColumnOption.NotNull || (ac.AlterTableAlterColumnOption != AlterTableAlterColumnOption.Null && info.NotNull && !info.Key);
            parts[i] = Translator.Bracket(info.Name) + " " + type + (info.Key && table.Columns.Count(c => c.Key) == 1 ? " PRIMARY KEY" : "") + (notNull ? " NOT NULL" : "") + dflt + (ct?.IsText == true ? " COLLATE NOCASE" : "");
            return parts;
        }, table.Columns.Select(c => c.Name));
    }

    void AlterDrop(AlterTableDropTableElementStatement ad)
    {
        var table = MustTable(ad.SchemaObjectName);
        var drop = ad.AlterTableDropTableElements.Where(e => e.TableElementType == TableElementType.Column).Select(e => e.Name.Value).ToList();
        foreach (var e in ad.AlterTableDropTableElements.Where(e => e.TableElementType != TableElementType.Column))
            try { Exec("DROP INDEX IF EXISTS " + Translator.Bracket(table.Name + "." + e.Name.Value)); } catch (SqliteException) { }
        if (drop.Count == 0) return;
        foreach (var c in drop)
            if (table.Column(c) == null) throw new SqlError(4924, $"ALTER TABLE DROP COLUMN failed because column '{c}' does not exist in table '{table.Name}'.");
        Rebuild(table, parts => parts.Where(x => !drop.Any(c => IsColumn(x, c))).ToList(),
            table.Columns.Where(c => !drop.Contains(c.Name, StringComparer.OrdinalIgnoreCase)).Select(c => c.Name));
    }
}
