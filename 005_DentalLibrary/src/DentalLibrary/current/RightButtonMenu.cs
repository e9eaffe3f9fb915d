/*
 * Runs the right-click menu actions on order rows in the mechanic table: marking orders private or
 * company, moving the settlement month, setting or clearing the shipped and returned flags,
 * deleting orders with their detail rows, and reading the menu's enable flags, the order number
 * and the hospital name. Every method shares one connection and one command taken from
 * ConnectionInit. Each call opens the connection, clears and rebuilds the command's parameters,
 * runs its SQL, and closes the connection in finally. Calls on one instance therefore must not
 * overlap. Failures go to a CurrentException helper; the method then returns false or its default
 * value if that helper returns.
 */
using System;
using System.Collections;
using DentalLibrary.currentException;
using System.Data.SqlClient;
using System.Windows.Forms;

namespace DentalLibrary.current
{
    /// <summary>
    /// 右键菜单操作
    /// </summary>
    public class RightButtonMenu
    {
        /// <summary>
        /// Connection from ConnectionInit; every method opens it and closes it again before
        /// returning.
        /// </summary>
        private SqlConnection con;
        /// <summary>
        /// Single command reused by all methods, so its text and parameters are rebuilt on every
        /// call.
        /// </summary>
        private SqlCommand cmd;
        /// <summary>
        /// Holds the last reader opened by a query method.
        /// </summary>
        private SqlDataReader rd;

        /// <summary>
        /// 构造函数
        /// </summary>
        /// <param name="connInit">数据库连接类</param>
        public RightButtonMenu(ConnectionInit connInit)
        {
            // Assigns the connection string before anything can open the connection; any failure
            // here is reported as a connection-creation error.
            try
            {
                //初始化数据连接
                con = connInit.getConnection();
                con.ConnectionString = connInit.getConnectionString();
                cmd = connInit.getCommand();
            }
            catch (Exception e)
            {
                //数据连接异常
                CurrentException.throwsCanNotCreateConnectionException(e);
            }
        }

        /// <summary>
        /// 将数组类型转换成数组字符串
        /// </summary>
        /// <param name="arr">id数组</param>
        /// <returns>字符类型的字符串</returns>
        public static string arrToSqlString(ArrayList arr)
        {
            // An empty list gives back an empty string.
            string validArrString = "";
            if (arr.Count > 0)
            {
                for (int i = 0; i < arr.Count; i++)
                {
                    validArrString += arr[i] + ",";
                }
                // Drops the trailing comma, then quotes each item. For example, [3, 7] becomes
                // "3,7," then "3,7" and finally "'3', '7'".
                validArrString = "'" + validArrString.Substring(0, validArrString.Length - 1).Replace(",", "', '") + "'";
            }
            return validArrString;
        }

        /// <summary>
        /// 将id数组添加为命令参数
        /// </summary>
        /// <param name="arr">id数组</param>
        /// <returns>“，”分隔的参数名</returns>
        private string arrToSqlParameters(ArrayList arr)
        {
            // Adds one parameter per id straight onto the shared command and returns their names
            // for an IN list. For example, three ids give "@orderId0, @orderId1, @orderId2". The
            // caller must clear the parameters first. An empty list yields "IN ()", which the
            // server rejects, so the error goes to the caller's handler.
            string paramNames = "";
            for (int i = 0; i < arr.Count; i++)
            {
                string name = "@orderId" + i;
                cmd.Parameters.AddWithValue(name, Convert.ToString(arr[i]));
                paramNames += (i > 0 ? ", " : "") + name;
            }
            return paramNames;
        }

