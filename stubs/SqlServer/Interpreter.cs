// Stand-in for Microsoft SQL Server: runs T-SQL batches statement by statement. Control flow, variables, transactions,
// databases and system procedures are handled here; queries and data changes are translated and run on SQLite.
using Microsoft.Data.Sqlite;
using Microsoft.SqlServer.TransactSql.ScriptDom;

namespace SqlServer;

sealed partial class Session
{
    sealed class Break : Exception { }
    sealed class Continue : Exception { }
    sealed class Return : Exception { public object Value; }

    string src;   // text of the batch being run (fragment offsets refer to it)

    public void RunBatch(string text)
    {
        var script = new TSql160Parser(true).Parse(new StringReader(text), out var errors) as TSqlScript;
        if (errors.Count > 0)
        {
            var e = errors[0];
            throw new SqlError(102, e.Message.TrimEnd('.') + ".", 15);
        }
        string saved = src;
        src = text;
        try
        {
            foreach (var b in script.Batches)
                foreach (var st in b.Statements) Statement(st);
        }
        catch (Return) { }
        finally { src = saved; }
    }

    Translator T() => new(this, src);

    object Eval(ScalarExpression e)
    {
        var t = T();
        t.Scope(e);
        return Scalar("SELECT " + t.Text(e), t);
    }

    bool Test(BooleanExpression e)
    {
        var t = T();
        t.Scope(e);
        return Scalar("SELECT CASE WHEN " + t.Text(e) + " THEN 1 ELSE 0 END", t) is long l && l == 1;
    }

    int tryDepth;

    /// <summary>Errors that end only the statement, not the batch (as in SQL Server without XACT_ABORT).</summary>
    static bool StatementLevel(int number) => number is 2627 or 2601 or 515 or 547 or 8152 or 3902 or 3903 or 15026 or 1801 or 6106 or 2714;

    void Statement(TSqlStatement st)
    {
        if (st is IfStatement or WhileStatement or BeginEndBlockStatement or TryCatchStatement) { Run(st); return; }
        try { Run(st); LastError = 0; }
        catch (Exception e) when (tryDepth == 0 && !xactAbort && e is SqlError or SqliteException && StatementLevel(ToSqlError(e).Number))
        {
            Error(e);
        }
    }

