// Stand-in for the SQL-DMO COM library (SQL Distributed Management Objects), with the members 004_OBVATOR's
// frmBackup and frmRestore use: SQLServer (Connect, DisConnect, EnumProcesses, KillProcess), QueryResults, Backup,
// Restore and SQLDMO_RESTORE_TYPE. SQLServer works over System.Data.SqlClient on the server's master database.
// The backup and the restore themselves are the BACKUP/RESTORE DATABASE statements the forms send through ADODB.
using System;
using System.Data;
using System.Data.SqlClient;

namespace SQLDMO
{
    public enum SQLDMO_RESTORE_TYPE { SQLDMORestore_Database = 0, SQLDMORestore_Files = 1, SQLDMORestore_Log = 2 }

    public delegate void PercentCompleteEventHandler(string Message, int Percent);

    public class Backup
    {
    }

    public class Restore
    {
        public SQLDMO_RESTORE_TYPE Action { get; set; }
        // frmRestore handles it; the restore runs as a RESTORE DATABASE statement, so nothing here raises it.
#pragma warning disable CS0067
        public event PercentCompleteEventHandler PercentComplete;
#pragma warning restore CS0067
    }

    public class SQLServer
    {
        SqlConnection cn;

        public void Connect(object ServerName = null, object Login = null, object Password = null)
        {
            var b = new SqlConnectionStringBuilder
            {
                DataSource = Convert.ToString(ServerName), InitialCatalog = "master", UserID = Convert.ToString(Login),
                Password = Convert.ToString(Password), Pooling = false
            };
            var c = new SqlConnection(b.ConnectionString);
            c.Open();
            cn = c;
        }

        public void DisConnect()
        {
            if (cn != null) cn.Dispose();
            cn = null;
        }

        // The server's sessions with their database names, as sp_who lists them (columns spid, dbname, ...).
        public QueryResults EnumProcesses(object Login = null)
        {
            var t = new DataTable();
            using (var da = new SqlDataAdapter(new SqlCommand("exec sp_who", Live()))) da.Fill(t);
            return new QueryResults(t);
        }

        public void KillProcess(int ProcessID)
        {
            // KILL takes no variable; ProcessID is an integer.
            using (var cmd = new SqlCommand("KILL " + ProcessID, Live())) cmd.ExecuteNonQuery();
        }

        SqlConnection Live()
        {
            if (cn == null) throw new InvalidOperationException("[SQL-DMO]This object is not connected to a SQL Server.");
            return cn;
        }
    }

    public class SQLServerClass : SQLServer
    {
    }

    // A result table; rows and columns count from 1.
    public class QueryResults
    {
        readonly DataTable t;
        internal QueryResults(DataTable t) { this.t = t; }

        public int Rows { get { return t.Rows.Count; } }
        public int Columns { get { return t.Columns.Count; } }
        public string ColumnName(int Column) { return t.Columns[Column - 1].ColumnName; }
        public int GetColumnLong(int Row, int Column) { return Convert.ToInt32(t.Rows[Row - 1][Column - 1]); }
        public string GetColumnString(int Row, int Column) { return Convert.ToString(t.Rows[Row - 1][Column - 1]); }
    }
}
