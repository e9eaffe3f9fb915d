// Stand-in for Microsoft SQL Server: the databases, each one SQLite file in the data folder, and their catalogue
// (tables, columns with their declared T-SQL types, identity columns).
using Microsoft.Data.Sqlite;

namespace SqlServer;

/// <summary>
/// Databases are listed in databases.txt as name-tab-file lines, and each database is one SQLite
/// file opened in WAL mode. A table's columns are read from sqlite_master and table_info into
/// TableInfo, and an identity column is taken to be an INTEGER AUTOINCREMENT primary key.
/// </summary>
sealed class ColumnInfo
{
    public string Name, Declared;
    public ColType Type;
    public bool NotNull, Key, Identity;
}

sealed class TableInfo
{
    public string Name, Schema;   // Schema: "main", "temp" or the alias of an attached database
    public bool IsView;
    public List<ColumnInfo> Columns = new();
    public ColumnInfo Column(string name) => Columns.FirstOrDefault(c => c.Name.Equals(name, StringComparison.OrdinalIgnoreCase));
    public ColumnInfo IdentityColumn => Columns.FirstOrDefault(c => c.Identity);
}

static class Store
{
    public static string DataDir;
    static readonly object gate = new();
    /// <summary>Raised by every schema change, so that sessions drop their cached catalogue.</summary>
    public static int SchemaVersion;
    static string RegistryFile => Path.Combine(DataDir, "databases.txt");

    public static void Init(string dir)
    {
        DataDir = Path.GetFullPath(dir);
        Directory.CreateDirectory(DataDir);
        SQLitePCL.Batteries_V2.Init();
        foreach (var sys in new[] { "master", "tempdb", "model", "msdb" })
            if (Find(sys) == null) { Register(sys, Path.Combine(DataDir, sys + ".mdf")); using var c0 = Open(Find(sys)); }
        using var c = Open(Find("master"));
        using var cmd = c.CreateCommand();
        cmd.CommandText = "CREATE TABLE IF NOT EXISTS sysdevices (name nvarchar(128) COLLATE NOCASE PRIMARY KEY, phyname nvarchar(260) COLLATE NOCASE, cntrltype smallint, status smallint);" +
                          "CREATE TABLE IF NOT EXISTS sysconfigures (name nvarchar(128) COLLATE NOCASE PRIMARY KEY, value int)";
        cmd.ExecuteNonQuery();
    }

    /// <summary>Database name → file, in the order they were made.</summary>
    public static List<(string name, string file)> Databases()
    {
        lock (gate)
        {
            if (!File.Exists(RegistryFile)) return new();
            return File.ReadAllLines(RegistryFile).Where(l => l.Contains('\t'))
                .Select(l => (l[..l.IndexOf('\t')], l[(l.IndexOf('\t') + 1)..])).ToList();
        }
    }

    public static string Find(string name) =>
        Databases().Where(d => d.name.Equals(name, StringComparison.OrdinalIgnoreCase)).Select(d => d.file).FirstOrDefault();

    public static string ProperName(string name) =>
        Databases().Where(d => d.name.Equals(name, StringComparison.OrdinalIgnoreCase)).Select(d => d.name).FirstOrDefault() ?? name;

    public static void Register(string name, string file)
    {
        lock (gate) File.AppendAllText(RegistryFile, name + "\t" + file + "\n");
    }

    public static void Unregister(string name)
    {
        lock (gate)
        {
            var keep = Databases().Where(d => !d.name.Equals(name, StringComparison.OrdinalIgnoreCase)).Select(d => d.name + "\t" + d.file + "\n");
            File.WriteAllText(RegistryFile, string.Concat(keep));
        }
    }

    public static string Create(string name)
    {
        if (Find(name) != null) throw new SqlError(1801, $"Database '{name}' already exists. Choose a different database name.");
        string file = Path.Combine(DataDir, name + ".mdf");
        // An existing file is deleted and replaced, unlike SQL Server, which refuses to create a
        // database over a file that already exists.
        if (File.Exists(file)) File.Delete(file);
        using (var c = Open(file)) { }
        Register(name, file);
        return file;
    }