    void Run(TSqlStatement st)
    {
        switch (st)
        {
            case SelectStatement sel: Select(sel); break;
            case InsertStatement ins when ins.InsertSpecification.InsertSource is ExecuteInsertSource eis:
                {
                    var t = T(); t.Scope(ins);
                    string head = t.InsertHead(ins.InsertSpecification, out _, out var cols);
                    var saved = capture;
                    capture = new();
                    List<object[]> rows;
                    try { Execute(eis.Execute); rows = capture; }
                    finally { capture = saved; }
                    int n = 0;
                    foreach (var row in rows)
                    {
                        var p = T();
                        for (int i = 0; i < row.Length; i++) p.Params["p" + i] = (Coerce(row[i], i < cols.Count ? cols[i]?.Type : null), null);
                        n += Exec(head + " VALUES (" + string.Join(", ", row.Select((_, i) => "@p" + i)) + ")", p);
                    }
                    RowCount = n; Done(0xC3, n);
                    break;
                }
            case InsertStatement ins:
                {
                    var t = T(); t.Scope(ins);
                    string sql = t.Insert(ins.InsertSpecification, out var target);
                    if (fmtOnly) { Done(0xC3, 0); break; }
                    int n = Exec(sql, t);
                    if (target?.IdentityColumn != null && n > 0) Identity = Scalar("SELECT last_insert_rowid()");
                    RowCount = n; Done(0xC3, n);
                    break;
                }
            case UpdateStatement up:
                {
                    var t = T(); t.Scope(up);
                    string sql = t.Update(up.UpdateSpecification, out _);
                    if (fmtOnly) { Done(0xC5, 0); break; }
                    int n = Exec(sql, t);
                    RowCount = n; Done(0xC5, n);
                    break;
                }
            case DeleteStatement del:
                {
                    var t = T(); t.Scope(del);
                    string sql = t.Delete(del.DeleteSpecification, out _);
                    if (fmtOnly) { Done(0xC4, 0); break; }
                    int n = Exec(sql, t);
                    RowCount = n; Done(0xC4, n);
                    break;
                }
            case DeclareVariableStatement dv:
                foreach (var d in dv.Declarations)
                {
                    var type = ColType.Parse(Translator.TypeText(d.DataType)) ?? new ColType("nvarchar") { Length = 4000 };
                    vars[d.VariableName.Value.TrimStart('@')] = new Var { Type = type };
                    if (d.Value != null) SetVar(d.VariableName.Value, Eval(d.Value));
                }
                break;
            case DeclareTableVariableStatement dt:
                {
                    string name = dt.Body.VariableName.Value;
                    Exec("DROP TABLE IF EXISTS " + Translator.VariableTable(name));
                    Exec(T().CreateTable(dt.Body.Definition, Translator.VariableTable(name), out _));
                    SchemaChanged();
                    break;
                }
            case SetVariableStatement sv:
                {
                    if (sv.Expression == null) throw new SqlError(40000, "This form of SET is not supported by this server.");
                    object v = Eval(sv.Expression);
                    if (sv.AssignmentKind != AssignmentKind.Equals)
                    {
                        var cur = VarValue(sv.Variable.Name);
                        v = sv.AssignmentKind switch
                        {
                            AssignmentKind.AddEquals => Scalar("SELECT tsql_add(@a, @b)", Pair(cur, v)),
                            AssignmentKind.SubtractEquals => Scalar("SELECT tsql_sub(@a, @b)", Pair(cur, v)),
                            AssignmentKind.MultiplyEquals => Scalar("SELECT @a * @b", Pair(cur, v)),
                            AssignmentKind.DivideEquals => Scalar("SELECT @a / @b", Pair(cur, v)),
                            _ => v
                        };
                    }
                    SetVar(sv.Variable.Name, v);
                    break;
                }
            case IfStatement ifs:
                if (Test(ifs.Predicate)) Statement(ifs.ThenStatement);
                else if (ifs.ElseStatement != null) Statement(ifs.ElseStatement);
                break;
            case WhileStatement ws:
                for (int guard = 0; Test(ws.Predicate); guard++)
                {
                    // The loop stops with error 40000 after a million passes; SQL Server puts no
                    // limit on WHILE.
                    if (guard > 1_000_000) throw new SqlError(40000, "WHILE loop ran more than a million times.");
                    try { Statement(ws.Statement); }
                    catch (Break) { break; }
                    catch (Continue) { }
                }
                break;
            case BreakStatement: throw new Break();
            case ContinueStatement: throw new Continue();
            case ReturnStatement rs: throw new Return { Value = rs.Expression != null ? Eval(rs.Expression) : null };
            case BeginEndBlockStatement be:
                foreach (var s in be.StatementList.Statements) Statement(s);
                break;
            case TryCatchStatement tc:
                {
                    Exception caught = null;
                    tryDepth++;
                    try { foreach (var s in tc.TryStatements.Statements) Statement(s); }
                    catch (Exception e) when (e is SqlError or SqliteException) { caught = e; }
                    finally { tryDepth--; }
                    if (caught != null)
                    {
                        LastError = ToSqlError(caught).Number;
                        foreach (var s in tc.CatchStatements.Statements) Statement(s);
                    }
                    break;
                }
            case PrintStatement ps: Info(Convert.ToString(Eval(ps.Expression)) ?? ""); break;
            case RaiseErrorStatement re:
                {
                    string msg = Convert.ToString(Eval(re.FirstParameter)) ?? "";
                    var args = re.OptionalParameters.Select(p => Eval(p)).ToList();
                    int ai = 0;
                    // Each %-placeholder is replaced by the plain text of the next argument, with
                    // width, precision and flags ignored, where SQL Server's RAISERROR applies
                    // them; placeholders left over when the arguments run out stay as written.
                    msg = System.Text.RegularExpressions.Regex.Replace(msg, @"%[-+ 0#]*\d*(?:\.\d+)?[sdiuxXo]", m => ai < args.Count ? Convert.ToString(args[ai++]) : m.Value);
                    int sev = Convert.ToInt32(Eval(re.SecondParameter));
                    if (sev > 10) throw new SqlError(50000, msg, (byte)sev, (byte)Convert.ToInt32(Eval(re.ThirdParameter)));
                    Info(msg, 50000);
                    break;
                }
            case ThrowStatement th:
                // A bare THROW raises the last error number with the fixed text "Rethrown error.",
                // not the caught error's own message, severity and state as SQL Server does.
                if (th.ErrorNumber == null) throw new SqlError(LastError == 0 ? 50000 : LastError, "Rethrown error.");
                throw new SqlError(Convert.ToInt32(Eval(th.ErrorNumber)), Convert.ToString(Eval(th.Message)), 16, (byte)Convert.ToInt32(Eval(th.State)));
            case BeginTransactionStatement:
                BeginTran();
                break;
            case CommitTransactionStatement:
                CommitTran();
                break;
            case RollbackTransactionStatement rb:
                if (rb.Name != null && TranCount > 0 && savepoints.Contains(rb.Name.Value)) { Exec("ROLLBACK TO " + Translator.Bracket(rb.Name.Value)); break; }
                RollbackTran();
                break;
            case SaveTransactionStatement sv2:
                // No open transaction is required here; SQL Server refuses SAVE TRANSACTION
                // outside a transaction with error 628, and SQLite's SAVEPOINT opens one itself.
                savepoints.Add(sv2.Name.Value);
                Exec("SAVEPOINT " + Translator.Bracket(sv2.Name.Value));
                break;
            case PredicateSetStatement pss:
                if (pss.Options.HasFlag(SetOptions.NoCount)) noCount = pss.IsOn;
                if (pss.Options.HasFlag(SetOptions.FmtOnly)) fmtOnly = pss.IsOn;
                if (pss.Options.HasFlag(SetOptions.NoBrowsetable)) noBrowse = pss.IsOn;
                if (pss.Options.HasFlag(SetOptions.XactAbort)) xactAbort = pss.IsOn;
                break;
            // These SET options, CHECKPOINT, DBCC and RECONFIGURE are accepted and have no effect.
            case SetOnOffStatement: case SetCommandStatement: case SetTransactionIsolationLevelStatement: case SetRowCountStatement:
            case SetTextSizeStatement: case SetErrorLevelStatement: case CheckpointStatement: case DbccStatement: case ReconfigureStatement:
                break;
            case UseStatement us: Use(us.DatabaseName.Value); break;
            case CreateTableStatement ct: CreateTable(ct); break;
            case AlterTableAddTableElementStatement at: AlterAdd(at); break;
            case AlterTableAlterColumnStatement ac: AlterColumn(ac); break;
            case AlterTableDropTableElementStatement ad: AlterDrop(ad); break;
            // ALTER TABLE constraint changes (CHECK/NOCHECK and similar) and ALTER TABLE ... SET
            // are accepted and do nothing.
            case AlterTableConstraintModificationStatement: case AlterTableSetStatement: break;
            case DropTableStatement drop:
                foreach (var o in drop.Objects)
                {
                    if (drop.IsIfExists && Table(o) == null) continue;
                    if (Table(o) == null) throw new SqlError(3701, $"Cannot drop the table '{o.BaseIdentifier.Value}', because it does not exist or you do not have permission.", 11);
                    string alias = null;
                    Exec("DROP TABLE " + T().TableName(o, ref alias));
                }
                SchemaChanged();
                break;
            case TruncateTableStatement tt:
                {
                    string alias = null;
                    string name = T().TableName(tt.TableName, ref alias);
                    Exec("DELETE FROM " + name);
                    try { Exec("DELETE FROM sqlite_sequence WHERE name = " + Translator.Quote(tt.TableName.BaseIdentifier.Value) + " COLLATE NOCASE"); } catch (SqliteException) { }
                    break;
                }
            case CreateIndexStatement ci:
                {
                    string alias = null;
                    string table = T().TableName(ci.OnName, ref alias);
                    string cols = string.Join(", ", ci.Columns.Select(c => Translator.Bracket(c.Column.MultiPartIdentifier.Identifiers[^1].Value) + (c.SortOrder == SortOrder.Descending ? " DESC" : "")));
                    Exec($"CREATE {(ci.Unique ? "UNIQUE " : "")}INDEX {Translator.Bracket(ci.OnName.BaseIdentifier.Value + "." + ci.Name.Value)} ON {table} ({cols})");
                    SchemaChanged();
                    break;
                }
            case DropIndexStatement di:
                foreach (var c in di.DropIndexClauses.OfType<DropIndexClause>())
                    Exec("DROP INDEX IF EXISTS " + Translator.Bracket(c.Object.BaseIdentifier.Value + "." + c.Index.Value));
                SchemaChanged();
                break;
            case CreateViewStatement cv:
                {
                    var t = T(); t.Scope(cv.SelectStatement);
                    string name = cv.SchemaObjectName.BaseIdentifier.Value;
                    Exec("CREATE VIEW " + Translator.Bracket(name) + " AS " + t.Select(cv.SelectStatement), t);
                    SaveModule(name, "V", cv);
                    break;
                }
            case AlterViewStatement av:
                {
                    string name = av.SchemaObjectName.BaseIdentifier.Value;
                    var t = T(); t.Scope(av.SelectStatement);
                    string sql = t.Select(av.SelectStatement);
                    Exec("DROP VIEW IF EXISTS " + Translator.Bracket(name));
                    Exec("CREATE VIEW " + Translator.Bracket(name) + " AS " + sql, t);
                    SaveModule(name, "V", av);
                    break;
                }
            case DropViewStatement dvw:
                foreach (var o in dvw.Objects) { Exec("DROP VIEW IF EXISTS " + Translator.Bracket(o.BaseIdentifier.Value)); DropModule(o.BaseIdentifier.Value); }
                SchemaChanged();
                break;
            case CreateProcedureStatement cp: SaveModule(cp.ProcedureReference.Name.BaseIdentifier.Value, "P", cp); break;
            case AlterProcedureStatement ap: SaveModule(ap.ProcedureReference.Name.BaseIdentifier.Value, "P", ap); break;
            case CreateFunctionStatement cf: SaveModule(cf.Name.BaseIdentifier.Value, "FN", cf); break;
            case CreateTriggerStatement ctr: SaveModule(ctr.Name.BaseIdentifier.Value, "TR", ctr); break;
            case DropProcedureStatement dp: foreach (var o in dp.Objects) DropModule(o.BaseIdentifier.Value); break;
            case DropFunctionStatement df: foreach (var o in df.Objects) DropModule(o.BaseIdentifier.Value); break;
            case DropTriggerStatement dtr: foreach (var o in dtr.Objects) DropModule(o.BaseIdentifier.Value); break;
            case CreateDatabaseStatement cd:
                // Only the database name is used; file, size and collation options are ignored.
                Store.Create(cd.DatabaseName.Value);
                break;
            case DropDatabaseStatement dd:
                foreach (var id in dd.Databases) DropDatabase(id.Value, dd.IsIfExists);
                break;
            case AlterDatabaseSetStatement ads: AlterDatabase(ads); break;
            // Every other form of ALTER DATABASE is accepted and ignored.
            case AlterDatabaseStatement: break;
            case BackupDatabaseStatement bd: Backup(bd); break;
            case RestoreStatement rs2: Restore(rs2); break;
            case ExecuteStatement ex: Execute(ex.ExecuteSpecification); break;
            case KillStatement k: Server.Kill(Convert.ToInt32(Eval(k.Parameter)), this); break;
            case DeclareCursorStatement: case OpenCursorStatement: case FetchCursorStatement: case CloseCursorStatement: case DeallocateCursorStatement:
                Cursor(st); break;
            // GOTO, labels and WAITFOR raise error 40000 instead of running.
            case GoToStatement: case LabelStatement: case WaitForStatement:
                throw new SqlError(40000, $"{st.GetType().Name.Replace("Statement", "")} is not supported by this server.");
            default:
                throw new SqlError(40000, $"Statement {st.GetType().Name} is not supported by this server.");
        }
    }

