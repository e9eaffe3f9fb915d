// Stand-in for Microsoft SQL Server: translates one parsed T-SQL statement into SQLite SQL. The original text is kept
// and only the fragments that differ are replaced (each replacement translates its own children again).
using System.Globalization;
using System.Text;
using Microsoft.SqlServer.TransactSql.ScriptDom;

namespace SqlServer;

sealed class Translator
{
    readonly Session s;
    readonly string src;
    /// <summary>Variables and synthetic values the translated SQL refers to (name without '@', lower case).</summary>
    public readonly Dictionary<string, (object value, ColType type)> Params = new();
    /// <summary>SELECT @a = x, @b = f(@a): variables already set earlier in the same statement, as the SQL of their new value.</summary>
    public readonly Dictionary<string, string> Assigned = new(StringComparer.OrdinalIgnoreCase);
    readonly Dictionary<string, TableInfo> aliases = new(StringComparer.OrdinalIgnoreCase);
    readonly List<TableInfo> tables = new();
    readonly HashSet<TSqlFragment> dateLiterals = new(), numberLiterals = new(), unionMembers = new(), noName = new();

    public Translator(Session session, string text) { s = session; src = text; }

    // ---------------------------------------------------------------- scope and types

    /// <summary>Collects the tables a statement names (for column types) and marks what needs a rewrite beyond its own node.</summary>
    public void Scope(TSqlFragment stmt)
    {
        var nodes = new List<TSqlFragment>();
        stmt.Accept(new Walker(nodes));
        foreach (var n in nodes.OfType<NamedTableReference>())
        {
            var t = s.Table(n.SchemaObject);
            if (t == null) continue;
            tables.Add(t);
            aliases[n.SchemaObject.BaseIdentifier.Value] = t;
            if (n.Alias != null) aliases[n.Alias.Value] = t;
        }
        foreach (var n in nodes.OfType<VariableTableReference>())
        {
            var t = s.Table(null, n.Variable.Name);
            if (t == null) continue;
            tables.Add(t);
            if (n.Alias != null) aliases[n.Alias.Value] = t;
        }
        foreach (var n in nodes)
        {
            if (n is BinaryQueryExpression bq) { unionMembers.Add(bq.FirstQueryExpression); unionMembers.Add(bq.SecondQueryExpression); }
            else if (n is BooleanComparisonExpression bc) { MarkLiteral(bc.FirstExpression, bc.SecondExpression); MarkLiteral(bc.SecondExpression, bc.FirstExpression); }
            else if (n is BooleanTernaryExpression bt) { MarkLiteral(bt.SecondExpression, bt.FirstExpression); MarkLiteral(bt.ThirdExpression, bt.FirstExpression); }
            else if (n is InPredicate ip && ip.Values != null) foreach (var v in ip.Values) MarkLiteral(v, ip.Expression);
            else if (n is SimpleCaseExpression sc) foreach (var w in sc.WhenClauses) MarkLiteral(w.WhenExpression, sc.InputExpression);
        }
    }

    /// <summary>A text literal compared with a date or a number is read as one, as SQL Server converts it.</summary>
    void MarkLiteral(ScalarExpression lit, ScalarExpression other)
    {
        bool dateText = lit is StringLiteral sl && Values.LooksLikeDate(sl.Value.Trim())
            || lit is VariableReference v && s.VarType(v.Name)?.IsText == true && s.VarValue(v.Name) is string vs && Values.LooksLikeDate(vs.Trim());
        if (dateText && Type(other) is ColType t && t.IsDate) dateLiterals.Add(lit);
        if (lit is StringLiteral ns && decimal.TryParse(ns.Value.Trim(), System.Globalization.NumberStyles.Number, System.Globalization.CultureInfo.InvariantCulture, out _)
            && Type(other) is ColType n && n.IsNumber) numberLiterals.Add(lit);
    }

    /// <summary>Marks the unnamed expression columns of a result so that they come back without a name, as in SQL Server.</summary>
    public void MarkUnnamed(QueryExpression q)
    {
        while (q is BinaryQueryExpression b) q = b.FirstQueryExpression;
        while (q is QueryParenthesisExpression p) q = p.QueryExpression;
        if (q is QuerySpecification spec)
            foreach (var e in spec.SelectElements.OfType<SelectScalarExpression>())
                if (e.ColumnName == null && e.Expression is not ColumnReferenceExpression) noName.Add(e);
    }

    public ColumnInfo Column(ColumnReferenceExpression c)
    {
        var ids = c.MultiPartIdentifier?.Identifiers;
        if (ids == null || ids.Count == 0) return null;
        string name = ids[^1].Value;
        if (ids.Count >= 2 && aliases.TryGetValue(ids[^2].Value, out var t)) return t.Column(name);
        foreach (var tt in tables) if (tt.Column(name) is ColumnInfo ci) return ci;
        return null;
    }

