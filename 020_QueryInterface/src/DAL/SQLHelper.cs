/*
 * Runs parameterized SQL against the static ConnStr, opening a new SqlConnection on each call.
 * ExecuteReader leaves the connection to the returned reader, while ExecuteNonQuery closes it
 * before returning.
 */
using System.Data;
using System.Data.SqlClient;

namespace QueryInterface.DAL
{
    /// <summary>
    /// 数据库访问。ConnStr 由宿主程序在登录后设置（SqlClient 连接串，不含 Provider=）。
    /// </summary>
    public class SQLHelper
    {
        public static string ConnStr { get; set; }

        /// <summary>
        /// 读取器关闭时一并关闭连接
        /// </summary>
        public SqlDataReader ExecuteReader(string sql, params SqlParameter[] parameters)
        {
            var con = new SqlConnection(ConnStr);
            var cmd = new SqlCommand(sql, con);
            // A SqlParameter can belong to only one command's collection, so callers create new
            // parameter objects for each call.
            cmd.Parameters.AddRange(parameters);
            con.Open();
            // The caller must dispose the reader, for example with using as OrderCostCheckService
            // does; otherwise the connection stays open.
            return cmd.ExecuteReader(CommandBehavior.CloseConnection);
        }

        public int ExecuteNonQuery(string sql, params SqlParameter[] parameters)
        {
            using (var con = new SqlConnection(ConnStr))
            using (var cmd = new SqlCommand(sql, con))
            {
                cmd.Parameters.AddRange(parameters);
                con.Open();
                return cmd.ExecuteNonQuery();
            }
        }
    }
}