    Translator Pair(object a, object b)
    {
        var t = T();
        t.Params["a"] = (a, null); t.Params["b"] = (b, null);
        return t;
    }

    public void SchemaChanged() => Interlocked.Increment(ref Store.SchemaVersion);

    // ---------------------------------------------------------------- queries

    void Select(SelectStatement sel)
    {
        var t = T();
        t.Scope(sel);
        var spec = sel.QueryExpression as QuerySpecification;
        if (spec != null && spec.SelectElements.Any(e => e is SelectSetVariable))
        {
            // SELECT @a = x, @b = y FROM ...: the variables take the last row's values; SELECT @s = @s + x adds up every row
            var sets = spec.SelectElements.Cast<SelectSetVariable>().ToList();
            var acc = new bool[sets.Count];
            var texts = sets.Select((e, i) =>
            {
                var ops = new List<ScalarExpression>();
                ScalarExpression x = e.Expression;
                while (x is BinaryExpression { BinaryExpressionType: BinaryExpressionType.Add } b) { ops.Insert(0, b.SecondExpression); x = b.FirstExpression; }
                ops.Insert(0, x);
                string name = e.Variable.Name.TrimStart('@');
                if (e.AssignmentKind == AssignmentKind.AddEquals) { acc[i] = true; t.Assigned.Remove(name); return t.Text(e.Expression); }
                if (ops.Count < 2 || ops[0] is not VariableReference v || !v.Name.Equals(e.Variable.Name, StringComparison.OrdinalIgnoreCase))
                {
                    // later elements see this one's value (SQL Server assigns from left to right)
                    string text = t.Text(e.Expression);
                    t.Assigned[name] = "tsql_convert(" + Translator.Quote(VarType(name)?.ToString() ?? "") + ", " + text + ", NULL, NULL)";
                    return text;
                }
                acc[i] = true;
                t.Assigned.Remove(name);
                return ops.Skip(2).Aggregate(t.Text(ops[1]), (sofar, o) => "tsql_add(" + sofar + ", " + t.Text(o) + ")");
            }).ToList();
            t.Assigned.Clear();
            string rest = spec.FromClause != null || spec.WhereClause != null || spec.GroupByClause != null || spec.OrderByClause != null
                ? TextAfterElements(spec, t) : "";
            string sql = "SELECT " + string.Join(", ", texts) + rest;
            var cur = sets.Select(e => VarValue(e.Variable.Name)).ToArray();
            int n = 0;
            using (var cmd = Command(sql, t))
            using (var r = cmd.ExecuteReader())
                while (r.Read())
                {
                    for (int i = 0; i < sets.Count; i++)
                    {
                        object v = r.IsDBNull(i) ? null : r.GetValue(i);
                        cur[i] = acc[i] ? (cur[i] == null || v == null ? null : Functions.AddValues(cur[i], v)) : v;
                    }
                    n++;
                }
            if (n > 0) for (int i = 0; i < sets.Count; i++) SetVar(sets[i].Variable.Name, cur[i]);
            RowCount = n;
            return;
        }
        if (sel.Into != null)
        {
            string alias = null;
            string name = t.TableName(sel.Into, ref alias);
            string q = t.Select(sel);
            // SQLite's CREATE TABLE AS copies no constraints or keys, so the new table gets no
            // identity column; SQL Server's SELECT INTO keeps the IDENTITY property of a copied
            // identity column.
            Exec("CREATE TABLE " + name + " AS " + q, t);
            SchemaChanged();
            var n = Scalar("SELECT count(*) FROM " + name);
            RowCount = Convert.ToInt64(n);
            Done(0xC1, RowCount);
            return;
        }
        string sql2 = t.Select(sel);
        using (var cmd = Command(sql2, t))
        using (var r = cmd.ExecuteReader())
            SendResult(r, t, sel.QueryExpression);
    }

