using System;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using System.Linq;
using System.Text.RegularExpressions;

/// <summary>
/// A database of its own on the SQL Server stand-in, made as 004 makes one (CREATE DATABASE on master, then Heng9.sql).
/// The test projects of 005, 017, 018, 019 and 021 share this file; Created() is where a project hands the database on.
/// </summary>
sealed partial class Db : IDisposable
{
    public static readonly string Server = "127.0.0.1" + ("," + Environment.GetEnvironmentVariable("SQLSERVER_PORT")).TrimEnd(',');
    public readonly string Name = "t" + Guid.NewGuid().ToString("N").Substring(0, 12);
    public string ConnStr { get { return "Data Source=" + Server + ";Initial Catalog=" + Name + ";User Id=sa;Password=sa"; } }

    public Db()
    {
        Exec("master", "CREATE DATABASE " + Name);
        string schema = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Heng9.sql"));
        foreach (string batch in Regex.Split(schema, @"^\s*GO\s*$", RegexOptions.Multiline | RegexOptions.IgnoreCase))
        {
            if (batch.Trim() != "") Exec(Name, batch);
        }
        Created();
    }

    partial void Created();

    object Exec(string db, string sql, params object[] args)
    {
        using (var conn = new SqlConnection(ConnStr.Replace(Name, db)))
        using (var cmd = new SqlCommand(sql, conn))
        {
            for (int i = 0; i < args.Length; i++) cmd.Parameters.AddWithValue("@p" + i, args[i] ?? DBNull.Value);
            conn.Open();
            return cmd.ExecuteScalar();
        }
    }

    /// <summary>Runs sql with @p0, @p1… bound to args; returns the new identity (0 if none).</summary>
    public int Insert(string sql, params object[] args)
    {
        object id = Exec(Name, sql + " select @@IDENTITY", args);
        return id == null || id is DBNull ? 0 : Convert.ToInt32(id);
    }

    public object Scalar(string sql, params object[] args) { return Exec(Name, sql, args); }

    public DataTable Query(string sql, params object[] args)
    {
        using (var da = new SqlDataAdapter(sql, ConnStr))
        {
            for (int i = 0; i < args.Length; i++) da.SelectCommand.Parameters.AddWithValue("@p" + i, args[i]);
            var dt = new DataTable();
            da.Fill(dt);
            return dt;
        }
    }

    public void Dispose()
    {
        SqlConnection.ClearAllPools();
        try { Exec("master", "DROP DATABASE " + Name); } catch (SqlException) { }
    }
}