    public ColType Type(ScalarExpression e)
    {
        switch (e)
        {
            case IntegerLiteral i: return new ColType(long.TryParse(i.Value, out var l) && (l > int.MaxValue || l < int.MinValue) ? "bigint" : "int");
            case NumericLiteral n:
                {
                    int dot = n.Value.IndexOf('.');
                    return new ColType("decimal") { Prec = (byte)Math.Min(38, n.Value.Length), Scale = (byte)(dot < 0 ? 0 : n.Value.Length - dot - 1) };
                }
            case RealLiteral: return new ColType("float");
            case MoneyLiteral: return new ColType("money");
            case StringLiteral sl: return new ColType("nvarchar") { Length = Math.Max(1, sl.Value.Length) };
            case ColumnReferenceExpression c: return Column(c)?.Type;
            case VariableReference v: return s.VarType(v.Name);
            case GlobalVariableExpression g: return Global(g.Name).type;
            case ParenthesisExpression p: return Type(p.Expression);
            case UnaryExpression u: return Type(u.Expression);
            case CastCall cc: return ColType.Parse(TypeText(cc.DataType));
            case ConvertCall cv: return ColType.Parse(TypeText(cv.DataType));
            case TryCastCall tc: return ColType.Parse(TypeText(tc.DataType));
            case TryConvertCall tv: return ColType.Parse(TypeText(tv.DataType));
            case LeftFunctionCall: case RightFunctionCall: return new ColType("nvarchar") { Length = 4000 };
            case ParameterlessCall pc: return pc.ParameterlessCallType == ParameterlessCallType.CurrentTimestamp ? new ColType("datetime") : new ColType("nvarchar") { Length = 128 };
            case SearchedCaseExpression sc: return sc.WhenClauses.Select(w => Type(w.ThenExpression)).FirstOrDefault(t => t != null) ?? Type(sc.ElseExpression);
            case SimpleCaseExpression sc2: return sc2.WhenClauses.Select(w => Type(w.ThenExpression)).FirstOrDefault(t => t != null) ?? Type(sc2.ElseExpression);
            case CoalesceExpression co: return co.Expressions.Select(Type).FirstOrDefault(t => t != null);
            case NullIfExpression ni: return Type(ni.FirstExpression);
            case IIfCall ii: return Type(ii.ThenExpression) ?? Type(ii.ElseExpression);
            case ScalarSubquery sq:
                {
                    var q = sq.QueryExpression;
                    while (q is BinaryQueryExpression b) q = b.FirstQueryExpression;
                    return q is QuerySpecification qs && qs.SelectElements.Count == 1 && qs.SelectElements[0] is SelectScalarExpression se ? Type(se.Expression) : null;
                }
            case BinaryExpression be:
                {
                    var a = Type(be.FirstExpression); var b = Type(be.SecondExpression);
                    if (be.BinaryExpressionType == BinaryExpressionType.Add && (a?.IsText == true || b?.IsText == true))
                        return (a == null || a.IsText) && (b == null || b.IsText) ? new ColType("nvarchar") { Length = 4000 } : (a?.IsText == true ? b : a);
                    if (be.BinaryExpressionType is BinaryExpressionType.Add or BinaryExpressionType.Subtract && (a?.IsDate == true || b?.IsDate == true))
                        return new ColType("datetime");
                    return Wider(a, b);
                }
            case FunctionCall f: return FunctionType(f);
            default: return null;
        }
    }

    static readonly string[] Precedence = { "float", "real", "decimal", "money", "smallmoney", "bigint", "int", "smallint", "tinyint", "bit" };

    static ColType Wider(ColType a, ColType b)
    {
        if (a == null || !a.IsNumber) return b != null && b.IsNumber ? b : a;
        if (b == null || !b.IsNumber) return a;
        int ia = Array.IndexOf(Precedence, a.Kind), ib = Array.IndexOf(Precedence, b.Kind);
        if (a.Kind == "decimal" && b.Kind == "decimal") return new ColType("decimal") { Prec = 38, Scale = Math.Max(a.Scale, b.Scale) };
        return ia <= ib ? a : b;
    }

    ColType FunctionType(FunctionCall f)
    {
        var args = f.Parameters;
        ColType Arg(int i) => i < args.Count ? Type(args[i]) : null;
        switch (f.FunctionName.Value.ToUpperInvariant())
        {
            case "GETDATE": case "GETUTCDATE": case "SYSDATETIME": case "DATEADD": return new ColType("datetime");
            case "DATEDIFF": case "DATEPART": case "YEAR": case "MONTH": case "DAY": case "LEN": case "CHARINDEX": case "COUNT":
            case "DATALENGTH": case "PATINDEX": case "ISNUMERIC": case "ISDATE": case "ASCII": case "UNICODE": case "OBJECT_ID": case "DB_ID": case "OBJECTPROPERTY":
            case "ROW_NUMBER": case "RANK": case "DENSE_RANK": case "@@ROWCOUNT":
                return new ColType("int");
            case "COUNT_BIG": return new ColType("bigint");
            case "SUM": case "AVG":
                {
                    var t = Arg(0);
                    if (t == null) return null;
                    if (t.Kind is "tinyint" or "smallint" or "bit") return new ColType("int");
                    if (t.Kind == "decimal") return new ColType("decimal") { Prec = 38, Scale = t.Scale };
                    return t.IsNumber ? t : new ColType("float");
                }
            case "MIN": case "MAX": case "ABS": case "ROUND": case "FLOOR": case "CEILING": return Arg(0);
            case "ISNULL": return Arg(0) ?? Arg(1);
            case "COALESCE": return args.Select(Type).FirstOrDefault(t => t != null);
            case "NEWID": return new ColType("uniqueidentifier");
            case "SCOPE_IDENTITY": case "IDENT_CURRENT": return new ColType("decimal") { Prec = 38, Scale = 0 };
            case "POWER": case "SQRT": case "EXP": case "LOG": case "LOG10": case "RAND": case "PI": case "SQUARE": return new ColType("float");
            case "SIGN": return Arg(0);
            case "SUBSTRING": case "REPLACE": case "LTRIM": case "RTRIM": case "UPPER": case "LOWER": case "TRIM": case "STUFF": case "REVERSE":
            case "REPLICATE": case "SPACE": case "STR": case "DATENAME": case "CHAR": case "NCHAR": case "CONCAT": case "DB_NAME": case "USER_NAME":
            case "SUSER_SNAME": case "HOST_NAME": case "APP_NAME": case "SERVERPROPERTY": case "OBJECT_NAME":
                return new ColType("nvarchar") { Length = 4000 };
            default: return null;
        }
    }