    /// <summary>Maps a path as a Windows program writes it (C:\x\y.bak) onto this machine: the data folder is drive C:, other drive letters are folders under data/drives.</summary>
    public static string MapPath(string p)
    {
        p = p.Trim().Replace('\\', '/');
        if (p.Length >= 2 && p[1] == ':' && char.IsLetter(p[0]))
            p = char.ToUpperInvariant(p[0]) == 'C' ? Path.Combine(DataDir, p[2..].TrimStart('/')) : Path.Combine(DataDir, "drives", char.ToUpperInvariant(p[0]).ToString(), p[2..].TrimStart('/'));
        else if (!Path.IsPathRooted(p)) p = Path.Combine(DataDir, p);
        return Resolve(Path.GetFullPath(p));
    }

    /// <summary>Finds the existing folders and file of a path whatever their case, as Windows does; what does not exist yet stays as written.</summary>
    static string Resolve(string full)
    {
        string cur = Path.GetPathRoot(full);
        foreach (var part in full[cur.Length..].Split('/', StringSplitOptions.RemoveEmptyEntries))
        {
            string next = Path.Combine(cur, part);
            if (!File.Exists(next) && !Directory.Exists(next) && Directory.Exists(cur))
                next = Directory.EnumerateFileSystemEntries(cur).FirstOrDefault(e => Path.GetFileName(e).Equals(part, StringComparison.OrdinalIgnoreCase)) ?? next;
            cur = next;
        }
        return cur;
    }

    public static SqliteConnection Open(string file)
    {
        var c = new SqliteConnection(new SqliteConnectionStringBuilder { DataSource = file, Pooling = false, DefaultTimeout = 10 }.ToString());
        c.Open();
        Functions.Register(c);
        using var cmd = c.CreateCommand();
        cmd.CommandText = "PRAGMA journal_mode=WAL; PRAGMA busy_timeout=10000; PRAGMA case_sensitive_like=OFF;";
        cmd.ExecuteNonQuery();
        return c;
    }

    /// <summary>Reads one table's or view's columns; null when it does not exist.</summary>
    public static TableInfo ReadTable(SqliteConnection c, string schema, string name)
    {
        string sql; bool view;
        using (var cmd = c.CreateCommand())
        {
            cmd.CommandText = $"SELECT name, type, sql FROM \"{schema}\".sqlite_master WHERE type IN ('table','view') AND name = $n COLLATE NOCASE";
            cmd.Parameters.AddWithValue("$n", name);
            using var r = cmd.ExecuteReader();
            if (!r.Read()) return null;
            name = r.GetString(0); view = r.GetString(1) == "view"; sql = r.IsDBNull(2) ? "" : r.GetString(2);
        }
        var t = new TableInfo { Name = name, Schema = schema, IsView = view };
        bool autoinc = sql.Contains("AUTOINCREMENT", StringComparison.OrdinalIgnoreCase);
        using (var cmd = c.CreateCommand())
        {
            cmd.CommandText = $"PRAGMA \"{schema}\".table_info(\"{name.Replace("\"", "\"\"")}\")";
            using var r = cmd.ExecuteReader();
            while (r.Read())
            {
                string decl = r.IsDBNull(2) ? "" : r.GetString(2);
                bool pk = r.GetInt64(5) > 0;
                t.Columns.Add(new ColumnInfo
                {
                    Name = r.GetString(1), Declared = decl, Type = ColType.Parse(decl), NotNull = r.GetInt64(3) != 0 || pk, Key = pk,
                    Identity = autoinc && pk && decl.Equals("INTEGER", StringComparison.OrdinalIgnoreCase)
                });
            }
        }
        // A composite primary key marks no identity, unlike SQL Server, where an identity column
        // may be part of such a key.
        if (t.Columns.Count(col => col.Key) > 1) foreach (var col in t.Columns) col.Identity = false;
        return t;
    }
}