    /// <summary>The text of a query specification from its FROM clause on (for SELECT @v = ... FROM ...).</summary>
    string TextAfterElements(QuerySpecification spec, Translator t)
    {
        var parts = new List<TSqlFragment> { spec.FromClause, spec.WhereClause, spec.GroupByClause, spec.HavingClause, spec.OrderByClause };
        return " " + string.Join(" ", parts.Where(p => p != null).Select(t.Text)) + (spec.TopRowFilter != null ? " LIMIT " + t.Text(spec.TopRowFilter.Expression) : "");
    }

    sealed class OutColumn
    {
        public string Name, BaseTable, BaseColumn;
        public ColType Type;
        public ColumnInfo Info;
        public bool Nullable = true;
    }

    /// <summary>While INSERT ... EXEC runs, the result rows are kept here instead of being sent.</summary>
    List<object[]> capture;

    void SendResult(SqliteDataReader r, Translator t, QueryExpression q)
    {
        int n = r.FieldCount;
        if (n == 0) { Done(0xC1, 0); return; }
        if (capture != null)
        {
            int k = 0;
            while (r.Read()) { var v = new object[n]; r.GetValues(v); capture.Add(v.Select(x => x is DBNull ? null : x).ToArray()); k++; }
            RowCount = k;
            return;
        }
        var schema = r.GetSchemaTable();
        var q0 = q;
        while (q0 is BinaryQueryExpression b) q0 = b.FirstQueryExpression;
        while (q0 is QueryParenthesisExpression p) q0 = p.QueryExpression;
        var elems = q0 is QuerySpecification spec && spec.SelectElements.All(e => e is SelectScalarExpression) && spec.SelectElements.Count == n
            ? spec.SelectElements.Cast<SelectScalarExpression>().ToList() : null;
        var cols = new OutColumn[n];
        for (int i = 0; i < n; i++)
        {
            var row = schema.Rows[i];
            var c = cols[i] = new OutColumn { Name = r.GetName(i) };
            if (c.Name.StartsWith("__noname")) c.Name = "";
            c.BaseTable = row["BaseTableName"] as string;
            c.BaseColumn = row["BaseColumnName"] as string;
            if (!string.IsNullOrEmpty(c.BaseTable))
            {
                c.Info = TableBySchema(row["BaseCatalogName"] as string ?? "main", c.BaseTable)?.Column(c.BaseColumn);
                c.Type = c.Info?.Type?.Clone();
            }
            if (c.Type == null && elems != null) c.Type = t.Type(elems[i].Expression);
        }
        var rows = new List<object[]>();
        if (!fmtOnly)
            while (r.Read())
            {
                var v = new object[n];
                r.GetValues(v);
                rows.Add(v);
            }
        var outRows = new object[rows.Count][];
        for (int i = 0; i < rows.Count; i++) outRows[i] = new object[n];
        for (int c = 0; c < n; c++)
        {
            var col = cols[c];
            if (col.Type == null) col.Type = FromValues(rows, c);
            col.Nullable = col.Info == null || !col.Info.NotNull || rows.Any(r => r[c] is null or DBNull);
            if (!ConvertColumn(rows, outRows, c, col.Type))
            {
                col.Type = FromValues(rows, c);
                if (!ConvertColumn(rows, outRows, c, col.Type)) { col.Type = new ColType("nvarchar") { Length = -1 }; ConvertColumn(rows, outRows, c, col.Type); }
            }
        }
        Flush();
        // COLMETADATA
        w.U8(0x81); w.U16(n);
        foreach (var c in cols)
        {
            w.U32(0);
            int flags = c.Nullable ? 0x01 : 0;
            if (c.Info != null) flags |= c.Info.Identity ? 0x10 : 0x08;
            w.U16(flags);
            c.Type.WriteTypeInfo(w);
            w.BVarchar(c.Name);
        }
        if (noBrowse)
        {
            var tables = cols.Where(c => c.Info != null).Select(c => c.BaseTable).Distinct(StringComparer.OrdinalIgnoreCase).ToList();
            w.Token(0xA4, x => { foreach (var tn in tables) { x.U8(1); x.UsVarchar(tn); } });
            w.Token(0xA5, x =>
            {
                for (int i = 0; i < n; i++)
                {
                    var c = cols[i];
                    int tn = c.Info == null ? 0 : tables.FindIndex(z => z.Equals(c.BaseTable, StringComparison.OrdinalIgnoreCase)) + 1;
                    bool diff = c.Info != null && !c.Name.Equals(c.BaseColumn, StringComparison.Ordinal);
                    x.U8((byte)(i + 1)); x.U8((byte)tn);
                    x.U8((byte)((c.Info == null ? 0x04 : 0) | (c.Info?.Key == true ? 0x08 : 0) | (diff ? 0x20 : 0)));
                    if (diff) x.BVarchar(c.BaseColumn);
                }
            });
        }
        foreach (var row in outRows)
        {
            w.U8(0xD1);
            for (int c = 0; c < n; c++) cols[c].Type.WriteValue(w, row[c], cols[c].Nullable);
        }
        RowCount = rows.Count;
        Done(0xC1, rows.Count);
    }

