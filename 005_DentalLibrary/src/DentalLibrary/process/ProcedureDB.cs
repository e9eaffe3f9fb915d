using System;
using System.Collections;
using System.Data.SqlClient;
using DentalLibrary.currentException;

namespace DentalLibrary.process
{
    /// <summary>
    /// 制作过程：what a process scan needs to know of each order before it records a step.
    /// </summary>
    public class ProcedureDB
    {
        private ConnectionInit connInit;

        public ProcedureDB(ConnectionInit connInit)
        {
            this.connInit = connInit;
        }

        /// <summary>
        /// One OrderProcedureDetail per order id of orderIds ("12, 15"): the open (unfinished)
        /// mprocedure row of procedureName, if any, and the order's products (mdetail rows by
        /// tooth kind, narrowed by tPositionCondition, an " AND TPosition ..." text or "").
        /// tablePrefix is put before mprocedure ("" or "Temp"). userName is the employee the
        /// step is recorded for; the rows read do not depend on it.
        /// </summary>
        public ArrayList selectOrdersProcedureInfoList(string userName, string procedureName, string orderIds, string tPositionCondition, string tablePrefix)
        {
            ArrayList list = new ArrayList();
            try
            {
                using (SqlConnection con = connInit.getConnection())
                {
                    con.Open();
                    foreach (string part in (orderIds ?? "").Split(','))
                    {
                        int orderId;
                        if (!int.TryParse(part.Trim(), out orderId))
                        {
                            continue;
                        }
                        OrderProcedureDetail order = new OrderProcedureDetail(orderId);
                        SqlCommand cmd = connInit.getCommand();
                        cmd.Connection = con;
                        cmd.CommandText = "SELECT id, isfinished, ISNULL(isagain, 0), ISNULL(accepter, '') FROM " + tablePrefix + "mprocedure " +
                            "WHERE mid = @orderId AND dprocedure = @procedureName AND isfinished = 0 ORDER BY id DESC";
                        cmd.Parameters.AddWithValue("@orderId", orderId);
                        cmd.Parameters.AddWithValue("@procedureName", procedureName ?? "");
                        using (SqlDataReader rd = cmd.ExecuteReader())
                        {
                            if (rd.Read())
                            {
                                order.procedureID = Convert.ToInt32(rd[0]);
                                order.setIsFinished(Convert.ToInt32(rd[1]));
                                order.isAgain = Convert.ToInt32(rd[2]);
                                order.accepterName = rd[3].ToString();
                            }
                        }
                        cmd = connInit.getCommand();
                        cmd.Connection = con;
                        cmd.CommandText = "SELECT MIN(id), toothkind, COUNT(id) FROM mdetail WHERE mid = @orderId " + tPositionCondition +
                            " GROUP BY toothkind ORDER BY MIN(id)";
                        cmd.Parameters.AddWithValue("@orderId", orderId);
                        using (SqlDataReader rd = cmd.ExecuteReader())
                        {
                            while (rd.Read())
                            {
                                order.products.Add(new ProductProcedureDetail(Convert.ToInt32(rd[0]), rd[1].ToString(), Convert.ToInt32(rd[2])));
                            }
                        }
                        list.Add(order);
                    }
                }
            }
            catch (Exception e)
            {
                CurrentException.throwsSelectException(e);
            }
            return list;
        }
    }
}