        /// <summary>
        /// 设置订单 是否私人单位
        /// </summary>
        /// <param name="orderIdArr">要设定的单据id数组</param>
        /// <param name="isPersonal">是 or 否</param>
        /// <returns>操作结果</returns>
        public bool setOrderIsPersonalOrNot(ArrayList orderIdArr, bool isPersonal)
        {
            try
            {
                // The stored value is inverted: ispersonal 0 means private, so a private order
                // (true) writes 0 and a company order writes 1. menuItemVisableState reads the
                // column the same way.
                string isPersonalValue = "1";
                if (isPersonal)
                {
                    isPersonalValue = "0";
                }
                con.Open();
                // Clearing has to come before arrToSqlParameters, because that call adds the id
                // parameters to this same command.
                cmd.Parameters.Clear();
                string sql = "UPDATE mechanic SET ispersonal = " + isPersonalValue + " WHERE id IN (" + arrToSqlParameters(orderIdArr) + ") ";

                cmd.CommandText = sql;
                cmd.Connection = con;
                cmd.ExecuteNonQuery();
                // Leaves the shared command free of parameters for the next caller.
                cmd.Parameters.Clear();
                return true;
            }
            catch (Exception e)
            {
                CurrentException.throwsUpdateException(e);
                return false;
            }
            finally
            {
                // Closing is checked against the state because Open itself may have been what
                // failed.
                if (con.State == System.Data.ConnectionState.Open)
                {
                    con.Close();
                }
            }
        }


        /// <summary>
        /// 设置订单 上月 或 下月 结算
        /// </summary>
        /// <param name="orderIdArr">要设定的单据id数组</param>
        /// <param name="state">正数 下月结算， 负数 上月结算</param>
        /// <returns>操作结果</returns>
        public bool setFinanceOnLastOrNextMonth(ArrayList orderIdArr, int state)
        {
            try
            {
                // Only the sign of state counts. Any negative value moves back one month; zero or
                // a positive value moves forward one month.
                int financeState = 1;
                if (state < 0)
                {
                    financeState = -1;
                }
                con.Open();
                cmd.Parameters.Clear();
                // The self-join reads the row's current countdate. If that date is NULL, today is
                // the base. For example, a countdate of 2 March with state -5 becomes 2 February.
                string sql = "UPDATE e1 SET e1.countdate = DATEADD(MM, @financeState, ISNULL(e2.countdate, GETDATE())) " +
                            "FROM mechanic e1 LEFT JOIN mechanic e2 ON e2.id = e1.id " +
                            "WHERE e1.id IN (" + arrToSqlParameters(orderIdArr) + ") ";

                cmd.CommandText = sql;
                // Added after the id parameters, so @financeState sits next to @orderId0..n in the
                // same collection.
                cmd.Parameters.Add("@financeState", System.Data.SqlDbType.Int, 4);
                cmd.Parameters["@financeState"].Value = financeState;
                cmd.Connection = con;
                cmd.ExecuteNonQuery();
                cmd.Parameters.Clear();
                return true;
            }
            catch (Exception e)
            {
                CurrentException.throwsUpdateException(e);
                return false;
            }
            finally
            {
                if (con.State == System.Data.ConnectionState.Open)
                {
                    con.Close();
                }
            }
        }

        /// <summary>
        /// 设置或取消 订单 发货状态
        /// </summary>
        /// <param name="orderId">订单id</param>
        /// <param name="isSetFinish">是否发货</param>
        /// <returns>返回设定结果</returns>
        public bool setOrderFinishedOrNot(string orderId, bool isSetFinish)
        {
            try
            {
                con.Open();
                cmd.Parameters.Clear();
                // @finishDate is declared but set only when shipping. Unsetting therefore leaves
                // it NULL, and the UPDATE clears finishdate.
                string sql = "DECLARE @val1 int, @val2 int, @finishDate datetime;";
                if (isSetFinish)
                {
                    // Shipping writes 5 to rows whose finished value is already 4 or more, and 1
                    // to the rest.
                    sql += "SET @val1 = 5; SET @val2 = 1; SET @finishDate = GETDATE();";
                }
                else
                {
                    // Unshipping writes 4 to rows at 4 or above and 0 otherwise, so the 4/5 band
                    // and the 0/1 band stay apart.
                    sql += "SET @val1 = 4; SET @val2 = 0; ";
                }

                sql += "UPDATE mechanic SET finished = CASE WHEN finished >= 4 THEN @val1 ELSE @val2 END, " +
                    "    finishdate = @finishDate WHERE id = @orderId ";
                cmd.CommandText = sql;
                // A null id is sent as an empty string, which matches no row, so nothing is
                // updated and the method still returns true.
                cmd.Parameters.AddWithValue("@orderId", orderId ?? "");
                cmd.Connection = con;
                cmd.ExecuteNonQuery();
                cmd.Parameters.Clear();
                return true;
            }
            catch (Exception e)
            {
                CurrentException.throwsUpdateException(e);
                return false;
            }
            finally
            {
                if (con.State == System.Data.ConnectionState.Open)
                {
                    con.Close();
                }
            }
        }