    static bool ConvertColumn(List<object[]> rows, object[][] outRows, int c, ColType t)
    {
        try
        {
            for (int i = 0; i < rows.Count; i++)
            {
                var v = t.Convert(rows[i][c]);
                if (t.Kind == "nvarchar" && v is string s && t.Length > 0 && t.Length <= 4000 && s.Length > t.Length) t.Length = s.Length > 4000 ? -1 : 4000;
                if (t.Kind == "varbinary" && v is byte[] bb && t.Length > 0 && t.Length <= 8000 && bb.Length > t.Length) t.Length = -1;
                outRows[i][c] = v;
            }
            return true;
        }
        catch (Exception) { return false; }
    }

    static ColType FromValues(List<object[]> rows, int c)
    {
        bool text = false, blob = false, real = false, big = false, any = false, dates = true; int len = 1;
        foreach (var r in rows)
        {
            switch (r[c])
            {
                case string s: text = true; len = Math.Max(len, s.Length); dates &= s.Length == 23 && s[4] == '-' && s[10] == ' ' && s[19] == '.' && Values.ToDate(s) != null; break;
                case byte[]: blob = true; break;
                case double: real = true; break;
                case long l: any = true; if (l > int.MaxValue || l < int.MinValue) big = true; break;
            }
        }
        if (blob) return new ColType("varbinary") { Length = -1 };
        if (text && dates && !real && !any) return new ColType("datetime");
        if (text) return new ColType("nvarchar") { Length = len > 4000 ? -1 : 4000 };
        if (real) return new ColType("float");
        return new ColType(big ? "bigint" : "int");
    }