    public static string TypeText(DataTypeReference d)
    {
        string name = d.Name.BaseIdentifier.Value;
        if (d is ParameterizedDataTypeReference p && p.Parameters.Count > 0)
            name += "(" + string.Join(",", p.Parameters.Select(x => x is MaxLiteral ? "max" : x.Value)) + ")";
        return name;
    }

    /// <summary>The value of an @@ variable, bound as a parameter.</summary>
    (object value, ColType type) Global(string name) => name.ToUpperInvariant() switch
    {
        "@@IDENTITY" => (s.Identity, new ColType("decimal") { Prec = 38, Scale = 0 }),
        "@@ROWCOUNT" => ((long)s.RowCount, new ColType("int")),
        "@@ERROR" => ((long)s.LastError, new ColType("int")),
        "@@TRANCOUNT" => ((long)s.TranCount, new ColType("int")),
        "@@SPID" => ((long)s.Spid, new ColType("smallint")),
        "@@FETCH_STATUS" => ((long)s.FetchStatus, new ColType("int")),
        "@@VERSION" => (Server.Version, new ColType("nvarchar") { Length = 300 }),
        "@@SERVERNAME" or "@@SERVICENAME" => (Server.Name, new ColType("nvarchar") { Length = 128 }),
        "@@DATEFIRST" => (7L, new ColType("tinyint")),
        "@@LANGUAGE" => ("us_english", new ColType("nvarchar") { Length = 128 }),
        "@@MAX_CONNECTIONS" => (32767L, new ColType("int")),
        "@@NESTLEVEL" => (0L, new ColType("int")),
        _ => throw new SqlError(137, $"Must declare the scalar variable \"{name}\".", 15)
    };

    string Bind(string name, object value, ColType type)
    {
        Params[name] = (value, type);
        return "@" + name;
    }

    // ---------------------------------------------------------------- splicing

    sealed class Walker : TSqlFragmentVisitor
    {
        readonly List<TSqlFragment> list;
        public Walker(List<TSqlFragment> l) { list = l; }
        public override void Visit(TSqlFragment node) { list.Add(node); }
    }

    /// <summary>The SQLite text of a fragment.</summary>
    public string Text(TSqlFragment f)
    {
        if (f == null) return "";
        if (NeedsRewrite(f)) return Rewrite(f);
        return Inner(f);
    }

    /// <summary>The fragment's own text with its descendants translated.</summary>
    string Inner(TSqlFragment f)
    {
        var nodes = new List<TSqlFragment>();
        f.AcceptChildren(new Walker(nodes));
        var edits = nodes.Select((n, i) => (n, i)).Where(x => x.n != f && x.n.StartOffset >= 0 && x.n.FragmentLength > 0 && NeedsRewrite(x.n))
            .OrderBy(x => x.n.StartOffset).ThenByDescending(x => x.n.FragmentLength).ThenBy(x => x.i).Select(x => x.n);
        var sb = new StringBuilder();
        int pos = f.StartOffset, end = f.StartOffset + f.FragmentLength;
        foreach (var n in edits)
        {
            if (n.StartOffset < pos) continue;
            sb.Append(src, pos, n.StartOffset - pos);
            sb.Append(Rewrite(n));
            pos = n.StartOffset + n.FragmentLength;
        }
        if (end > pos) sb.Append(src, pos, end - pos);
        return sb.ToString();
    }

    static readonly HashSet<string> PassFunctions = new(StringComparer.OrdinalIgnoreCase)
    {
        "LTRIM", "RTRIM", "UPPER", "LOWER", "ABS", "COALESCE", "NULLIF", "TRIM", "MIN", "MAX", "COUNT", "SUM", "AVG",
        "ROW_NUMBER", "RANK", "DENSE_RANK", "NTILE", "LAG", "LEAD", "FIRST_VALUE", "LAST_VALUE"
    };

    bool NeedsRewrite(TSqlFragment n) => n switch
    {
        NamedTableReference => true,
        AdHocTableReference => true,
        VariableTableReference => true,
        ColumnReferenceExpression c => c.MultiPartIdentifier != null && c.MultiPartIdentifier.Count >= 3,
        FunctionCall f => f.CallTarget != null || !PassFunctions.Contains(f.FunctionName.Value) || f.FunctionName.Value.Equals("AVG", StringComparison.OrdinalIgnoreCase),
        ConvertCall or CastCall or TryConvertCall or TryCastCall or LeftFunctionCall or RightFunctionCall or IIfCall or ParameterlessCall => true,
        GlobalVariableExpression or VariableReference => true,
        StringLiteral sl => sl.IsNational || dateLiterals.Contains(sl) || numberLiterals.Contains(sl),
        BinaryExpression b => b.BinaryExpressionType is BinaryExpressionType.Add or BinaryExpressionType.Subtract && !(Type(b.FirstExpression)?.IsNumber == true && Type(b.SecondExpression)?.IsNumber == true)
            || b.BinaryExpressionType == BinaryExpressionType.Divide && Wider(Type(b.FirstExpression), Type(b.SecondExpression)) is { IsNumber: true, Kind: not ("int" or "bigint" or "smallint" or "tinyint" or "bit") },
        QuerySpecification q => q.TopRowFilter != null,
        QueryParenthesisExpression qp => unionMembers.Contains(qp),
        TopRowFilter => true,
        SelectScalarExpression e => noName.Contains(e),
        UnaryExpression { UnaryExpressionType: UnaryExpressionType.BitwiseNot } u => Type(u.Expression)?.Kind == "bit",
        _ => false
    };

