using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Text.RegularExpressions;
using System.Windows.Forms;

/// <summary>A database of its own on the SQL Server stand-in, made from 004's Heng9.sql.</summary>
sealed class TestDb : IDisposable
{
    public static readonly string Server = "127.0.0.1" + ("," + Environment.GetEnvironmentVariable("SQLSERVER_PORT")).TrimEnd(',');
    public readonly string Name = "t" + Guid.NewGuid().ToString("N").Substring(0, 12);
    public string ConnStr { get { return "Data Source=" + Server + ";Initial Catalog=" + Name + ";User Id=sa;Password=sa"; } }

    public TestDb()
    {
        Exec("master", "CREATE DATABASE " + Name);
        string schema = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Heng9.sql"));
        foreach (string batch in Regex.Split(schema, @"^\s*GO\s*$", RegexOptions.Multiline | RegexOptions.IgnoreCase))
            if (batch.Trim() != "") Exec(Name, batch);
    }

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

static class Ui
{
    const BindingFlags Any = BindingFlags.Public | BindingFlags.NonPublic | BindingFlags.Instance;

    public static T Get<T>(object owner, string field) { return (T)owner.GetType().GetField(field, Any).GetValue(owner); }

    /// <summary>
    /// Runs act while a timer answers the modal windows it opens: a message box is answered with the button whose text
    /// is next in answers (OK when none is left) and its text is returned; any other modal form is handed to onForm.
    /// </summary>
    public static List<string> Answer(Action act, Action<Form> onForm, params string[] answers)
    {
        var texts = new List<string>();
        var seen = new HashSet<Form>();
        var timer = new Timer { Interval = 100 };
        timer.Tick += delegate
        {
            foreach (Form f in Application.OpenForms.Cast<Form>().ToList())
            {
                if (!f.Visible || !f.Modal || !seen.Add(f)) continue;
                FieldInfo text = f.GetType().GetField("msgbox_text", Any);
                if (text == null) { onForm(f); continue; }
                texts.Add((string)text.GetValue(f));
                string answer = texts.Count <= answers.Length ? answers[texts.Count - 1] : "OK";
                ((Button[])f.GetType().GetField("buttons", Any).GetValue(f)).First(b => b != null && b.Text == answer).PerformClick();
            }
        };
        timer.Start();
        try { act(); }
        finally { timer.Stop(); timer.Dispose(); }
        return texts;
    }
}
