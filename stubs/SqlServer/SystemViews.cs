// Stand-in for Microsoft SQL Server: the system tables the programs read (sysobjects, syscolumns, systypes, sysdatabases,
// sysprocesses, syscomments, sysindexes, sysindexkeys, INFORMATION_SCHEMA), as SQLite subqueries over sqlite_master and
// the server's own state.
namespace SqlServer;

/// <summary>
/// Answers queries on SQL Server's system tables and catalog views by turning each one into a
/// parenthesized SQLite subquery. Has decides whether a table name means one of them, and Key folds
/// the name and its schema (INFORMATION_SCHEMA, sys or none) into a lookup key. Sql builds the
/// subquery for that key over the named database's sqlite_master and the server's session and
/// database lists. Unlike SQL Server, every creation date is the same fixed value and every column
/// reports one fixed collation.
/// </summary>
static class SystemViews
{
    static readonly HashSet<string> Names = new(StringComparer.OrdinalIgnoreCase)
    {
        "sysobjects", "syscolumns", "systypes", "sysdatabases", "sysprocesses", "syscomments", "sysindexes", "sysindexkeys", "sysdevices",
        "tables", "columns", "objects", "databases", "types", "views", "procedures"
    };

    public static bool Has(string name, string db, string schema, Session s)
    {
        if (!Names.Contains(name)) return false;
        // Only TABLES, COLUMNS and VIEWS exist under INFORMATION_SCHEMA here; any other view of
        // that schema, which SQL Server would answer, is not recognized.
        if (schema != null && schema.Equals("INFORMATION_SCHEMA", StringComparison.OrdinalIgnoreCase)) return name.ToLowerInvariant() is "tables" or "columns" or "views";
        if (schema != null && schema.Equals("sys", StringComparison.OrdinalIgnoreCase)) return true;
        if (!name.StartsWith("sys", StringComparison.OrdinalIgnoreCase)) return false;
        // a user table of the same name wins
        return s.Table(db, name, false) == null;
    }

    public static string Key(string name, string schema)
    {
        string n = name.ToLowerInvariant();
        if (schema != null && schema.Equals("INFORMATION_SCHEMA", StringComparison.OrdinalIgnoreCase)) return "is." + n;
        if (schema != null && schema.Equals("sys", StringComparison.OrdinalIgnoreCase)) return "sys." + n;
        return n;
    }

    static string Q(string v) => Translator.Quote(v ?? "");

    static string Union(IEnumerable<string> rows, string empty) { var l = rows.ToList(); return l.Count == 0 ? empty : string.Join(" UNION ALL ", l); }

