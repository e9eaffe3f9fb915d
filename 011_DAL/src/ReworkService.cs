/*
 * Reads and writes rework reasons, their classes and their bindings to procedures, building each
 * SQL statement as text and running it through SQLHelper. Text values go through escapeSql before
 * they are placed inside quotes, while numbers are joined into the SQL directly. Reasons and
 * classes are soft-deleted by setting IsDelete=1 unless a hard delete is asked for, and the reason
 * and class readers leave flagged rows out. A migration copies the legacy InterOuterReason table
 * into ReasonClass, ReasonReDo and ReasonProcedure. It also stores a SystemSet marker row, which
 * isImportable looks for to tell whether the import has already run.
 */
namespace DAL
{
    using System;
    using System.Data.SqlClient;
    using Model;
    using System.Collections.Generic;
    using System.Text;

    public class ReworkService
    {
        /// <summary>
        /// Doubles each single quote so the value cannot end the surrounding literal, e.g. it's
        /// becomes it''s. Null stays null, and string.Format later writes it as an empty string.
        /// </summary>
        private static string escapeSql(string value)
        {
            return value == null ? null : value.Replace("'", "''");
        }

        /// <summary>
        /// Builds one query from the filters, where -1 and an empty string mean no filter. A
        /// reasonID replaces the whole query, so it wins over the class and name filters.
        /// </summary>
        public List<ReworkReason> getReason(int ReasonClassID = -1, string ReasonName = "", int reasonID = -1)
        {
            List<ReworkReason> list = new List<ReworkReason>();
            string sql = "select a.ID,b.ReasonClass,a.Reason,IsNull(a.out,0) out,IsNull(a.inter,0) inter,a.Remark from ReasonReDo a left join ReasonClass b on b.ID=a.ClassID";
            if (ReasonClassID != -1)
            {
                sql += string.Format(" where a.ClassID={0}", ReasonClassID);
            }
            // With only a name given this adds the single where clause. If a class was also given,
            // the next block rebuilds the query.
            if (ReasonName != string.Empty)
            {
                sql += string.Format(" where a.Reason='{0}'", escapeSql(ReasonName));
            }
            // When both filters are set, the query is rebuilt from scratch with one where joined
            // by and, e.g. class 3 and name A give where a.ClassID=3 and a.Reason='A'.
            if (ReasonClassID != -1 && ReasonName != string.Empty)
            {
                sql = string.Format("select a.ID,b.ReasonClass,a.Reason,IsNull(a.out,0) out,IsNull(a.inter,0) inter,a.Remark from ReasonReDo a left join ReasonClass b on b.ID=a.ClassID where a.ClassID={0} and a.Reason='{1}'", ReasonClassID, escapeSql(ReasonName));

            }
            if (reasonID != -1)
            {
                sql = string.Format("select a.ID,b.ReasonClass,a.Reason,IsNull(a.out,0) out,IsNull(a.inter,0) inter,a.Remark from ReasonReDo a left join ReasonClass b on b.ID=a.ClassID where a.ID={0}", reasonID);
            }

            // The base select holds no where, so a match means a filter was added. Flagged rows
            // are hidden either way, e.g. getReason(2) ends in where a.ClassID=2 and
            // IsNull(a.IsDelete,0)<>1.
            if (sql.IndexOf("where") > 0)
            {
                sql = sql + " and IsNull(a.IsDelete,0)<>1";
            }
            else
            {
                sql = sql + " where IsNull(a.IsDelete,0)<>1";
            }
            try
            {
                SQLHelper helper = new SQLHelper();
                // The using block disposes the reader even when a cast inside the loop throws.
                using (SqlDataReader reader = helper.ExecuteReader(sql))
                {
                    while (reader.Read())
                    {
                        ReworkReason reason = new ReworkReason();
                        reason.ID = (int)reader["ID"];
                        // The left join leaves ReasonClass NULL for a reason without a class, and
                        // DBNull.ToString gives an empty string here.
                        reason.ReasonClass = reader["ReasonClass"].ToString();
                        reason.Reason = reader["Reason"].ToString();
                        // The cast requires an integer value. Every statement above maps NULL to 0.
                        reason.Inner = (int)reader["inter"];
                        reason.outer = (int)reader["out"];
                        reason.Remark = reader["Remark"].ToString();
                        list.Add(reason);
                    }
                }
                return list;
            }
            catch (Exception exception)
            {
                throw exception;
            }
        }
        /// <summary>
        /// Starts from non-deleted classes and narrows the result by id and name, both joined with
        /// and.
        /// </summary>
        public List<ReasonClass> getReasonClass(int id = -1, string className = null, bool selectDeleted = false)
        {
            List<ReasonClass> list = new List<ReasonClass>();
            string sql = "select ID,ReasonClass,Remark from ReasonClass where IsNull(IsDelete,0)<>1";
            if (id != -1)
            {
                sql = sql + " and ID=" + id;
            }
            if (className != null)
            {
                sql = sql + " and ReasonClass='" + escapeSql(className) + "'";

            }

            // SQL binds and before or, so this adds every flagged class to the result whatever id
            // or name was given.
            if (selectDeleted)
            {
                sql += " or IsNull(IsDelete,0)=1";
            }
            try
            {
                SQLHelper helper = new SQLHelper();
                using (SqlDataReader reader = helper.ExecuteReader(sql))
                {
                    while (reader.Read())
                    {
                        ReasonClass item = new ReasonClass();
                        item.ID = (int)reader["ID"];
                        item.ReasonClassName = reader["ReasonClass"].ToString();
                        item.Remark = reader["Remark"].ToString();
                        list.Add(item);
                    }
                }
            }
            catch (Exception exception)
            {
                throw exception;
            }
            return list;
        }
        /// <summary>
        /// Lists procedures with IsExist=0 together with their department, highest department ID
        /// first and by DOrder within each department.
        /// </summary>
        public List<Model.Procedure> getAllProcedure()
        {
            List<Model.Procedure> list = new List<Model.Procedure>();
            string sql = "select b.ID as PID,b.Name as 'procedure',c.ID as DID,c.DName as dept from NewDeptProcedure a inner join Dept b on a.PID=b.ID inner join NewDept c on a.NewDID=c.ID where b.IsExist=0 order by c.ID desc,b.DOrder";
            SQLHelper helper = new SQLHelper();
            try
            {
                using (SqlDataReader reader = helper.ExecuteReader(sql))
                {
                    while (reader.Read())
                    {
                        Model.Procedure item = new Model.Procedure();
                        item.PID = (int)reader["PID"];
                        item.PName = reader["procedure"].ToString();
                        item.DID = (int)reader["DID"];
                        item.DName = reader["dept"].ToString();
                        list.Add(item);
                    }
                }
            }
            catch (Exception exception)
            {
                throw exception;
            }
            return list;
        }
        /// <summary>
        /// Returns the procedures bound to every given reason. Each reason adds one exists clause,
        /// so two reasons keep only procedures linked to both.
        /// </summary>
        public List<Model.Procedure> getProcedureByReasonID(List<ReworkReason> reasons)
        {
            try
            {
                // An empty list returns null rather than an empty list. A null list throws here.
                if (reasons.Count < 1)
                    return null;
                SQLHelper helper = new SQLHelper();
                List<Model.Procedure> li = new List<Model.Procedure>();
                StringBuilder sb = new StringBuilder();
                // The join on ReasonProcedure d repeats a procedure once per binding, and distinct
                // folds those rows back to one.
                sb.Append("select distinct b.ID as PID,b.Name as 'procedure',c.ID as DID,c.DName as dept from NewDeptProcedure a inner join Dept b on a.PID=b.ID inner join NewDept c on a.NewDID=c.ID inner join ReasonProcedure d on d.procedureID=b.ID where b.IsExist=0");

                foreach (var item in reasons)
                {
                    sb.Append(" and exists (select null from reasonprocedure c where reasonid=" + item.ID + " and b.id=c.procedureid)");
                }
                //填充
                using (SqlDataReader reader = helper.ExecuteReader(sb.ToString()))
                {
                    while (reader.Read())
                    {
                        Model.Procedure obj = new Model.Procedure();
                        obj.PID = (int)reader["PID"];
                        obj.PName = reader["procedure"].ToString();
                        obj.DID = (int)reader["DID"];
                        obj.DName = reader["dept"].ToString();
                        li.Add(obj);
                    }
                    return li;
                }
            }
            catch (Exception except)
            {
                throw except;
            }
        }

