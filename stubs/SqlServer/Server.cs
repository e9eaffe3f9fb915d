// Stand-in for Microsoft SQL Server: the listener. Usage:
//   dotnet SqlServer.dll --data DIR [--port 1433] [--password PWD]
// DIR holds one SQLite file per database (created with master on first start). With --password, a login with another
// password is refused with error 18456, as SQL Server refuses a wrong password; without it any user and password pass.
using System.Net;
using System.Net.Sockets;

namespace SqlServer;

sealed class Server
{
    public static readonly Server Instance = new();
    public static string Name = "127.0.0.1";
    public const string Version = "Microsoft SQL Server  2000 - 8.00.2039 (Intel X86) \n\tMay  3 2005 23:18:38 \n\tCopyright (c) 1988-2003 Microsoft Corporation\n\tStandard Edition on Windows NT 5.2 (Build 3790: Service Pack 2)\n";
    public static string Password;

    readonly List<Session> sessions = new();
    readonly HashSet<string> singleUser = new(StringComparer.OrdinalIgnoreCase);
    int nextSpid = 51;

    static int Main(string[] args)
    {
        string data = null; int port = 1433;
        for (int i = 0; i < args.Length - 1; i++)
        {
            if (args[i] == "--data") data = args[++i];
            else if (args[i] == "--port") port = int.Parse(args[++i]);
            else if (args[i] == "--password") Password = args[++i];
        }
        if (data == null) { Console.Error.WriteLine("usage: SqlServer --data DIR [--port 1433] [--password PWD]"); return 2; }
        Store.Init(data);
        var listener = new TcpListener(IPAddress.Loopback, port);
        listener.Start();
        Console.WriteLine($"listening on 127.0.0.1:{port}, data in {Store.DataDir}");
        Console.Out.Flush();
        while (true)
        {
            var client = listener.AcceptTcpClient();
            client.NoDelay = true;
            var s = Instance.Add(client);
            new Thread(s.Run) { IsBackground = true }.Start();
        }
    }

    Session Add(TcpClient c)
    {
        lock (sessions) { var s = new Session(this, c, nextSpid++); sessions.Add(s); return s; }
    }

    public void Remove(Session s) { lock (sessions) sessions.Remove(s); }

    public List<Session> SessionList() { lock (sessions) return sessions.Where(x => x.LoggedIn).ToList(); }

    public void Kill(int spid, Session by)
    {
        if (by.Spid == spid) throw new SqlError(6104, "Cannot use KILL to kill your own process.");
        Session s;
        lock (sessions) s = sessions.FirstOrDefault(x => x.Spid == spid);
        if (s == null) throw new SqlError(6106, $"Process ID {spid} is not an active process ID.");
        s.Close();
    }

    public bool IsSingleUser(string db) { lock (singleUser) return singleUser.Contains(db); }
    public void SetSingleUser(string db, bool on) { lock (singleUser) { if (on) singleUser.Add(db); else singleUser.Remove(db); } }

    /// <summary>A file of the data folder as a Windows program expects to see it: the data folder is drive C:, data/drives/X is X:.</summary>
    public static string WindowsPath(string file)
    {
        string dir = Store.DataDir.TrimEnd('/'), drives = dir + "/drives/";
        if (file.StartsWith(drives) && file.Length > drives.Length)
        {
            string rest = file[drives.Length..];
            return rest[..1] + ":\\" + rest[Math.Min(2, rest.Length)..].Replace('/', '\\');
        }
        if (file == dir || file.StartsWith(dir + "/")) return "C:\\" + file[Math.Min(file.Length, dir.Length + 1)..].Replace('/', '\\');
        return file;
    }
}
