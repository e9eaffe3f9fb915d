using System.Data.SqlClient;

namespace DentalLibrary
{
    /// <summary>
    /// 数据库连接类：holds the SqlClient connection string (the OLE DB "Provider=" part already
    /// removed by the host) and hands out new, unopened connections and commands.
    /// </summary>
    public class ConnectionInit
    {
        private string connectionString;

        /// <summary>
        /// 构造函数
        /// </summary>
        /// <param name="connStr">SqlClient 连接字符串</param>
        public ConnectionInit(string connStr)
        {
            connectionString = connStr;
        }

        /// <summary>
        /// 连接字符串
        /// </summary>
        public string getConnectionString()
        {
            return connectionString;
        }

        /// <summary>
        /// A new connection on the connection string each call; the caller opens and closes it.
        /// </summary>
        public SqlConnection getConnection()
        {
            return new SqlConnection(connectionString);
        }

        /// <summary>
        /// A new command with no connection; the caller sets Connection and CommandText.
        /// </summary>
        public SqlCommand getCommand()
        {
            return new SqlCommand();
        }
    }
}