    // ---------------------------------------------------------------- transactions

    readonly HashSet<string> savepoints = new(StringComparer.OrdinalIgnoreCase);

    byte[] TxBytes => BitConverter.GetBytes(txId);

    void BeginTran()
    {
        if (TranCount == 0)
        {
            Exec("BEGIN IMMEDIATE");
            txId++;
            Flush();
            w.EnvChangeBytes(8, TxBytes, Array.Empty<byte>());
        }
        TranCount++;
    }

    void CommitTran()
    {
        if (TranCount == 0) throw new SqlError(3902, "The COMMIT TRANSACTION request has no corresponding BEGIN TRANSACTION.");
        if (--TranCount == 0)
        {
            Exec("COMMIT");
            savepoints.Clear();
            Flush();
            w.EnvChangeBytes(9, Array.Empty<byte>(), TxBytes);
        }
    }

    void RollbackTran()
    {
        if (TranCount == 0) throw new SqlError(3903, "The ROLLBACK TRANSACTION request has no corresponding BEGIN TRANSACTION.");
        TranCount = 0;
        savepoints.Clear();
        Exec("ROLLBACK");
        SchemaChanged();
        Flush();
        w.EnvChangeBytes(10, Array.Empty<byte>(), TxBytes);
    }

    void TransMgr(TdsReader r)
    {
        int type = r.U16();
        switch (type)
        {
            case 5: BeginTran(); break;
            case 7:
                CommitTran();
                while (TranCount > 0) CommitTran();
                break;
            case 8: RollbackTran(); break;
            case 9: { string name = r.BVarchar(); savepoints.Add(name); Exec("SAVEPOINT " + Translator.Bracket(name)); break; }
            case 0: break;
            default: throw new SqlError(40000, $"Transaction manager request {type} is not supported by this server.");
        }
        FinishBatch();
    }