    public static string Sql(string key, Session s, string db = null)
    {
        bool own = key is "sysdatabases" or "sys.databases" or "sysprocesses" or "systypes" or "sys.types" or "sysdevices";
        string schema = db == null || own ? "main" : s.SchemaOf(db) ?? "main";
        string p = Translator.Bracket(schema) + ".";
        string dbName = db ?? s.Database;
        string userObjects = $"SELECT name, type, sql FROM {p}sqlite_master WHERE type IN ('table','view') AND substr(name, 1, 2) <> '__' AND name NOT LIKE 'sqlite%'";
        string modules = $"SELECT name, type, text AS sql FROM {p}[__modules] WHERE type <> 'V'";
        string columns = $"SELECT m.name AS tname, m.sql AS tsql, m.type AS ttype, c.* FROM ({userObjects}) m, pragma_table_info(m.name, '{schema}') c";
        // table m has a primary key: declared with the table, or added later as the unique index "<table>.PK_..."
        string hasPk = $"(EXISTS (SELECT 1 FROM pragma_table_info(m.name, '{schema}') WHERE pk > 0) " +
                       $"OR EXISTS (SELECT 1 FROM {p}sqlite_master WHERE type = 'index' AND tbl_name = m.name AND name LIKE m.name || '.PK%'))";
        switch (key)
        {
            case "sysobjects": case "sys.objects": case "sys.tables": case "sys.views": case "sys.procedures":
                {
                    string where = key switch { "sys.tables" => " WHERE xtype = 'U'", "sys.views" => " WHERE xtype = 'V'", "sys.procedures" => " WHERE xtype = 'P'", _ => "" };
                    // Each primary key object is named PK_ followed by its table name, while SQL
                    // Server reports the constraint's declared or generated name.
                    return "(SELECT * FROM (SELECT name COLLATE NOCASE AS name, tsql_objid(name) AS id, tsql_objid(name) AS object_id, CASE type WHEN 'table' THEN 'U' ELSE 'V' END COLLATE NOCASE AS xtype, " +
                           "CASE type WHEN 'table' THEN 'U' ELSE 'V' END COLLATE NOCASE AS type, 1 AS uid, 1 AS schema_id, 0 AS parent_obj, '2000-01-01 00:00:00.000' AS crdate, " +
                           $"'2000-01-01 00:00:00.000' AS create_date, 0 AS status, 0 AS category, 0 AS is_ms_shipped FROM ({userObjects}) UNION ALL " +
                           "SELECT name, tsql_objid(name), tsql_objid(name), type, type, 1, 1, 0, '2000-01-01 00:00:00.000', '2000-01-01 00:00:00.000', 0, 0, 0 " +
                           $"FROM ({modules}) UNION ALL " +
                           // a primary key is an object of its own (xtype PK) whose parent is its table
                           $"SELECT 'PK_' || name, tsql_objid('PK_' || name), tsql_objid('PK_' || name), 'PK', 'PK', 1, 1, tsql_objid(name), '2000-01-01 00:00:00.000', '2000-01-01 00:00:00.000', 0, 0, 0 " +
                           $"FROM ({userObjects}) m WHERE type = 'table' AND {hasPk}){where})";
                }
            case "syscolumns": case "sys.columns":
                return "(SELECT name COLLATE NOCASE AS name, tsql_objid(tname) AS id, tsql_objid(tname) AS object_id, tsql_xtype(type) AS xtype, tsql_xtype(type) AS type, " +
                       "tsql_xtype(type) AS xusertype, tsql_xtype(type) AS usertype, tsql_xtype(type) AS system_type_id, tsql_xtype(type) AS user_type_id, " +
                       "tsql_length(type) AS length, tsql_length(type) AS max_length, cid + 1 AS colid, cid + 1 AS colorder, cid + 1 AS column_id, " +
                       "tsql_prec(type) AS xprec, tsql_scale(type) AS xscale, tsql_prec(type) AS prec, tsql_scale(type) AS scale, " +
                       "tsql_prec(type) AS precision, " +
                       "CASE WHEN \"notnull\" OR pk THEN 0 ELSE 1 END AS isnullable, CASE WHEN \"notnull\" OR pk THEN 0 ELSE 1 END AS is_nullable, " +
                       "CASE WHEN pk = 1 AND upper(type) = 'INTEGER' AND tsql LIKE '%AUTOINCREMENT%' THEN 1 ELSE 0 END AS colstat, " +
                       "CASE WHEN pk = 1 AND upper(type) = 'INTEGER' AND tsql LIKE '%AUTOINCREMENT%' THEN 1 ELSE 0 END AS is_identity, " +
                       "(CASE WHEN pk = 1 AND upper(type) = 'INTEGER' AND tsql LIKE '%AUTOINCREMENT%' THEN 128 ELSE 0 END) + (CASE WHEN \"notnull\" OR pk THEN 0 ELSE 8 END) AS status, " +
                       "CASE WHEN dflt_value IS NULL THEN 0 ELSE tsql_objid(tname || '.' || name || '.df') END AS cdefault, 0 AS domain, 0 AS iscomputed, 0 AS is_computed, 'Chinese_PRC_CI_AS' AS collation, 'Chinese_PRC_CI_AS' AS collation_name, " +
                       "dflt_value AS __default FROM (" + columns + "))";
            case "systypes": case "sys.types":
                {
                    var types = new[] { "image", "text", "uniqueidentifier", "tinyint", "smallint", "int", "smalldatetime", "real", "money", "datetime", "float",
                        "ntext", "bit", "decimal(18,0)", "numeric(18,0)", "smallmoney", "bigint", "varbinary(8000)", "varchar(8000)", "binary(8000)", "char(8000)",
                        "timestamp", "nvarchar(4000)", "nchar(4000)", "sysname" };
                    return "(" + string.Join(" UNION ALL ", types.Select((t, i) =>
                    {
                        string n = Functions.TypeName(t);
                        string decl = n == "sysname" ? "nvarchar(128)" : t;
                        long x = n == "sysname" ? 231 : n == "timestamp" ? 189 : Functions.XType(decl);
                        long user = n == "sysname" ? 256 : x;
                        return $"SELECT {Q(n)} COLLATE NOCASE AS name, {x} AS xtype, {x} AS system_type_id, {user} AS xusertype, {user} AS user_type_id, {user} AS usertype, " +
                               $"tsql_length({Q(decl)}) AS length, tsql_length({Q(decl)}) AS max_length, tsql_prec({Q(decl)}) AS xprec, tsql_prec({Q(decl)}) AS prec, " +
                               $"tsql_prec({Q(decl)}) AS precision, tsql_scale({Q(decl)}) AS xscale, tsql_scale({Q(decl)}) AS scale, 0 AS status, 1 AS allownulls, 1 AS is_nullable, 1 AS uid";
                    })) + ")";
                }
            case "sysdatabases": case "sys.databases":
                // cmptlevel is 80 for every database, where SQL Server reports each database's own
                // compatibility level.
                return "(" + Union(Store.Databases().Select((d, i) =>
                    $"SELECT {Q(d.name)} COLLATE NOCASE AS name, {i + 1} AS dbid, {i + 1} AS database_id, 1 AS sid, 0 AS mode, {(s.Server.IsSingleUser(d.name) ? 4096 : 0)} AS status, 0 AS status2, " +
                    $"'2000-01-01 00:00:00.000' AS crdate, '2000-01-01 00:00:00.000' AS create_date, 80 AS cmptlevel, 80 AS compatibility_level, " +
                    $"{Q(Server.WindowsPath(d.file))} AS filename, 0 AS version, {(s.Server.IsSingleUser(d.name) ? 1 : 0)} AS user_access, 0 AS state, 'ONLINE' AS state_desc"),
                    "SELECT NULL AS name, NULL AS dbid WHERE 0") + ")";
            case "sysprocesses":
                return "(" + Union(s.Server.SessionList().Select(x =>
                {
                    int dbid = Store.Databases().FindIndex(d => d.name.Equals(x.Database, StringComparison.OrdinalIgnoreCase)) + 1;
                    // blocked, kpid and open_tran are always 0 here, whereas SQL Server reports
                    // blocking, thread and open-transaction values per session.
                    return $"SELECT {x.Spid} AS spid, 0 AS kpid, 0 AS blocked, {dbid} AS dbid, 1 AS uid, {Q(x.Spid == s.Spid ? "runnable" : "sleeping")} AS status, " +
                           $"{Q(x.Host)} AS hostname, {Q(x.App)} AS program_name, {Q(x.User)} AS loginame, {Q(x.Spid == s.Spid ? "SELECT" : "AWAITING COMMAND")} AS cmd, " +
                           $"{Q(Values.FormatDate(x.LoginTime))} AS login_time, {Q(Values.FormatDate(x.LastBatch))} AS last_batch, 0 AS open_tran, {Q("")} AS nt_username";
                }), "SELECT NULL AS spid WHERE 0") + ")";
            case "syscomments":
                return $"(SELECT tsql_objid(name) AS id, 0 AS number, 1 AS colid, 0 AS status, text, text AS ctext, 0 AS encrypted FROM {p}[__modules] UNION ALL " +
                       "SELECT tsql_objid(tname || '.' || name || '.df'), 0, 1, 0, tsql_deftext(dflt_value), tsql_deftext(dflt_value), 0 FROM (" + columns + ") WHERE dflt_value IS NOT NULL)";
            case "sysdevices":   // kept in master, seen from every database
                return "(SELECT * FROM " + (s.SchemaOf("master") is string ms ? Translator.Bracket(ms) + "." : "") + "sysdevices)";
            // Only one row per table is listed and rowcnt is always 0, whereas SQL Server lists
            // every index with its row count.
            case "sysindexes":
                // a table with a primary key is its clustered index (indid 1, named as the key), else a heap (indid 0)
                return $"(SELECT tsql_objid(name) AS id, CASE WHEN {hasPk} THEN 'PK_' || name ELSE name END AS name, CASE WHEN {hasPk} THEN 1 ELSE 0 END AS indid, " +
                       $"0 AS rowcnt, 0 AS rows FROM ({userObjects}) m WHERE type = 'table')";
            case "sysindexkeys":   // the columns of each primary key, in key order
                return $"(SELECT tsql_objid(m.name) AS id, 1 AS indid, c.cid + 1 AS colid, c.pk AS keyno FROM ({userObjects}) m, pragma_table_info(m.name, '{schema}') c " +
                       $"WHERE m.type = 'table' AND c.pk > 0 UNION ALL SELECT tsql_objid(x.tbl_name), 1, k.cid + 1, k.seqno + 1 " +
                       $"FROM {p}sqlite_master x, pragma_index_info(x.name, '{schema}') k WHERE x.type = 'index' AND x.name LIKE x.tbl_name || '.PK%')";
            case "is.tables":
                return $"(SELECT {Q(dbName)} AS TABLE_CATALOG, 'dbo' AS TABLE_SCHEMA, name AS TABLE_NAME, CASE type WHEN 'table' THEN 'BASE TABLE' ELSE 'VIEW' END AS TABLE_TYPE FROM ({userObjects}))";
            case "is.views":
                return $"(SELECT {Q(dbName)} AS TABLE_CATALOG, 'dbo' AS TABLE_SCHEMA, name AS TABLE_NAME, sql AS VIEW_DEFINITION FROM ({userObjects}) WHERE type = 'view')";
            case "is.columns":
                return $"(SELECT {Q(dbName)} AS TABLE_CATALOG, 'dbo' AS TABLE_SCHEMA, tname AS TABLE_NAME, name AS COLUMN_NAME, cid + 1 AS ORDINAL_POSITION, " +
                       "dflt_value AS COLUMN_DEFAULT, CASE WHEN \"notnull\" OR pk THEN 'NO' ELSE 'YES' END AS IS_NULLABLE, tsql_typename(type) AS DATA_TYPE, " +
                       "CASE WHEN tsql_xtype(type) IN (167, 175, 231, 239, 35, 99) THEN tsql_prec(type) END AS CHARACTER_MAXIMUM_LENGTH, " +
                       "CASE WHEN tsql_xtype(type) IN (48, 52, 56, 127, 106, 108, 60, 122, 62, 59) THEN tsql_prec(type) END AS NUMERIC_PRECISION, " +
                       "CASE WHEN tsql_xtype(type) IN (48, 52, 56, 127, 106, 108, 60, 122) THEN tsql_scale(type) END AS NUMERIC_SCALE FROM (" + columns + "))";
        }
        throw new SqlError(208, $"Invalid object name '{key}'.");
    }
}
