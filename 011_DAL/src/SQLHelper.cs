using System.Data;
using System.Data.SqlClient;

namespace DAL
{
    /// <summary>
    /// SqlClient access to the host program's database. The host sets ConnectionString once it
    /// knows the database (004 after login, from its own connection string without the
    /// "Provider=sqloledb;" part); every helper reads it from there.
    /// </summary>
    public class SQLHelper
    {
        public static string ConnectionString { get; set; }

        public string ConnStr
        {
            get { return ConnectionString; }
        }

        /// <summary>
        /// A new, closed connection; the caller opens and disposes it.
        /// </summary>
        public SqlConnection getConnect()
        {
            return new SqlConnection(ConnStr);
        }

        /// <summary>
        /// The reader owns its connection: closing the reader closes the connection.
        /// </summary>
        public SqlDataReader ExecuteReader(string sql)
        {
            SqlConnection conn = getConnect();
            try
            {
                conn.Open();
                using (SqlCommand cmd = new SqlCommand(sql, conn))
                {
                    return cmd.ExecuteReader(CommandBehavior.CloseConnection);
                }
            }
            catch
            {
                conn.Dispose();
                throw;
            }
        }

        public int ExecuteNonQuery(string sql)
        {
            using (SqlConnection conn = getConnect())
            using (SqlCommand cmd = new SqlCommand(sql, conn))
            {
                conn.Open();
                return cmd.ExecuteNonQuery();
            }
        }

        public object ExecuteScalar(string sql)
        {
            using (SqlConnection conn = getConnect())
            using (SqlCommand cmd = new SqlCommand(sql, conn))
            {
                conn.Open();
                return cmd.ExecuteScalar();
            }
        }

        public DataTable ExecuteDataTable(string sql)
        {
            DataTable dt = new DataTable();
            using (SqlDataAdapter da = new SqlDataAdapter(sql, ConnStr))
            {
                da.Fill(dt);
            }
            return dt;
        }

        public DataSet ExecuteDataSet(string sql)
        {
            DataSet ds = new DataSet();
            using (SqlDataAdapter da = new SqlDataAdapter(sql, ConnStr))
            {
                da.Fill(ds);
            }
            return ds;
        }
    }
}