    // ---------------------------------------------------------------- databases

    void Use(string db)
    {
        if (Store.Find(db) == null) throw new SqlError(911, $"Database '{db}' does not exist. Make sure that the name is entered correctly.");
        string old = Database;
        Database = Store.ProperName(db);
        OpenDatabase(Database);
        Flush();
        w.EnvChange(1, Database, old);
        w.Message(false, 5701, 1, 0, $"Changed database context to '{Database}'.");
    }

    void DropDatabase(string db, bool ifExists)
    {
        string file = Store.Find(db);
        if (file == null) { if (ifExists) return; throw new SqlError(3701, $"Cannot drop the database '{db}', because it does not exist or you do not have permission.", 11); }
        if (db.Equals("master", StringComparison.OrdinalIgnoreCase)) throw new SqlError(3708, "Cannot drop the database 'master' because it is a system database.");
        if (Server.SessionList().Any(s => s.Database.Equals(db, StringComparison.OrdinalIgnoreCase)))
            throw new SqlError(3702, $"Cannot drop database \"{db}\" because it is currently in use.");
        DetachAll(db);
        Store.Unregister(db);
        foreach (var f in new[] { file, file + "-wal", file + "-shm" }) if (File.Exists(f)) File.Delete(f);
    }

    void DetachAll(string db)
    {
        if (attached.Remove(db, out var schema)) try { Exec($"DETACH DATABASE [{schema}]"); } catch (SqliteException) { }
    }