    public static string Quote(string v) => "'" + v.Replace("'", "''") + "'";
    public static string Bracket(string name) => "[" + name.Replace("]", "]]") + "]";

    string Rewrite(TSqlFragment n)
    {
        switch (n)
        {
            case NamedTableReference t:
                {
                    string alias = t.Alias?.Value;
                    string name = TableName(t.SchemaObject, ref alias);
                    return alias != null ? name + " AS " + Bracket(alias) : name;
                }
            case VariableTableReference vt:
                return VariableTable(vt.Variable.Name) + (vt.Alias != null ? " AS " + Bracket(vt.Alias.Value) : "");
            case AdHocTableReference ah:
                {
                    string alias = ah.Alias?.Value;
                    string name = TableName(ah.Object.SchemaObjectName, ref alias);
                    return alias != null ? name + " AS " + Bracket(alias) : name;
                }
            case ColumnReferenceExpression c:
                {
                    var ids = c.MultiPartIdentifier.Identifiers;
                    return Bracket(ids[^2].Value) + "." + Bracket(ids[^1].Value);
                }
            case VariableReference v:
                {
                    string name = v.Name.TrimStart('@').ToLowerInvariant();
                    if (!s.HasVar(v.Name)) throw new SqlError(137, $"Must declare the scalar variable \"{v.Name}\".", 15);
                    if (Assigned.TryGetValue(name, out var set)) return set;
                    string bound = Bind(name, s.VarValue(v.Name), s.VarType(v.Name));
                    return dateLiterals.Contains(v) ? "tsql_dt(" + bound + ")" : bound;
                }
            case GlobalVariableExpression g:
                {
                    // Global gives fixed values for @@DATEFIRST (7), @@LANGUAGE, @@MAX_CONNECTIONS
                    // and @@NESTLEVEL (0), whereas SQL Server reflects SET DATEFIRST, SET LANGUAGE
                    // and the current procedure nesting depth.
                    var (value, type) = Global(g.Name);
                    return Bind("__" + g.Name.TrimStart('@').ToLowerInvariant(), value, type);
                }
            case StringLiteral sl:
                return dateLiterals.Contains(sl) ? Quote(Values.FormatDate(Values.ToDate(sl.Value.Trim()).Value))
                    : numberLiterals.Contains(sl) ? sl.Value.Trim().Replace(",", "") : Quote(sl.Value);
            case BinaryExpression b:
                {
                    var ta = Type(b.FirstExpression); var tb = Type(b.SecondExpression);
                    string a = Text(b.FirstExpression), c = Text(b.SecondExpression);
                    if (b.BinaryExpressionType == BinaryExpressionType.Add && ta?.IsText == true && tb?.IsText == true) return "(" + a + " || " + c + ")";
                    // SQLite divides two whole values as integers, even where a column is decimal; SQL Server keeps the fraction
                    if (b.BinaryExpressionType == BinaryExpressionType.Divide) return "(CAST(" + a + " AS REAL) / " + c + ")";
                    return (b.BinaryExpressionType == BinaryExpressionType.Add ? "tsql_add(" : "tsql_sub(") + a + ", " + c + ")";
                }
            case TopRowFilter: return "";
            case QuerySpecification q:
                {
                    string body = Inner(q);
                    // TOP ... PERCENT adds no LIMIT, so every row comes back, and WITH TIES is not
                    // read; SQL Server returns that share of the rows and includes tied rows.
                    if (!q.TopRowFilter.Percent) body += " LIMIT " + Text(q.TopRowFilter.Expression);
                    return unionMembers.Contains(q) ? "SELECT * FROM (" + body + ")" : body;
                }
            case QueryParenthesisExpression qp: return "SELECT * FROM (" + Text(qp.QueryExpression) + ")";   // SQLite takes no parentheses around a UNION member
            case SelectScalarExpression e: return Text(e.Expression) + " AS [__noname]";
            case UnaryExpression u: return "(" + Text(u.Expression) + " = 0)";   // ~ of a bit is 0 or 1
            case ConvertCall cv: return Convert(TypeText(cv.DataType), cv.Parameter, cv.Style);
            case CastCall cc: return Convert(TypeText(cc.DataType), cc.Parameter, null);
            case TryConvertCall tv: return Convert(TypeText(tv.DataType), tv.Parameter, tv.Style);
            case TryCastCall tc: return Convert(TypeText(tc.DataType), tc.Parameter, null);
            case LeftFunctionCall lf: return "tsql_left(" + Args(lf.Parameters) + ")";
            case RightFunctionCall rf: return "tsql_right(" + Args(rf.Parameters) + ")";
            case IIfCall ii: return "(CASE WHEN " + Text(ii.Predicate) + " THEN " + Text(ii.ThenExpression) + " ELSE " + Text(ii.ElseExpression) + " END)";
            // USER, SESSION_USER, CURRENT_USER and SYSTEM_USER all become 'dbo' here, while SQL
            // Server returns the login name for SYSTEM_USER.
            case ParameterlessCall pc: return pc.ParameterlessCallType == ParameterlessCallType.CurrentTimestamp ? "tsql_getdate()" : "'dbo'";
            case FunctionCall f: return Function(f);
        }
        return Inner(n);
    }

    string Args(IEnumerable<ScalarExpression> args) => string.Join(", ", args.Select(Text));

