using System;
using System.Data.SqlClient;
using System.Diagnostics;
using System.IO;
using System.Net;
using System.Net.Sockets;

/// <summary>
/// A SQL Server stand-in (stubs/SqlServer) of the tests' own, on a free port of 127.0.0.1 with a fresh data folder,
/// started with --password so that any other password is refused as SQL Server refuses a login.
/// </summary>
public sealed class StandIn : IDisposable
{
    public const string Password = "Sq1Code";
    public readonly string Server;
    public readonly string DataDir = Path.Combine(Path.GetTempPath(), "sqlcode-" + Guid.NewGuid().ToString("N"));
    readonly Process proc;

    public StandIn()
    {
        var probe = new TcpListener(IPAddress.Loopback, 0);
        probe.Start();
        int port = ((IPEndPoint)probe.LocalEndpoint).Port;
        probe.Stop();
        string dir = AppDomain.CurrentDomain.BaseDirectory, dll = null;
        for (; dir != null && !File.Exists(dll = Path.Combine(dir, "stubs/SqlServer/bin/Debug/net10.0/SqlServer.dll")); dir = Path.GetDirectoryName(dir)) { }
        if (dir == null) throw new FileNotFoundException("stubs/SqlServer is not built");
        var psi = new ProcessStartInfo("dotnet", "\"" + dll + "\" --data \"" + DataDir + "\" --port " + port + " --password " + Password)
        {
            UseShellExecute = false, RedirectStandardOutput = true
        };
        proc = Process.Start(psi);
        string line;
        while ((line = proc.StandardOutput.ReadLine()) != null && !line.Contains("listening")) { }
        Server = "127.0.0.1," + port;
    }

    public object Scalar(string db, string sql, params object[] args)
    {
        using (var conn = new SqlConnection("Data Source=" + Server + ";Initial Catalog=" + db + ";User Id=sa;Password=" + Password + ";Pooling=false"))
        using (var cmd = new SqlCommand(sql, conn))
        {
            for (int i = 0; i < args.Length; i++) cmd.Parameters.AddWithValue("@p" + i, args[i]);
            conn.Open();
            return cmd.ExecuteScalar();
        }
    }

    /// <summary>A new database holding the table goods (id, name) with the rows (1, pen) and (2, ink).</summary>
    public string NewDb()
    {
        string name = "shop" + Guid.NewGuid().ToString("N").Substring(0, 8);
        Scalar("master", "CREATE DATABASE " + name);
        Scalar(name, "CREATE TABLE goods (id int PRIMARY KEY, name varchar(20)) INSERT goods VALUES (1, 'pen') INSERT goods VALUES (2, 'ink')");
        return name;
    }

    public void Dispose()
    {
        SqlConnection.ClearAllPools();
        try { proc.Kill(); proc.WaitForExit(); } catch (InvalidOperationException) { }
        try { Directory.Delete(DataDir, true); } catch (IOException) { }
    }
}