    void AlterDatabase(AlterDatabaseSetStatement a)
    {
        string db = a.DatabaseName?.Value ?? Database;
        if (Store.Find(db) == null) throw new SqlError(5011, $"User does not have permission to alter database '{db}', the database does not exist, or the database is not in a state that allows access checks.", 14);
        foreach (var o in a.Options)
            if (o is DatabaseOption d && d.OptionKind is DatabaseOptionKind.SingleUser or DatabaseOptionKind.MultiUser or DatabaseOptionKind.RestrictedUser)
            {
                Server.SetSingleUser(db, d.OptionKind == DatabaseOptionKind.SingleUser);
                if (d.OptionKind == DatabaseOptionKind.SingleUser && a.Termination != null)
                    foreach (var s in Server.SessionList().Where(s => s != this && s.Database.Equals(db, StringComparison.OrdinalIgnoreCase))) s.Close();
            }
    }

    string DevicePath(DeviceInfo d)
    {
        if (d.DeviceType is DeviceType.Disk or DeviceType.None && d.PhysicalDevice != null) return Store.MapPath(Convert.ToString(Eval(d.PhysicalDevice)));
        string name = d.LogicalDevice?.Value ?? (d.LogicalDevice?.ValueExpression != null ? Convert.ToString(Eval(d.LogicalDevice.ValueExpression)) : null);
        using var m = Store.Open(Store.Find("master"));
        using var cmd = m.CreateCommand();
        cmd.CommandText = "SELECT phyname FROM sysdevices WHERE name = $n";
        cmd.Parameters.AddWithValue("$n", name ?? "");
        return cmd.ExecuteScalar() is string p ? Store.MapPath(p) : throw new SqlError(3206, $"Backup device '{name}' does not exist. To view existing backup devices, use the sys.backup_devices catalog view.");
    }

    string DbNameOf(IdentifierOrValueExpression d) => d.Identifier?.Value ?? Convert.ToString(Eval(d.ValueExpression));

    void Backup(BackupDatabaseStatement b)
    {
        string db = DbNameOf(b.DatabaseName);
        string file = Store.Find(db) ?? throw new SqlError(911, $"Database '{db}' does not exist. Make sure that the name is entered correctly.");
        foreach (var d in b.Devices)
        {
            string path = DevicePath(d);
            Directory.CreateDirectory(Path.GetDirectoryName(path));
            if (File.Exists(path)) File.Delete(path);
            using var from = Store.Open(file);
            using var to = new SqliteConnection(new SqliteConnectionStringBuilder { DataSource = path, Pooling = false }.ToString());
            to.Open();
            from.BackupDatabase(to);
            using (var cmd = to.CreateCommand()) { cmd.CommandText = "PRAGMA journal_mode=DELETE"; cmd.ExecuteNonQuery(); }
        }
        // The page count is only the file size divided by 8192, plus one, and the time and rate in
        // the message are fixed.
        long pages = new FileInfo(file).Length / 8192 + 1;
        Info($"Processed {pages} pages for database '{db}', file '{db}_Data' on file 1.", 4035);
        Info($"BACKUP DATABASE successfully processed {pages} pages in 0.010 seconds (1.000 MB/sec).", 3014);
    }

    void Restore(RestoreStatement rs)
    {
        // RESTORE FILELISTONLY, HEADERONLY, VERIFYONLY, LOG and the other kinds end with error
        // 40000.
        if (rs.Kind != RestoreStatementKind.Database) throw new SqlError(40000, "Only RESTORE DATABASE is supported by this server.");
        string db = DbNameOf(rs.DatabaseName);
        // Only the first device is read; SQL Server reads every device of a striped backup.
        string path = DevicePath(rs.Devices[0]);
        if (!File.Exists(path)) throw new SqlError(3201, $"Cannot open backup device '{Server.WindowsPath(path)}'. Operating system error 2(The system cannot find the file specified.).");
        // Only this session's own database is checked; other sessions using the database do not
        // stop the restore, unlike SQL Server, which needs exclusive access.
        if (Database.Equals(db, StringComparison.OrdinalIgnoreCase)) throw new SqlError(3102, $"RESTORE cannot process database '{db}' because it is in use by this session. It is recommended that the master database be used when performing this operation.");
        string file = Store.Find(db) ?? Store.Create(db);
        DetachAll(db);
        using (var from = new SqliteConnection(new SqliteConnectionStringBuilder { DataSource = path, Pooling = false, Mode = SqliteOpenMode.ReadOnly }.ToString()))
        using (var to = Store.Open(file))
        {
            from.Open();
            from.BackupDatabase(to);
        }
        SchemaChanged();
        // The message always reports 1 page and fixed timing, whatever size the database has.
        Info($"RESTORE DATABASE successfully processed 1 pages in 0.010 seconds (1.000 MB/sec).", 3014);
    }
}