        public int insertToReasonProcedure(ReasonProcedure binding)
        {
            // A null Remark is stored as an empty string. The IDs are written unquoted as numbers.
            string sql = string.Format(@"insert into ReasonProcedure(ReasonID,ProcedureID,Remark)values({0},{1},'{2}')", binding.ReasonID, binding.ProcedureID, binding.Remark == null ? "" : escapeSql(binding.Remark));
            SQLHelper helper = new SQLHelper();
            try
            {
                // Returns the row count from SQLHelper, which is 1 when the insert succeeds.
                return helper.ExecuteNonQuery(sql);
            }
            catch (Exception err)
            {
                throw err;
            }
        }

        public int insertToReasonClass(ReasonClass rc)
        {
            int result = 0;
            try
            {
                // A null name or remark comes back from escapeSql as null, which string.Format
                // writes as an empty quoted string.
                string sql = string.Format(@"insert into ReasonClass(ReasonClass,Remark) values('{0}','{1}')", escapeSql(rc.ReasonClassName), escapeSql(rc.Remark));
                SQLHelper helper = new SQLHelper();
                result = helper.ExecuteNonQuery(sql);
            }
            catch (Exception e)
            {
                throw e;
            }
            return result;
        }

        /// <summary>
        /// 更新返工原因（添加和修改）
        /// </summary>
        public int updateReason(ReworkReason reason, ReasonClass rc)
        {
            int result = 0;
            try
            {
                string sql;
                // An ID of -1 marks a new reason and inserts it. Any other ID updates that row's
                // class, text and both flags. Only rc.ID is taken from the class.
                if (reason.ID == -1)
                {
                    sql = string.Format(@"insert into ReasonReDo(ClassID,Reason,out,inter) values('{0}','{1}',{2},{3})", rc.ID, escapeSql(reason.Reason), reason.outer, reason.Inner);
                }
                else
                {
                    sql = string.Format(@"update ReasonReDo set ClassID={0},Reason='{1}',out={2},Inter={3} where ID={4}", rc.ID, escapeSql(reason.Reason), reason.outer, reason.Inner,reason.ID);
                }
                SQLHelper helper = new SQLHelper();
                result = helper.ExecuteNonQuery(sql);

            }
            catch (Exception e)
            {
                throw e;
            }
            return result;
        }

