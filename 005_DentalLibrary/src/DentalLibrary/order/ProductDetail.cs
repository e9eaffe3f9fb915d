using System;
using System.Collections;
using System.Data.SqlClient;
using DentalLibrary.currentException;

namespace DentalLibrary.order
{
    /// <summary>
    /// 订单产品：the mdetail rows of one order with the same tooth kind; each row is one tooth.
    /// </summary>
    public class ProductDetail
    {
        internal string productId = "";
        internal string productName = "";
        internal int count = 0;
        internal string price = "";
        internal string color = "";
        internal string material = "";
        internal string metalPrice = "";
        internal ArrayList teeth = new ArrayList();

        /// <summary>
        /// 牙位, joined by "/" (for example "11/12/21")
        /// </summary>
        public string getTNo()
        {
            return string.Join("/", (string[])teeth.ToArray(typeof(string)));
        }

        /// <summary>
        /// 缺失牙位 of this product in the order (BridgeAndLost rows of kind 1), joined by "/".
        /// </summary>
        public string getLostTeethPosition(ConnectionInit connInit, string orderId)
        {
            ArrayList lost = new ArrayList();
            try
            {
                using (SqlConnection con = connInit.getConnection())
                {
                    SqlCommand cmd = connInit.getCommand();
                    cmd.Connection = con;
                    cmd.CommandText = "SELECT start FROM bridgeandlost WHERE mid = @orderId AND proname = @productName AND kind = 1 ORDER BY start";
                    cmd.Parameters.AddWithValue("@orderId", orderId ?? "");
                    cmd.Parameters.AddWithValue("@productName", productName);
                    con.Open();
                    using (SqlDataReader rd = cmd.ExecuteReader())
                    {
                        while (rd.Read())
                        {
                            lost.Add(rd[0].ToString());
                        }
                    }
                }
            }
            catch (Exception e)
            {
                CurrentException.throwsSelectException(e);
            }
            return string.Join("/", (string[])lost.ToArray(typeof(string)));
        }
    }
}
