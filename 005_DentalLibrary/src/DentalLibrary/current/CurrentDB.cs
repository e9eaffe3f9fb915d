/*
 * Reads the short text lists the order search offers as choices, each one column of values from
 * the hospital, doctor, dept or mechanic tables. Every getter passes its query to selectList,
 * which takes a connection and a command from the shared ConnectionInit, reads the first column of
 * each row as trimmed text into an ArrayList, and hands any exception to
 * CurrentException.throwsSelectException. Only getDoctors binds parameters.
 */
using System;
using System.Collections;
using System.Data.SqlClient;
using DentalLibrary.currentException;

namespace DentalLibrary.current
{
    /// <summary>
    /// 常用数据：the lists the order search offers in its drop-downs.
    /// </summary>
    public class CurrentDB
    {
        private ConnectionInit connInit;

        public CurrentDB(ConnectionInit connInit)
        {
            this.connInit = connInit;
        }

        /// <summary>
        /// 地区
        /// </summary>
        public ArrayList getAreas()
        {
            return selectList("SELECT DISTINCT area FROM hospital WHERE ISNULL(area, '') <> '' ORDER BY area", null, null);
        }

        /// <summary>
        /// 医院的医生; area narrows the hospital when it is given.
        /// </summary>
        public ArrayList getDoctors(string area, string hospital)
        {
            // The hospital is always matched exactly; the trailing space lets the optional area
            // clause and the ORDER BY be appended.
            string sql = "SELECT DISTINCT d.name FROM doctor d JOIN hospital h ON d.hid = h.id WHERE h.name = @hospital ";
            if (!string.IsNullOrEmpty(area))
            {
                sql += "AND h.area = @area ";
            }
            // A null hospital becomes "", so selectList still binds both parameters; when area is
            // empty, @area is bound but not used in the text.
            return selectList(sql + "ORDER BY d.name", hospital ?? "", area ?? "");
        }

        /// <summary>
        /// 部门 (those in use), in their set order
        /// </summary>
        public ArrayList getDepts()
        {
            // ISNULL keeps departments whose isexist is NULL or 0 and drops only those set to 1.
            return selectList("SELECT name FROM dept WHERE ISNULL(isexist, 0) <> 1 ORDER BY dorder", null, null);
        }

        /// <summary>
        /// 业务员
        /// </summary>
        public ArrayList getSalesmans()
        {
            return selectList("SELECT DISTINCT salesman FROM hospital WHERE ISNULL(salesman, '') <> '' ORDER BY salesman", null, null);
        }

        /// <summary>
        /// 盒号 used by orders
        /// </summary>
        public ArrayList getBoxNos()
        {
            return selectList("SELECT DISTINCT boxno FROM mechanic WHERE ISNULL(boxno, '') <> '' ORDER BY boxno", null, null);
        }

        /// <summary>
        /// 客户类型
        /// </summary>
        public ArrayList getCustomerType()
        {
            return selectList("SELECT DISTINCT cuskind FROM hospital WHERE ISNULL(cuskind, '') <> '' ORDER BY cuskind", null, null);
        }

        private ArrayList selectList(string sql, string hospital, string area)
        {
            ArrayList list = new ArrayList();
            try
            {
                using (SqlConnection con = connInit.getConnection())
                {
                    SqlCommand cmd = connInit.getCommand();
                    cmd.Connection = con;
                    cmd.CommandText = sql;
                    // A null hospital is the sign for a query without parameters; getDoctors never
                    // passes null, so both names are added together.
                    if (hospital != null)
                    {
                        cmd.Parameters.AddWithValue("@hospital", hospital);
                        cmd.Parameters.AddWithValue("@area", area);
                    }
                    con.Open();
                    using (SqlDataReader rd = cmd.ExecuteReader())
                    {
                        while (rd.Read())
                        {
                            // Values are trimmed, so padded fixed-width text reads as its plain
                            // value.
                            list.Add(rd[0].ToString().Trim());
                        }
                    }
                }
            }
            catch (Exception e)
            {
                // If this call returns, the rows read before the failure are returned.
                CurrentException.throwsSelectException(e);
            }
            return list;
        }
    }
}