        /// <summary>
        /// 修改返工原因大类
        /// </summary>
        public int updateReasonClass(ReasonClass rc)
        {
            int result = 0;
            try
            {
                // Returns the number of changed rows, which is 0 when no class has rc.ID.
                string sql = string.Format(@"update ReasonClass set ReasonClass='{0}',Remark='{1}' where ID={2}", escapeSql(rc.ReasonClassName), escapeSql(rc.Remark), rc.ID);
                SQLHelper helper = new SQLHelper();
                result = helper.ExecuteNonQuery(sql);
            }
            catch (Exception e)
            {
                throw e;
            }
            return result;
        }
        /// <summary>
        /// 根据ID或reasonname删除返工原因
        /// </summary>
        public bool deleteReason(int id,string name = "",bool completelyDelete = false)
        {
            bool result = false;
            string sql;
            // completelyDelete removes the rows. Otherwise IsDelete=1 hides them from getReason.
            // Rows matching either the ID or the name are affected.
            if(completelyDelete)
            {
                sql = "delete from ReasonRedo where ID="+id+" or Reason='"+escapeSql(name)+"'";
            }
            else
            {
                sql = "update ReasonRedo set IsDelete=1 where ID=" + id + " or Reason='" + escapeSql(name) + "'";
            }
            
            try
            {
                SQLHelper helper = new SQLHelper();
                // Counts as success when at least one row changed, e.g. an ID and a name matching
                // two different rows give 2 and still true.
                if (helper.ExecuteNonQuery(sql) >= 1)
                {
                    result = true;
                }
            }
            catch (Exception e)
            {
                throw e;
            }
            return result;
        }
        /// <summary>
        /// 根据ID或name删除返工原因大类
        /// </summary>
        public bool deleteReasonClass(int id,string name="", bool completelyDelete = false)
        {
            bool result = false;
            string sql;
            if (completelyDelete)
            {
                sql = "delete from ReasonClass where ID=" + id + " or ReasonClass='"+escapeSql(name)+"'";
            }
            else
            {
                sql = "update ReasonClass set IsDelete=1 where ID=" + id + " or ReasonClass='" + escapeSql(name) + "'";
            }
            try
            {
                SQLHelper helper = new SQLHelper();
                // Only exactly one changed row counts as success, so a count of 0 or of 2 both
                // give false.
                if (helper.ExecuteNonQuery(sql) == 1)
                {
                    result = true;
                }
            }
            catch (Exception e)
            {
                throw e;
            }
            return result;
        }

        public bool deleteReasonProcedure(ReasonProcedure rp)
        {
            bool result = false;
            // Removes a binding only where both the reason ID and the procedure ID match.
            string sql = "delete from ReasonProcedure where ReasonID="+rp.ReasonID+" and ProcedureID="+rp.ProcedureID;
            try
            {
                SQLHelper helper = new SQLHelper();
                if(helper.ExecuteNonQuery(sql)==1)
                {
                    result = true;
                }
            }
            catch(Exception e)
            {
                throw e;
            }
            return result;
        }

        public bool deleteReasonProcedureByReasonID(int id)
        {
            bool result = false;
            string sql = "delete from ReasonProcedure where ReasonID=" + id;
            try
            {
                SQLHelper helper = new SQLHelper();
                // True only for exactly one removed row. A reason bound to three procedures loses
                // all three bindings but reports false.
                if (helper.ExecuteNonQuery(sql) == 1)
                {
                    result = true;
                }
            }
            catch (Exception e)
            {
                throw e;
            }
            return result;
        }