    string Convert(string type, ScalarExpression value, ScalarExpression style)
    {
        var from = Type(value);
        return "tsql_convert(" + Quote(type) + ", " + Text(value) + ", " + (style == null ? "NULL" : Text(style)) + ", " + (from == null ? "NULL" : Quote(from.ToString())) + ")";
    }

    static string PartName(ScalarExpression e) => e switch
    {
        ColumnReferenceExpression c => Quote(c.MultiPartIdentifier.Identifiers[^1].Value),
        Literal l => Quote(l.Value),
        _ => "NULL"
    };

    string Function(FunctionCall f)
    {
        var a = f.Parameters;
        string name = f.FunctionName.Value.ToUpperInvariant();
        string Call(string fn) => fn + "(" + Args(a) + ")";
        if (f.CallTarget != null) return "tsql_udf(" + Quote(f.FunctionName.Value) + (a.Count > 0 ? ", " + Args(a) : "") + ")";
        switch (name)
        {
            case "GETDATE": case "SYSDATETIME": case "CURRENT_TIMESTAMP": return "tsql_getdate()";
            case "GETUTCDATE": case "SYSUTCDATETIME": return "tsql_getutcdate()";
            case "ISNULL": return Call("ifnull");
            case "DATEDIFF": case "DATEADD": case "DATEPART": case "DATENAME":
                return "tsql_" + name.ToLowerInvariant() + "(" + PartName(a[0]) + ", " + Args(a.Skip(1)) + ")";
            case "YEAR": case "MONTH": case "DAY": return "tsql_datepart('" + name.ToLowerInvariant() + "', " + Args(a) + ")";
            case "LEN": case "DATALENGTH": case "SUBSTRING": case "CHARINDEX": case "PATINDEX": case "REPLACE": case "STUFF": case "REPLICATE":
            case "SPACE": case "REVERSE": case "STR": case "CONCAT": case "ISNUMERIC": case "ISDATE": case "ROUND": case "FLOOR": case "CEILING":
            case "POWER": case "NEWID": case "RAND":
                return Call("tsql_" + name.ToLowerInvariant());
            case "SQRT": case "EXP": case "LOG": case "LOG10": case "SQUARE": case "SIGN":
                return "tsql_math('" + name.ToLowerInvariant() + "', " + Args(a) + ")";
            case "PI": return "3.141592653589793";
            case "AVG":
                {
                    var t = a.Count == 1 ? Type(a[0]) : null;
                    string inner = (f.UniqueRowFilter == UniqueRowFilter.Distinct ? "DISTINCT " : "") + Args(a);
                    string avg = "avg(" + inner + ")" + (f.OverClause != null ? " " + Text(f.OverClause) : "");
                    return t != null && t.IsInteger ? "CAST(" + avg + " AS INTEGER)" : avg;
                }
            case "COUNT_BIG": return "count(" + (f.UniqueRowFilter == UniqueRowFilter.Distinct ? "DISTINCT " : "") + Args(a) + ")";
            case "CHAR": case "NCHAR": return Call("char");
            case "ASCII": case "UNICODE": return Call("unicode");
            case "SCOPE_IDENTITY": return Bind("__identity", s.Identity, new ColType("decimal") { Prec = 38, Scale = 0 });
            case "OBJECT_ID":
                // A second argument naming the object type is ignored, while SQL Server returns
                // NULL when the object is not of that type.
                return "(SELECT tsql_objid(name) FROM (SELECT name, type FROM sqlite_master UNION ALL SELECT name, type FROM temp.sqlite_master UNION ALL SELECT name, 'proc' FROM [__modules])" +
                       " WHERE type IN ('table','view','proc') AND name = tsql_objname(" + Text(a[0]) + ") COLLATE NOCASE)";
            case "OBJECT_NAME":
                return "(SELECT name FROM (SELECT name FROM sqlite_master WHERE type IN ('table','view') UNION ALL SELECT name FROM [__modules]) WHERE tsql_objid(name) = " + Text(a[0]) + ")";
            case "OBJECTPROPERTY":
                // the arguments are read in a subquery of their own, so that a bare "id" means the caller's column
                return "(SELECT CASE lower(__x.__p) WHEN 'isprocedure' THEN xtype = 'P' WHEN 'isusertable' THEN xtype = 'U' WHEN 'istable' THEN xtype = 'U' " +
                       "WHEN 'isview' THEN xtype = 'V' WHEN 'istrigger' THEN xtype = 'TR' WHEN 'isscalarfunction' THEN xtype = 'FN' WHEN 'isprimarykey' THEN xtype = 'PK' " +
                       "WHEN 'isconstraint' THEN xtype = 'PK' WHEN 'ismsshipped' THEN 0 WHEN 'ownerid' THEN 1 " +
                       "WHEN 'tablehasprimarykey' THEN xtype = 'U' AND EXISTS (SELECT 1 FROM " + SystemViews.Sql("sysobjects", s) + " WHERE xtype = 'PK' AND parent_obj = o.id) END " +
                       "FROM (SELECT " + Text(a[0]) + " AS __oid, " + Text(a[1]) + " AS __p) AS __x JOIN " + SystemViews.Sql("sysobjects", s) + " AS o ON o.id = __x.__oid)";
            case "IDENT_CURRENT": return "(SELECT seq FROM sqlite_sequence WHERE name = tsql_objname(" + Text(a[0]) + ") COLLATE NOCASE)";
            case "DB_NAME": return a.Count == 0 ? Quote(s.Database) : "(SELECT name FROM " + SystemViews.Sql("sysdatabases", s) + " WHERE dbid = " + Text(a[0]) + ")";
            case "DB_ID": return "(SELECT dbid FROM " + SystemViews.Sql("sysdatabases", s) + " WHERE name = " + (a.Count == 0 ? Quote(s.Database) : Text(a[0])) + " COLLATE NOCASE)";
            // Any argument is ignored and 'dbo' is returned, whereas SQL Server's USER_NAME(id)
            // returns the name of that user id.
            case "USER_NAME": case "CURRENT_USER": return "'dbo'";
            case "SUSER_SNAME": case "SUSER_NAME": case "SYSTEM_USER": return Quote(s.User);
            case "HOST_NAME": return Quote(s.Host);
            case "APP_NAME": return Quote(s.App);
            case "SERVERPROPERTY": return Call("tsql_serverproperty");
            case "COL_LENGTH":
                return "(SELECT tsql_length(type) FROM pragma_table_info(tsql_objname(" + Text(a[0]) + ")) WHERE name = " + Text(a[1]) + " COLLATE NOCASE)";
        }
        return Inner(f);
    }

