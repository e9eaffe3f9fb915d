/*
 * Reads the evaluations of online orders (OrderJudge rows) together with their orders, staff,
 * customers and products for reporting. Each query links an OrderJudge to a Mechanic order by
 * converting Mechanic.FontColor to int, with a null FontColor treated as 0. When startTime is
 * non-null, a JudgeTime range clause is appended and AddTimeParameters supplies both bounds as
 * parameters; a null startTime adds neither. Each method opens its own connection and returns
 * results that are fully read before the connection closes.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Data.SqlClient;
using System.Data;
using Model;

namespace DAL
{
    public class NetOrderJudgeService
    {
        //网络订单员工评价
        public List<EmployEvaluationInfo> SelectEmployJudge(string startTime, string endTime)
        {
            // The distinct subquery on MDDetail counts an employee once per order, however many
            // detail rows list them. Because the WHERE rejects a null JudgeType, the left joins in
            // effect keep only orders that have a non-zero evaluation.
            StringBuilder sql = new StringBuilder(string.Format(
                " select Employ.Dept, mdd.EID ,mdd.EName ,OrderJudge  .JudgeType from (Select distinct MDDetail.MID,MDDetail.EID,MDDetail.EName from MDDetail) mdd\r\n" +
                "  left join Mechanic on Mechanic .ID =mdd.MID \r\n" +
                "  left join Employ on mdd.EID=Employ.id \r\n" +
                "  left join OrderJudge on OrderJudge.OrderId =Convert(int,isnull(Mechanic.FontColor,'0'))\r\n" +
                "  where JudgeType is not null and JudgeType<>0"
                ));

            // Only startTime decides whether the range is used; a null endTime is then sent as
            // empty text by AddTimeParameters.
            if (startTime != null)
            {
                sql.Append(" and JudgeTime>=@startTime and JudgeTime<=@endTime");
            }
            SQLHelper h1 = new SQLHelper();
            using (SqlConnection Myconn = h1.getConnect())
            {
                using (SqlCommand cmd = new SqlCommand(sql.ToString(), Myconn))
                {
                    // Must run for every command built here, because the appended clause refers to
                    // @startTime and @endTime.
                    AddTimeParameters(cmd, startTime, endTime);
                    Myconn.Open();
                    using (IDataReader myReader = cmd.ExecuteReader())
                    {
                        List<EmployEvaluationInfo> listInfo = new List<EmployEvaluationInfo>();
                        while (myReader.Read())
                        {
                            // EID and JudgeType are cast directly. JudgeType is already non-null
                            // because of the WHERE clause, and a null Dept becomes empty text.
                            listInfo.Add(new EmployEvaluationInfo() { EmployId = (int)myReader["EID"], EmployName = myReader["EName"].ToString(), JudgeType = (int)myReader["JudgeType"],Dept = myReader["Dept"].ToString() });
                        }
                        return listInfo;
                    }
                }
            }
        }


        //网络订单客户评价
        public List<CustomEvaluationInfo> SelectHospitalJudge(string startTime, string endTime)
        {
            // Returns one row per evaluated order, with the customer name from Mechanic.HName.
            StringBuilder sql = new StringBuilder(string.Format(
                "select Mechanic .HName,OrderJudge .JudgeType from Mechanic \r\n" +
                "  left join OrderJudge on OrderJudge.OrderId =Convert(int,isnull(Mechanic.FontColor,'0'))\r\n" +
                "  where JudgeType is not null and JudgeType<>0"                
                ));

            if (startTime != null)
            {
                sql.Append(" and JudgeTime>=@startTime and JudgeTime<=@endTime");
            }
            SQLHelper h1 = new SQLHelper();
            using (SqlConnection Myconn = h1.getConnect())
            {
                using (SqlCommand cmd = new SqlCommand(sql.ToString(), Myconn))
                {
                    AddTimeParameters(cmd, startTime, endTime);
                    Myconn.Open();
                    using (IDataReader myReader = cmd.ExecuteReader())
                    {
                        List<CustomEvaluationInfo> listInfo = new List<CustomEvaluationInfo>();
                        while (myReader.Read())
                        {
                            listInfo.Add(new CustomEvaluationInfo() { CustomName = myReader["HName"].ToString(), JudgeType = (int)myReader["JudgeType"] });
                        }
                        return listInfo;
                    }
                }
            }
        }

        //网络订单产品评价
        public List<ProductEvaluationInfo> SelectProductJudge(string startTime, string endTime)
        {           
            // The distinct (MID, ToothKind) pairs count each product once per order. Kind is the
            // first Product with that name, or placeholder text when no Product has that name.
            StringBuilder sql = new StringBuilder(string.Format(
                "select md.ToothKind ,Isnull((Select top 1 Kind from Product where Name=md.ToothKind),'网络订单产品大类') Kind,OrderJudge .JudgeType from (Select distinct MID ,ToothKind from MDetail) md\r\n" +
                " left join Mechanic on Mechanic .ID =md.MID \r\n" +
                " left join OrderJudge on OrderJudge .OrderId =Convert(int,isnull(Mechanic.FontColor,'0')) \r\n" +
                " where JudgeType is not null and JudgeType<>0"                
                ));

            if (startTime != null)
            {
                sql.Append(" and JudgeTime>=@startTime and JudgeTime<=@endTime");
            }
            SQLHelper h1 = new SQLHelper();
            using (SqlConnection Myconn = h1.getConnect())
            {
                using (SqlCommand cmd = new SqlCommand(sql.ToString(), Myconn))
                {
                    AddTimeParameters(cmd, startTime, endTime);
                    Myconn.Open();
                    using (IDataReader myReader = cmd.ExecuteReader())
                    {
                        List<ProductEvaluationInfo> listInfo = new List<ProductEvaluationInfo>();
                        while (myReader.Read())
                        {
                            listInfo.Add(new ProductEvaluationInfo() { ProductName = myReader["ToothKind"].ToString(),ProductKind = myReader["Kind"].ToString(),  JudgeType = (int)myReader["JudgeType"] });                    
                        }
                        return listInfo;
                    }
                }
            }
        }

        //网络订单评价
        public List<OrderJudge> SelectOrderJudge(int judgeCount, string startTime, string endTime)
        {
            // judgeCount is written into TOP, so it caps the number of rows; combined with the
            // ORDER BY below, the newest evaluations come first.
            StringBuilder sql = new StringBuilder(string.Format(
                "select top {0} Mechanic.FactureNo,Mechanic.HName ,Mechanic .DName,OrderJudge .JudgeTime,JudgeType,OrderJudge .CustomJudgeContent,EvaluationContent,OrderJudge .ID from OrderJudge \r\n" +
                "   left join Mechanic on OrderJudge.OrderId =Convert(int,isnull(Mechanic.FontColor,'0'))",judgeCount
                ));

            if (startTime != null)
            {
                // This query has no earlier WHERE, so the range clause starts with WHERE here
                // instead of AND.
                sql.Append(" where JudgeTime>=@startTime and JudgeTime<=@endTime");
            }
            // The ORDER BY is appended after the optional WHERE so that it is always the last
            // clause.
            sql.Append(string.Format(" order by OrderJudge .ID desc"));
            SQLHelper h1 = new SQLHelper();
            using (SqlConnection Myconn = h1.getConnect())
            {
                using (SqlCommand cmd = new SqlCommand(sql.ToString(), Myconn))
                {
                    AddTimeParameters(cmd, startTime, endTime);
                    Myconn.Open();
                    using (IDataReader myReader = cmd.ExecuteReader())
                    {
                        List<OrderJudge> listInfo = new List<OrderJudge>();
                        while (myReader.Read())
                        {
                            // Because the join starts from OrderJudge, Mechanic fields may be
                            // DBNull, and ToString turns them into empty text. A DBNull JudgeType
                            // is read as 未指定, like the column's default 0.
                            listInfo.Add(new OrderJudge() { OrderJudgeId = (int)myReader["ID"], OrderCode = myReader["FactureNo"].ToString(), HName = myReader["HName"].ToString(), DName = myReader["DName"].ToString(), JudgeTime = Convert.ToDateTime(myReader["JudgeTime"]), Type = myReader["JudgeType"] is DBNull ? JudgeType.未指定 : (JudgeType)Enum.Parse(typeof(Model.JudgeType), myReader["JudgeType"].ToString()), Content = myReader["CustomJudgeContent"].ToString(), Detail = myReader["EvaluationContent"].ToString() });
                        }
                        // Enum.Parse on the numeric text maps by value; a number with no named
                        // member still parses, as that numeric JudgeType.
                        return listInfo;
                    }
                }
            }
        }

        //网络订单评价总评
        public DataTable SelectJudge(string startTime, string endTime)
        {
            // This SQL already has a WHERE, so the range below is added with AND, while the total
            // count gets its own WHERE.
            StringBuilder goodCountSql = new StringBuilder(string.Format(
               "select COUNT(*) from OrderJudge where JudgeType=1"));


            StringBuilder totalCountSql = new StringBuilder(string.Format(
               "select COUNT(*) from OrderJudge"));
            if (startTime != null)
            {
                goodCountSql.Append(" and JudgeTime>=@startTime and JudgeTime<=@endTime");           

                totalCountSql.Append(" where JudgeTime>=@startTime and JudgeTime<=@endTime");
            
            }
            SQLHelper h1 = new SQLHelper();
            using (SqlConnection Myconn = h1.getConnect())
            {
                // Both commands share this single open connection and run one after the other.
                Myconn.Open();
                using (SqlCommand goodCmd = new SqlCommand(goodCountSql.ToString(), Myconn))
                {
                    using (SqlCommand totalCmd = new SqlCommand(totalCountSql.ToString(), Myconn))
                    {
                        AddTimeParameters(goodCmd, startTime, endTime);
                        AddTimeParameters(totalCmd, startTime, endTime);
                        // Builds a one-row table with columns goodCount and totalCount. For
                        // example, 30 good evaluations out of 40 gives the row (30, 40). Any ratio
                        // is left to the caller, who must handle a total of 0.
                        return new DataTable() { Columns = { "goodCount","totalCount"}, Rows = { { goodCmd.ExecuteScalar(), totalCmd.ExecuteScalar() } } };
                    }
                }
            }
        }

        /// <summary>
        /// Adds both bounds or neither, matching the clause the callers append. The bounds are
        /// passed as text, so the server converts them when comparing with JudgeTime. Each command
        /// needs its own pair, which is why SelectJudge calls this once per command.
        /// </summary>
        private void AddTimeParameters(SqlCommand cmd, string startTime, string endTime)
        {
            if (startTime == null)
                return;
            cmd.Parameters.AddWithValue("@startTime", startTime);
            cmd.Parameters.AddWithValue("@endTime", endTime ?? string.Empty);
        }
    }
}