        /// <summary>
        /// 设置或取消 订单 退货状态
        /// </summary>
        /// <param name="orderId">订单id</param>
        /// <param name="isSetCancel">是否退货</param>
        /// <returns>返回设定结果</returns>
        public bool setOrderCancelOrNot(string orderId, bool isSetCancel)
        {
            try
            {
                con.Open();
                cmd.Parameters.Clear();
                // @canceltime stays NULL unless a return is being set, so cancelling the return
                // also clears canceltime.
                string sql = "DECLARE @val int, @canceltime datetime;";
                if (isSetCancel)
                {
                    sql += "SET @val = 1; SET @canceltime = GETDATE();";
                }
                else
                {
                    sql += "SET @val = 0; ";
                }

                sql += "UPDATE mechanic SET isCancel = @val, " +
                    "    canceltime = @canceltime WHERE id = @orderId ";
                cmd.CommandText = sql;
                // The method returns true even when no row matched the id.
                cmd.Parameters.AddWithValue("@orderId", orderId ?? "");
                cmd.Connection = con;
                cmd.ExecuteNonQuery();
                cmd.Parameters.Clear();
                return true;
            }
            catch (Exception e)
            {
                CurrentException.throwsUpdateException(e);
                return false;
            }
            finally
            {
                if (con.State == System.Data.ConnectionState.Open)
                {
                    con.Close();
                }
            }
        }


        /// <summary>
        /// 删除订单详细信息
        /// </summary>
        /// <param name="orderIdArr">订单id数组</param>
        /// <returns>删除结果</returns>
        public bool deleteOrderInfo(ArrayList orderIdArr)
        {
            try
            {
                con.Open();
                cmd.Parameters.Clear();
                // One set of id parameters serves all three DELETE statements in the batch.
                string idParams = arrToSqlParameters(orderIdArr);
                // Rows go child-first: mddetail rows linked through a detail row or directly by
                // mid, then mdetail, then the mechanic rows themselves.
                string sql = "DELETE dd FROM mechanic e, mdetail d, mddetail dd WHERE d.mid = e.id AND (dd.mdid = d.id OR dd.mid = e.id) AND e.id IN (" + idParams + ");" +
                    "DELETE d FROM mechanic e, mdetail d WHERE d.mid = e.id AND e.id IN (" + idParams + ");" +
                    "DELETE FROM mechanic WHERE id IN (" + idParams + ");";
                cmd.CommandText = sql;
                cmd.Connection = con;
                cmd.ExecuteNonQuery();
                cmd.Parameters.Clear();
                return true;
            }
            catch (Exception e)
            {
                CurrentException.throwsUpdateException(e);
                return false;
            }
            finally
            {
                if (con.State == System.Data.ConnectionState.Open)
                {
                    con.Close();
                }
            }
        }