    /// <summary>A table name as SQLite knows it: schema and owner dropped, other databases attached, system tables as subqueries.</summary>
    public string TableName(SchemaObjectName o, ref string alias)
    {
        string name = o.BaseIdentifier.Value, db = o.DatabaseIdentifier?.Value;
        if (SystemViews.Has(name, db, o.SchemaIdentifier?.Value, s))
        {
            alias ??= name;
            return SystemViews.Sql(SystemViews.Key(name, o.SchemaIdentifier?.Value), s, db);
        }
        if (name.StartsWith('#')) return "temp." + Bracket(name);
        string schema = db == null ? null : s.SchemaOf(db);
        return schema == null ? Bracket(name) : Bracket(schema) + "." + Bracket(name);
    }

    /// <summary>A table variable (DECLARE @t TABLE) lives as a temporary table named after it.</summary>
    public static string VariableTable(string name) => "temp." + Bracket(name);

    // ---------------------------------------------------------------- statements

    public string Select(SelectStatement st)
    {
        Scope(st);
        MarkUnnamed(st.QueryExpression);
        string with = st.WithCtesAndXmlNamespaces != null ? Text(st.WithCtesAndXmlNamespaces) + " " : "";
        return with + Text(st.QueryExpression);
    }

    /// <summary>"INSERT INTO t (columns)" of an INSERT; without a column list, every column but the identity, as T-SQL fills them.</summary>
    public string InsertHead(InsertSpecification ins, out TableInfo target, out List<ColumnInfo> cols)
    {
        string alias = null;
        var named = ins.Target as NamedTableReference;
        var tv = ins.Target as VariableTableReference;
        var tinfo = target = named != null ? s.Table(named.SchemaObject) : tv != null ? s.Table(null, tv.Variable.Name) : null;
        string name = named != null ? TableName(named.SchemaObject, ref alias) : Text(ins.Target);
        string list;
        if (ins.Columns.Count > 0)
        {
            cols = ins.Columns.Select(c => tinfo?.Column(c.MultiPartIdentifier.Identifiers[^1].Value)).ToList();
            list = " (" + string.Join(", ", ins.Columns.Select(c => Bracket(c.MultiPartIdentifier.Identifiers[^1].Value))) + ")";
        }
        else if (target != null)
        {
            cols = target.Columns.Where(c => !c.Identity).ToList();
            list = " (" + string.Join(", ", cols.Select(c => Bracket(c.Name))) + ")";
        }
        else { cols = new(); list = ""; }
        return "INSERT INTO " + name + list;
    }

    public string Insert(InsertSpecification ins, out TableInfo target)
    {
        string head = InsertHead(ins, out target, out var cols);
        string source;
        switch (ins.InsertSource)
        {
            case ValuesInsertSource v when v.IsDefaultValues: source = "DEFAULT VALUES"; head = head.Contains(" (") ? head[..head.IndexOf(" (")] : head; break;
            case ValuesInsertSource v:
                source = "VALUES " + string.Join(", ", v.RowValues.Select(r => "(" + string.Join(", ", r.ColumnValues.Select((e, i) =>
                    i < cols.Count && cols[i]?.Type?.IsDate == true && e is not NullLiteral ? "tsql_dt(" + Text(e) + ")" : Text(e))) + ")"));
                break;
            case SelectInsertSource si:
                var q = si.Select;
                while (q is QueryParenthesisExpression qp) q = qp.QueryExpression;   // INSERT ... (SELECT ...): SQLite takes no parentheses here
                MarkUnnamed(q);
                source = Text(q);
                break;
            // INSERT ... EXECUTE falls here and is rejected, while SQL Server runs the procedure
            // and inserts the rows it returns.
            default: throw new SqlError(40000, "This form of INSERT is not supported by this server.");
        }
        return head + " " + source;
    }

    string SetClauses(IList<SetClause> sets, TableInfo target)
    {
        return string.Join(", ", sets.Select(sc =>
        {
            // An UPDATE clause such as SET @v = expression has no column and is rejected here,
            // while SQL Server assigns the variable for each row.
            if (sc is not AssignmentSetClause a || a.Column == null) throw new SqlError(40000, "This form of SET is not supported by this server.");
            string col = a.Column.MultiPartIdentifier.Identifiers[^1].Value;
            string v = Text(a.NewValue);
            if (target?.Column(col)?.Type?.IsDate == true && a.NewValue is not NullLiteral) v = "tsql_dt(" + v + ")";
            string op = a.AssignmentKind switch
            {
                AssignmentKind.AddEquals => "tsql_add(" + Bracket(col) + ", " + v + ")", AssignmentKind.SubtractEquals => "tsql_sub(" + Bracket(col) + ", " + v + ")",
                AssignmentKind.MultiplyEquals => Bracket(col) + " * " + v, AssignmentKind.DivideEquals => Bracket(col) + " / " + v,
                _ => v
            };
            return Bracket(col) + " = " + op;
        }));
    }