        /// <summary>
        /// Checks whether any record in the internal or the outer rework table refers to the
        /// reason, the table being picked by inner.
        /// </summary>
        public bool isExistsRelatedMechanic(int reasonID, bool inner)
        {
            try
            {
                string sql;
                if (inner)
                {
                    // top 1 is enough, since only the presence of a row matters.
                    sql = "select top 1 ReasonID from internalRedoReason where ReasonID=" + reasonID;
                }
                else
                {
                    sql = "select top 1 ReasonID from OutReDoReason where ReasonID=" + reasonID;
                }
                SQLHelper helper = new SQLHelper();
                if (helper.ExecuteDataTable(sql).Rows.Count ==0)
                {
                    return false;
                }
                return true;
            }
            catch(Exception )
            {
                return false;
            }
        }

        /// <summary>
        /// 根据旧的InterOuter表读取数据
        /// </summary>
        public List<OldDBReason> importOldDB()
        {
            List<OldDBReason> results = new List<OldDBReason>();
            try
            {
                // Reads every legacy row, including those with IsExit set, and leaves filtering to
                // the caller.
                string sql = "select * from InterOuterReason";
                SQLHelper helper = new SQLHelper();
                using (SqlDataReader reader = helper.ExecuteReader(sql))
                {
                    while (reader.Read())
                    {
                        OldDBReason old = new OldDBReason();
                        old.ReasonKind = reader["ReasonKind"].ToString();
                        old.ReasonDept = reader["ReasonDept"].ToString();
                        old.Reason = reader["Reason"].ToString();
                        // A NULL IsExit is read as 0.
                        old.IsExit = reader["IsExit"] == DBNull.Value ? 0 : (int)reader["IsExit"];
                        results.Add(old);
                    }
                }
            }
            catch(Exception e)
            {
                throw e;
            }


            return results;
        }

        /// <summary>
        /// 表数据迁移
        /// </summary>
        public bool executeSql()
        {
            // 导入旧原因并填充ReasonProcedure绑定表
            string sql = String.Format(@"declare @ClassID int 
set xact_abort on
begin tran
set @ClassID =Isnull((select top 1 ID from ReasonClass Where ReasonClass='旧原因大类' ),0)
if @ClassID <=0
begin
insert into ReasonClass (ReasonClass,IsDelete) values('旧原因大类',0)
set @ClassID=@@identity
end

insert into SystemSet(Kind,Value1)values('import','ReasonProcedure')

insert into ReasonReDo (ClassID,Reason,Out,Inter,IsDelete) 
(select ClassID  ,Reason,(Case when sum(a) >=1 then 1 else 0 end) ,(Case when sum(b) >=1 then 1 else 0 end ),0
from ( Select distinct  @ClassID ClassID,Reason,(Case ReasonKind when '外返' then 1 else 0 end) a,(Case ReasonKind when '内返' then 1 else 0 end) b  
	from InterOuterReason Where Isnull(IsExit,0)<>1  ) aa
group by ClassID,Reason )

insert into ReasonProcedure(ReasonID,ProcedureID) 
select rr.id, d.ID
from InterOuterReason ior join dept d on ior.ReasonDept=d.Name join ReasonReDo rr on rr.Reason=ior.Reason
commit tran");
            // xact_abort makes any failing statement roll back the whole batch, so the class,
            // marker, reasons and bindings are written together or not at all. Reasons are grouped
            // by text after distinct, e.g. a text listed under both kinds gets Out=1 and Inter=1.
            // Rows with IsExit=1 are skipped for reasons, but bindings join on reason text and
            // department name. This does not check the marker itself, so isImportable should be
            // called first.
            try
            {
                SQLHelper helper = new SQLHelper();
                // On success the SystemSet insert alone adds one row, so a committed batch gives a
                // positive count.
                if(helper.ExecuteNonQuery(sql)>0)
                {
                    return true;
                }
            }
            catch(Exception )
            {
                return false;
            }
            
            return false;
        }

        /// <summary>
        /// Reports false once executeSql has stored its SystemSet marker, and true otherwise.
        /// </summary>
        public bool isImportable()
        {
            bool importable = true;
            string sql = "select Value1 from SystemSet where kind='import' and Value1='ReasonProcedure'";
            SQLHelper helper = new SQLHelper();
            try
            {
                // Opens its own connection from getConnect, and the using blocks close it and the
                // command afterwards.
                using (SqlConnection conn = helper.getConnect())
                {
                    using (SqlCommand com = new SqlCommand(sql, conn))
                    {
                        conn.Open();
                        // ExecuteScalar returns null when no row matches, so any row means the
                        // import already ran.
                        if (com.ExecuteScalar() != null)
                        {
                            //说明有旧数据了
                            importable = false;
                        }
                    }
                }
            }
            catch (Exception e)
            {
                throw e;
            }
            return importable;
        }
    }
}
