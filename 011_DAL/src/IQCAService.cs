/*
 * Reads incoming quality-check records and related counts from SQL Server through SQLHelper,
 * writing the numeric and date arguments straight into each query's text. getIQCResult loads
 * header rows for a time range. fillIQCDetail then attaches detail rows to those same objects, so
 * it must receive the list that getIQCResult returned. The other lookups fetch one employee or one
 * order, test for internal-redo rows, and count ask-question rows. GetAllIQCPercentBasicInfo
 * creates one IQCPercent per operator, and FillIQCPercentAdvancedInfo is then called on each one
 * with the same range to add four more counts.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data.SqlClient;
using Model;
namespace DAL
{
    public class IQCAService
    {
        //得到时间范围内所有IQC记录
        public List<IncomingQC> getIQCResult(DateTime dtFrom, DateTime dtTo, int id=-1, int mid=-1, int operatorID=-1)
        {
            // The list starts empty, so a range with no matching rows returns an empty list, not
            // null.
            List<IncomingQC> result = new List<IncomingQC>();
            // The catch rethrows the exception it caught, so a failure never returns a partly
            // filled list.
            try
            {
              // Both date bounds are inclusive and are formatted into the SQL as ISO 8601 text,
              // whatever the culture. Any of id, mid or operatorID left at -1 adds no filter.
              string sql = string.Format("select ID,MID,QCtime,QCResult,OperatorID,IsNull(IsUpdate,0) IsUpdate,IsNull(FirstInputID,0) FirstInputID from TB_IncomingQC where QCtime>='{0:s}' and QCtime<='{1:s}'", dtFrom, dtTo);
              // Each filter adds its own AND clause. For example, id=5 with mid and operatorID
              // left at -1 adds only " and id=5".
              if(id!=-1)
                  sql=sql+" and id="+id;
              if(mid!=-1)
                  sql=sql+" and mid="+mid;
              if(operatorID!=-1)
                  sql=sql+" and OperatorID="+operatorID;

               // Disposing the connection at the end of the using block also closes it, including
               // when a read throws.
               SQLHelper h1 = new SQLHelper();
               using (SqlConnection Myconn = h1.getConnect())
               {
                   using (SqlCommand cmd = new SqlCommand(sql, Myconn))
                   {
                       Myconn.Open();
                       using (SqlDataReader myReader = cmd.ExecuteReader())
                       {
                           while(myReader.Read())
                           {
                            IncomingQC iQC = new IncomingQC();
                            // The direct casts need non-null int columns. IsUpdate and
                            // FirstInputID are wrapped in IsNull in the SQL, so a database null
                            // arrives here as 0 instead of failing the cast.
                            iQC.ID = (int)myReader["ID"];
                            iQC.MID = (int)myReader["MID"];
                            iQC.QCTime = (DateTime)myReader["QCtime"];
                            iQC.QCResult = (int)myReader["QCResult"];
                            iQC.IsUpdate = (int)myReader["IsUpdate"];
                            iQC.FirstInputID = (int)myReader["FirstInputID"];
                            // OperatorID is read with Convert.ToInt32, not a cast, so any numeric
                            // column type that converts to int is accepted.
                            iQC.OperatorID = Convert.ToInt32(myReader["OperatorID"]);
                            result.Add(iQC);
                           }
                       }
                    }
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
            return result;
        }
        //为IQC记录实现详细信息
        public int fillIQCDetail(List<IncomingQC> data)
        {
            // Counts the detail rows attached across all records, not the records that received
            // details.
            int result = 0;
            // Stopping here keeps an empty list from producing an "in (" clause with no values.
            if (data.Count == 0)
                return 0;
            try
            {
                // The left join keeps detail rows whose QCContent has no match in
                // StanderKindContent. Their Content then comes back as the placeholder text.
                string sql = "select INQCID ID,QCContent,IsNull(Content,'（无数据）') Content,IsQualified from TB_IncomingQCDetail a left join StanderKindContent b on a.QCContent=b.id where INQCID in (";
                foreach (IncomingQC IQC in data)
                {
                    // Each ID is followed by a comma. For IDs 3 and 7 the text ends "in (3,7,",
                    // and the Substring below drops the last comma to give "in (3,7)".
                    sql = sql + IQC.ID + ",";
                }
                sql = sql.Substring(0, sql.Length - 1) + ")";

                SQLHelper h1 = new SQLHelper();
                // Remembers the record of the previous row so that Find runs only when the INQCID
                // changes. The query has no ORDER BY, so rows for one record can arrive split up;
                // Find then simply runs again.
                IncomingQC curIQC=null;
                using (SqlDataReader myReader = h1.ExecuteReader(sql))
                {
                    while (myReader.Read())
                    {
                        IQCDetail d = new IQCDetail();
                        int tmpID = (int)myReader["ID"];
                        d.CID = (int)myReader["QCContent"];
                        d.Content = myReader["Content"].ToString();
                        d.IsQualified = (int)myReader["IsQualified"];
                        if (curIQC == null || curIQC.ID != tmpID)
                        {
                            // Each INQCID in the result came from an ID in data, so Find returns a
                            // record. If data holds the same ID twice, only the first matching
                            // object receives details.
                            curIQC = data.Find(r => r.ID == tmpID);
                            // An existing Detail list is kept and appended to, not replaced.
                            if (curIQC.Detail == null)
                                curIQC.Detail = new List<IQCDetail>();
                        }
                        curIQC.Detail.Add(d);
                        result++;
                    }
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
            return result;
        }

        //得到某个员工实例
        public Employ getSingleEmployById(int id)
        {
            // Collects every matching row so the count can be checked after the reader closes.
            List<Employ> result = new List<Employ>();
            string sql = string.Format("select OtherName,Dept from Employ where id={0}",id);
            try
            {
                SQLHelper h1 = new SQLHelper();
                using (SqlConnection Myconn = h1.getConnect())
                {
                    using (SqlCommand cmd = new SqlCommand(sql, Myconn))
                    {
                        Myconn.Open();
                        using (SqlDataReader myReader = cmd.ExecuteReader())
                        {
                            while(myReader.Read())
                            {
                                Employ e = new Employ();
                                // The ID is copied from the argument, because the query does not
                                // select it.
                                e.ID = id;
                                e.OtherName = myReader["OtherName"].ToString();
                                e.Dept = myReader["Dept"].ToString();
                                result.Add(e);
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
            // Exactly one matching row returns that employee. No row, or more than one, returns
            // null.
            if (result.Count == 1) 
                return result[0];
            else return null;
        }

        //得到某订单
        public Mechanic getSingleMechanicById(int mid)
        {
            // Only HName, Area and SendMan are filled in; the returned Mechanic's ID is not set.
            Mechanic result = new Mechanic();
            try
            {
               // IsNull replaces null columns with placeholder text, so none of the three fields
               // comes back empty because of a null.
               string sql = "select IsNull(HName,'（无数据）') hname,IsNull(Area,'（无数据）') area,IsNull(SendMan,'（无数据）') sendman from Mechanic where ID=" + mid;
                SQLHelper h1 = new SQLHelper();
                using (SqlDataReader myReader =h1.ExecuteReader(sql))
                {
                    // Only the first row is read. A missing order raises an exception naming mid,
                    // which the catch passes on.
                    if (myReader.Read())
                    {
                        result.HName = myReader["hname"].ToString();
                        result.Area = myReader["area"].ToString();
                        result.SendMan = myReader["sendman"].ToString();
                    }
                    else
                        throw new Exception("找不到订单号:"+mid+"的记录");
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
            return result;
        }
        //返回内返
        public bool IsExistsInnerRedo(int mid)
        {
            bool result = false;
            // top 1 is used because the method only needs to know whether any row exists.
            string sql = "select top 1 id from Internalredo where OrderId=" + mid;
            try
            {
                SQLHelper h1 = new SQLHelper();
                using (SqlDataReader myReader = h1.ExecuteReader(sql))
                {
                    if (myReader.Read())
                        result = true;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
            return result;
        }
        //返回askque的IsQC
        public object AskQueQC(int mid)
        {
            // ExecuteScalar returns the ISQC of the first joined row. It returns null when the
            // order has no AskQues row with a matching Dept, and DBNull when ISQC itself is null,
            // so callers must handle both and the object type.
            string sql = "select Dept.ISQC from AskQues join Dept on Dept.ID=AskQues.ComeProcedureID where AskQues.MID=" + mid;
                
            try
            {
                SQLHelper h1 = new SQLHelper();
                using (SqlConnection Myconn = h1.getConnect())
                {
                    Myconn.Open();
                    using (SqlCommand cmd = new SqlCommand(sql, Myconn))
                    {
                        return cmd.ExecuteScalar();
                    }
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        //返回该质检员所检订单的askque总数目
        public int GetAllAskQueQCByOperatorID(int operatorID)
        {
            // The IN subquery counts each askques row once, even if the order was inspected
            // several times by this operator.
            string sql = string.Format("select count(id) 'count' from askques where mid in (select mid from tb_incomingqc where operatorid={0})",operatorID);

            try
            {
                SQLHelper h1 = new SQLHelper();
                using (SqlConnection Myconn = h1.getConnect())
                {
                    Myconn.Open();
                    using (SqlCommand cmd = new SqlCommand(sql, Myconn))
                    {
                        // COUNT always returns one int row, 0 when nothing matches, so the cast
                        // holds.
                        return (int)cmd.ExecuteScalar();
                    }
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        //根据订单号返回此订单的推单次数
        public int GetAllAskQueQCByMechanicID(int MID)
        {
            // Counts every askques row for the single order mid.
            string sql = string.Format("select count(id) 'count' from askques where mid={0}", MID);
            try
            {
                SQLHelper h1 = new SQLHelper();
                using (SqlConnection Myconn = h1.getConnect())
                {
                    Myconn.Open();
                    using (SqlCommand cmd = new SqlCommand(sql, Myconn))
                    {
                        return (int)cmd.ExecuteScalar();
                    }
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        //得到时间范围内各人completenum,total等总数信息
        public List<IQCPercent> GetAllIQCPercentBasicInfo(DateTime dtFrom,DateTime dtTo)
        {
            // There is no try/catch here, so database errors reach the caller directly.
            List<IQCPercent> result = new List<IQCPercent>();
            // Returns one row per operator with the number of inspections in the range. Operators
            // with no inspections in the range get no IQCPercent.
            string sql = string.Format("select OperatorID,count(ID) Total from TB_IncomingQC where QCtime>='{0:s}' and QCtime<='{1:s}' group by OperatorID",dtFrom,dtTo);
            SQLHelper h1 = new SQLHelper();
            using (SqlDataReader myReader = h1.ExecuteReader(sql))
            {
                while(myReader.Read())
                {
                    IQCPercent p=new IQCPercent();
                    // QCID holds the operator's ID, which FillIQCPercentAdvancedInfo uses as its
                    // filter.
                    p.QCID = Convert.ToInt32(myReader["OperatorID"]);
                    p.Total = (int)myReader["Total"];
                    result.Add(p);
                }
            }
            return result;
        }
        //为已实例化的iqcpercent赋值advanced信息
        public void FillIQCPercentAdvancedInfo(IQCPercent iqcp, DateTime dtFrom, DateTime dtTo)
        {
            // Runs four separate COUNT queries for iqcp.QCID over the same inclusive range. Each
            // returns an int, so the casts hold.
            SQLHelper h1 = new SQLHelper();
            // Rows whose QCResult is 0, 1 or 2 go into PassedNum; any other value is left out.
            string sql = string.Format("select COUNT(id) 'PassedNum' from TB_IncomingQC where OperatorID={0} and (QCResult=0 or QCResult=1 or QCResult=2) and QCtime>='{1:s}' and QCtime<='{2:s}'", iqcp.QCID, dtFrom, dtTo);
            iqcp.PassedNum = (int)h1.ExecuteScalar(sql);

            // Counts InternalRedo rows for orders this operator inspected in the range. Through
            // IN, an order inspected twice contributes its redo rows only once.
            sql = string.Format("select COUNT(id) 'InnerReturnNum' from InternalRedo where OrderID in (select MID from TB_IncomingQC where OperatorID={0} and QCtime>='{1:s}' and QCtime<='{2:s}')",iqcp.QCID,dtFrom, dtTo);
            iqcp.InnerReturnNum = (int)h1.ExecuteScalar(sql);

            // Same as the AskQueNum query below but limited to rows whose source Dept has isqc=0,
            // so AskQueReturnNum never exceeds AskQueNum. The inner join leaves out AskQues rows
            // without a matching Dept in both counts.
            sql = string.Format("select COUNT(Dept.ID) from AskQues join Dept on Dept.ID=AskQues.ComeProcedureID where AskQues.MID in (select MID from TB_IncomingQC where OperatorID={0} and QCtime>='{1:s}' and QCtime<='{2:s}') and isqc=0",iqcp.QCID, dtFrom, dtTo);
            iqcp.AskQueReturnNum = (int)h1.ExecuteScalar(sql);

            sql = string.Format("select COUNT(Dept.ID) from AskQues join Dept on Dept.ID=AskQues.ComeProcedureID where AskQues.MID in (select MID from TB_IncomingQC where OperatorID={0} and QCtime>='{1:s}' and QCtime<='{2:s}')",iqcp.QCID, dtFrom,  dtTo);
            iqcp.AskQueNum = (int)h1.ExecuteScalar(sql);
        }
    }
}