    /// <summary>Finds the FROM-clause table that an UPDATE or DELETE target names (by alias or by table name).</summary>
    static NamedTableReference FindTarget(FromClause from, string targetName, IList<TSqlFragment> nodes)
    {
        var refs = nodes.OfType<NamedTableReference>().ToList();
        return refs.FirstOrDefault(r => r.Alias != null && r.Alias.Value.Equals(targetName, StringComparison.OrdinalIgnoreCase))
            ?? refs.FirstOrDefault(r => r.Alias == null && r.SchemaObject.BaseIdentifier.Value.Equals(targetName, StringComparison.OrdinalIgnoreCase));
    }

    /// <summary>The text of a join tree without one table; the join conditions that named it are moved to <paramref name="conds"/>.</summary>
    string Without(TableReference tr, NamedTableReference r, List<string> conds)
    {
        if (tr == r) return null;
        bool inside = r.StartOffset >= tr.StartOffset && r.StartOffset < tr.StartOffset + tr.FragmentLength;
        if (!inside) return Text(tr);
        switch (tr)
        {
            case QualifiedJoin j:
                {
                    string a = Without(j.FirstTableReference, r, conds), b = Without(j.SecondTableReference, r, conds);
                    if (a == null || b == null) { conds.Add("(" + Text(j.SearchCondition) + ")"); return a ?? b; }
                    string kind = j.QualifiedJoinType switch
                    {
                        QualifiedJoinType.LeftOuter => "LEFT JOIN", QualifiedJoinType.RightOuter => "RIGHT JOIN", QualifiedJoinType.FullOuter => "FULL JOIN", _ => "JOIN"
                    };
                    return a + " " + kind + " " + b + " ON " + Text(j.SearchCondition);
                }
            case UnqualifiedJoin u:
                {
                    string a = Without(u.FirstTableReference, r, conds), b = Without(u.SecondTableReference, r, conds);
                    return a == null ? b : b == null ? a : a + " CROSS JOIN " + b;
                }
            case JoinParenthesisTableReference p:
                {
                    string a = Without(p.Join, r, conds);
                    return a == null ? null : "(" + a + ")";
                }
            default: return Text(tr);
        }
    }

    public string Update(UpdateSpecification u, out TableInfo target)
    {
        if (u.Target is VariableTableReference vt && u.FromClause == null)
        {
            target = s.Table(null, vt.Variable.Name);
            return "UPDATE " + VariableTable(vt.Variable.Name) + " SET " + SetClauses(u.SetClauses, target) + (u.WhereClause != null ? " WHERE " + Text(u.WhereClause.SearchCondition) : "");
        }
        var named = u.Target as NamedTableReference ?? throw new SqlError(40000, "UPDATE of this target is not supported by this server.");
        string targetName = named.SchemaObject.BaseIdentifier.Value;
        string where = u.WhereClause != null ? Text(u.WhereClause.SearchCondition) : null;
        // WHERE CURRENT OF is rejected here, whereas SQL Server updates the row the cursor is
        // positioned on.
        if (u.WhereClause?.Cursor != null) throw new SqlError(40000, "WHERE CURRENT OF is not supported by this server.");
        if (u.FromClause == null)
        {
            target = s.Table(named.SchemaObject);
            string alias = null;
            return "UPDATE " + TableName(named.SchemaObject, ref alias) + " SET " + SetClauses(u.SetClauses, target) + (where != null ? " WHERE " + where : "");
        }
        var nodes = new List<TSqlFragment>();
        u.FromClause.Accept(new Walker(nodes));
        var r = named.SchemaObject.SchemaIdentifier == null && named.SchemaObject.DatabaseIdentifier == null ? FindTarget(u.FromClause, targetName, nodes) : null;
        var conds = new List<string>();
        string rest;
        string head;
        if (r == null)
        {
            target = s.Table(named.SchemaObject);
            string alias = null;
            head = TableName(named.SchemaObject, ref alias);
            rest = string.Join(", ", u.FromClause.TableReferences.Select(Text));
        }
        else
        {
            target = s.Table(r.SchemaObject);
            string alias = r.Alias?.Value;
            head = TableName(r.SchemaObject, ref alias) + (alias != null ? " AS " + Bracket(alias) : "");
            rest = string.Join(", ", u.FromClause.TableReferences.Select(t => Without(t, r, conds)).Where(x => x != null));
        }
        if (where != null) conds.Add("(" + where + ")");
        return "UPDATE " + head + " SET " + SetClauses(u.SetClauses, target) + (rest.Length > 0 ? " FROM " + rest : "") + (conds.Count > 0 ? " WHERE " + string.Join(" AND ", conds) : "");
    }