        /// <summary>
        /// 菜单项显示状态
        /// </summary>
        /// <param name="orderId">当前单据id</param>
        /// <returns>菜单项显示状态(“1” 表示有效 "0" 表示无效)：
        /// ‘私人’‘单位’‘下月结算’‘上月结算’‘发货’‘取消交货’‘退货’‘取消退货’‘删除’
        /// （系统工具栏至右键菜单新增的功能）</returns>
        public string menuItemVisableState(string orderId)
        {
            // One character per menu item, in the order given in the summary. This all-enabled
            // value is returned when no row is read, or when the error handler returns.
            string state = "111111111";
            try
            {
                con.Open();
                cmd.Parameters.Clear();
                // Each flag is 1 when its item should be enabled. Shipping counts when finished is
                // 1 or 5, and each undo item is the bitwise NOT of its pair. For example,
                // ispersonal 1, finished 5 and iscancel 0 give "100101101".
                string sql = @"DECLARE 
@isShowPersonal BIT,   --私人
@isShowCompany BIT,    --单位
@isShowFinanceNext BIT,--下月结算
@isShowFinanceLast BIT,--上月结算
@isShowFinish BIT,     --发货
@isShowUnFinish BIT,   --取消交货
@isShowCancel BIT,     --退货
@isShowUnCancel BIT,   --取消退货
@isShowDelete BIT;     --删除
--!Warning 这里ispersonal = 0 代表私人
SELECT 
    @isShowPersonal = CASE WHEN ispersonal = '1' THEN 1 ELSE 0 END,
    @isShowCompany = ~@isShowPersonal,
    @isShowFinanceNext = 1,
    @isShowFinanceLast = 1,
    @isShowFinish = CASE WHEN finished = '1' OR finished = '5' THEN 0 ELSE 1 END,
    @isShowUnFinish = ~@isShowFinish,
    @isShowCancel = CASE WHEN iscancel = '1' THEN 0 ELSE 1 END,
    @isShowUnCancel = ~@isShowCancel,
    @isShowDelete = 1
FROM mechanic 
WHERE id = @orderId;
SELECT CAST(@isShowPersonal AS VARCHAR) + 
    CAST(@isShowCompany AS VARCHAR) + 
    CAST(@isShowFinanceNext AS VARCHAR)+ 
    CAST(@isShowFinanceLast AS VARCHAR) + 
    CAST(@isShowFinish AS VARCHAR) + 
    CAST(@isShowUnFinish AS VARCHAR) + 
    CAST(@isShowCancel AS VARCHAR) + 
    CAST(@isShowUnCancel AS VARCHAR) + 
    CAST(@isShowDelete AS VARCHAR)";
                cmd.CommandText = sql;
                // If no order matches, the variables stay NULL and the concatenation is NULL.
                // DBNull.ToString() then gives an empty string rather than the default.
                cmd.Parameters.AddWithValue("@orderId", orderId ?? "");
                cmd.Connection = con;
                rd = cmd.ExecuteReader();
                if (rd.Read())
                {
                    state = rd[0].ToString();
                }
            }
            catch (Exception e)
            {
                CurrentException.throwsSelectException(e);
            }
            finally
            {
                // Parameters are cleared in finally here, so they are dropped even when the query
                // throws.
                cmd.Parameters.Clear();
                if (con.State == System.Data.ConnectionState.Open)
                {
                    con.Close();
                }
            }
            return state;
        }

        /// <summary>
        /// 通过订单id 获取 订单编号
        /// </summary>
        /// <param name="orderId">订单id</param>
        /// <returns>订单编号</returns>
        public string getOrderNoById(string orderId)
        {
            // Stays empty when no row matches the id or when the query fails and the handler
            // returns.
            string OrderNo = "";
            try
            {
                con.Open();
                cmd.Parameters.Clear();
                string sql = "SELECT factureno FROM mechanic WHERE id = @orderId";
                cmd.CommandText = sql;
                cmd.Parameters.AddWithValue("@orderId", orderId ?? "");
                cmd.Connection = con;
                rd = cmd.ExecuteReader();
                // Only the first row is read; factureno is turned to text, and NULL becomes an
                // empty string.
                if (rd.Read())
                {
                    OrderNo = rd[0].ToString();
                }
            }
            catch (Exception e)
            {
                CurrentException.throwsSelectException(e);
            }
            finally
            {
                cmd.Parameters.Clear();
                if (con.State == System.Data.ConnectionState.Open)
                {
                    con.Close();
                }
            }
            return OrderNo;
        }

        /// <summary>
        /// 通过订单id 获取 医院名
        /// </summary>
        /// <param name="orderId">订单id</param>
        /// <returns>医院名</returns>
        public string getHospitalNameByOrderId(string orderId)
        {
            // Stays empty when the id matches no row.
            string hospitalName = "";
            try
            {
                con.Open();
                cmd.Parameters.Clear();
                string sql = "SELECT hname FROM mechanic WHERE id = @orderId";
                cmd.CommandText = sql;
                cmd.Parameters.AddWithValue("@orderId", orderId ?? "");
                cmd.Connection = con;
                rd = cmd.ExecuteReader();
                if (rd.Read())
                {
                    // A NULL hname becomes an empty string through DBNull.ToString().
                    hospitalName = rd[0].ToString();
                }
            }
            catch (Exception e)
            {
                CurrentException.throwsSelectException(e);
            }
            finally
            {
                // Cleared even when the query fails, so the next call starts with no parameters.
                cmd.Parameters.Clear();
                if (con.State == System.Data.ConnectionState.Open)
                {
                    con.Close();
                }
            }
            return hospitalName;
        }
    }
}//end of namespace