    public string Delete(DeleteSpecification d, out TableInfo target)
    {
        string where = d.WhereClause != null ? " WHERE " + Text(d.WhereClause.SearchCondition) : "";
        if (d.Target is VariableTableReference vt && d.FromClause == null)
        {
            target = s.Table(null, vt.Variable.Name);
            return "DELETE FROM " + VariableTable(vt.Variable.Name) + where;
        }
        var named = d.Target as NamedTableReference ?? throw new SqlError(40000, "DELETE of this target is not supported by this server.");
        if (d.FromClause == null)
        {
            target = s.Table(named.SchemaObject);
            string alias = null;
            return "DELETE FROM " + TableName(named.SchemaObject, ref alias) + where;
        }
        var nodes = new List<TSqlFragment>();
        d.FromClause.Accept(new Walker(nodes));
        var r = FindTarget(d.FromClause, named.SchemaObject.BaseIdentifier.Value, nodes);
        string from = string.Join(", ", d.FromClause.TableReferences.Select(Text));
        string a0 = null;
        if (r == null)
        {
            target = s.Table(named.SchemaObject);
            string tn = TableName(named.SchemaObject, ref a0);
            return "DELETE FROM " + tn + " WHERE rowid IN (SELECT " + tn + ".rowid FROM " + tn + ", " + from + where + ")";
        }
        target = s.Table(r.SchemaObject);
        string rowid = Bracket(r.Alias?.Value ?? r.SchemaObject.BaseIdentifier.Value) + ".rowid";
        return "DELETE FROM " + TableName(r.SchemaObject, ref a0) + " WHERE rowid IN (SELECT " + rowid + " FROM " + from + where + ")";
    }

    /// <summary>A column definition in SQLite: the T-SQL type kept as declared, IDENTITY as INTEGER PRIMARY KEY AUTOINCREMENT, text NOCASE.</summary>
    public string ColumnDef(ColumnDefinition c, bool hasIdentity, bool alter)
    {
        string name = Bracket(c.ColumnIdentifier.Value);
        if (c.ComputedColumnExpression != null) return name + " AS (" + Text(c.ComputedColumnExpression) + ")";
        string type = c.DataType == null ? "" : TypeText(c.DataType);
        if (type.Equals("sysname", StringComparison.OrdinalIgnoreCase)) type = "nvarchar(128)";
        type = System.Text.RegularExpressions.Regex.Replace(type, @"\(max\)", "(-1)", System.Text.RegularExpressions.RegexOptions.IgnoreCase);
        var ct = ColType.Parse(type);
        // IDENTITY becomes INTEGER PRIMARY KEY AUTOINCREMENT only in CREATE TABLE; in ALTER TABLE
        // the column is added as its plain type, unlike SQL Server, which fills the new column
        // with identity values.
        if (c.IdentityOptions != null && !alter) return name + " INTEGER PRIMARY KEY AUTOINCREMENT NOT NULL";
        var sb = new StringBuilder(name + " " + type);
        bool notNull = c.Constraints.OfType<NullableConstraintDefinition>().Any(n => !n.Nullable);
        foreach (var k in c.Constraints)
        {
            // A column's PRIMARY KEY becomes UNIQUE when the table has an identity column, and in
            // ALTER TABLE neither is added; CHECK and FOREIGN KEY column constraints are never
            // carried over, although SQL Server enforces all of them.
            if (k is UniqueConstraintDefinition u) sb.Append(u.IsPrimaryKey && !hasIdentity && !alter ? " PRIMARY KEY" : alter ? "" : " UNIQUE");
            if (k is UniqueConstraintDefinition { IsPrimaryKey: true }) notNull = true;
        }
        if (notNull) sb.Append(" NOT NULL");
        if (c.DefaultConstraint != null)
        {
            string v = Text(c.DefaultConstraint.Expression);
            if (ct?.IsDate == true && c.DefaultConstraint.Expression is not NullLiteral) v = "tsql_dt(" + v + ")";
            sb.Append(" DEFAULT (" + v + ")");
        }
        // Every text column gets NOCASE and any declared COLLATE is not read, so a case-sensitive
        // collation that SQL Server would honour still compares here without regard to case.
        if (ct?.IsText == true) sb.Append(" COLLATE NOCASE");
        return sb.ToString();
    }

    public string CreateTable(CreateTableStatement ct, out long seed)
    {
        string alias = null;
        return CreateTable(ct.Definition, TableName(ct.SchemaObjectName, ref alias), out seed);
    }

    public string CreateTable(TableDefinition def, string name, out long seed)
    {
        seed = 1;
        var ident = def.ColumnDefinitions.FirstOrDefault(c => c.IdentityOptions != null);
        // Only the seed is read; the declared increment is not, and SQLite AUTOINCREMENT always
        // steps by one, whereas SQL Server steps by the declared increment.
        if (ident?.IdentityOptions.IdentitySeed is ScalarExpression se && long.TryParse(se is UnaryExpression ue ? "-" + (ue.Expression as Literal)?.Value : (se as Literal)?.Value, out var sd)) seed = sd;
        var parts = def.ColumnDefinitions.Select(c => ColumnDef(c, ident != null, false)).ToList();
        // Only PRIMARY KEY and UNIQUE table constraints are kept. A PRIMARY KEY becomes UNIQUE
        // when an identity column already holds the key. CHECK and FOREIGN KEY table constraints,
        // which SQL Server enforces, are dropped.
        foreach (var k in def.TableConstraints.OfType<UniqueConstraintDefinition>())
        {
            var cols = k.Columns.Select(c => c.Column.MultiPartIdentifier.Identifiers[^1].Value).ToList();
            if (ident != null && cols.Count == 1 && cols[0].Equals(ident.ColumnIdentifier.Value, StringComparison.OrdinalIgnoreCase)) continue;
            parts.Add((k.IsPrimaryKey && ident == null ? "PRIMARY KEY" : "UNIQUE") + " (" + string.Join(", ", cols.Select(Bracket)) + ")");
        }
        return "CREATE TABLE " + name + " (" + string.Join(", ", parts) + ")";
    }
}
