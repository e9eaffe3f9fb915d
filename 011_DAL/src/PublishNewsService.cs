/*
 * Stores and reads published news items, their type names and their binary hypertext attachments.
 * Add and Update each write the news row in one batch that looks up the type by name and creates
 * it when absent; afterwards AddHyperTextData inserts the attachments on its own connection.
 * Update's batch first deletes the item's attachments, so a non-null HyperTextData replaces them,
 * while a null or empty one leaves the item with no attachments. SelectPublishNewsById runs two
 * SELECTs as one batch and reads the result tables by position.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Data;
using Model;
using System.Data.SqlClient;


namespace DAL
{
    public class PublishNewsService
    {
        public List<string> SelectPublishNewsType()
        {
            // Returns every type name in the order the server gives them; the query has no filter
            // or ORDER BY.
            string sql = string.Format("select Name from PublishNewsType");

            SQLHelper h1 = new SQLHelper();
            using (IDataReader myReader = h1.ExecuteReader(sql))
            {
                List<string> listInfo = new List<string>();
                while (myReader.Read())
                {
                    listInfo.Add(myReader["Name"].ToString());
                }
                return listInfo;
            }
        }

        public List<PublishNewsShot> SelectPublishNewsShot()
        {
            // Loads the ID, title and date of every news item, without filtering or sorting.
            string sql = string.Format("select ID, Title,PublishDate from PublishNews");

            SQLHelper h1 = new SQLHelper();
            using (IDataReader myReader = h1.ExecuteReader(sql))
            {
                List<PublishNewsShot> listInfo = new List<PublishNewsShot>();
                while (myReader.Read())
                {
                    listInfo.Add(new PublishNewsShot(){ Id =Convert.ToInt32(myReader["ID"]), PublicNewsDate =Convert.ToDateTime( myReader["PublishDate"]), Title = myReader["Title"].ToString() });
                }
                return listInfo;
            }
        }

        //通过Id查询一个信息
        public PublishNews SelectPublishNewsById(int Id)
        {
            string sql = string.Format("select PublishNews.ID,PublishNewsType.Name TypeName,Title,Content from PublishNews\r\n" +
            " left join PublishNewsType on PublishNews.TypeId=PublishNewsType.ID \r\n"+
            " where PublishNews.ID ={0}",Id);

            string sqlHyper = string.Format("select Data,Placeholder from PublishNewsHyperTextData where PublishNewsId={0}", Id);

            // The two statements run as one batch. The code reads the news row from Tables[0] and
            // its attachments from Tables[1], in statement order.
            string sqlAll = string.Format("{0} {1}", sql,sqlHyper);

            SQLHelper h1 = new SQLHelper();
            using (DataSet ds = h1.ExecuteDataSet(sqlAll))
            {
                PublishNews news = new PublishNews();
                DataTable dt = ds.Tables[0];
                // When no row matches, an empty PublishNews with default values is returned, and
                // attachments are not read.
                if (dt.Rows.Count > 0)
                {
                          
                        news.Id = Convert.ToInt32(dt.Rows[0]["ID"]);
                        news.Type = dt.Rows[0]["TypeName"].ToString();
                        news.Title = dt.Rows[0]["Title"].ToString();
                        news.Conent = dt.Rows[0]["Content"].ToString();

                        dt = ds.Tables[1];
                        List<PublishNewsHyperTextData> data = new List<PublishNewsHyperTextData>();
                        foreach (DataRow r in dt.Rows)
                        {
                            // Data is cast directly to byte[], so each stored attachment must hold
                            // non-null binary data.
                            data.Add(new PublishNewsHyperTextData() {  Data =(byte[])r["Data"], Placeholder = r["Placeholder"].ToString() });
                        }
                        news.HyperTextData = data;
                }
                return news;
            }
        }

        //添加一个信息
        public int Add(PublishNews model)
        {
            // The type is matched by name and created when absent. 0 serves as the "not found"
            // marker. The final SELECT @@IDENTITY returns the new news ID. PublicNewsDate is
            // passed as a parameter, each call gets a new Guid, and IsUpload starts
            // at 0.
            string sql = string.Format(
           "\r\ndeclare @typeId int \r\n" +
           "set @typeId=ISNULL((select top 1 ID from PublishNewsType where Name=@type),0) \r\n" +
           "if @typeId=0 \r\n" +
           " begin \r\n" +
           "  insert into PublishNewsType(Name) values(@type) \r\n" +
           "  set @typeId=@@identity \r\n" +
           " end \r\n" +
           "insert into PublishNews(PublishDate,TypeId ,Title ,Content ,OperateId,Guid,IsUpload) \r\n" +
           "values(@publishDate,@typeId,@title,@content,{0},'{1}',0) \r\n"+
           "select @@IDENTITY", 
           model.OperateId, Guid.NewGuid());

            SQLHelper h1 = new SQLHelper();
            int newsId;
            using (SqlConnection con = new SqlConnection(h1.ConnStr))
            {
                con.Open();
                using (SqlCommand cmd = new SqlCommand(sql, con))
                {
                    AddTextParameters(cmd, model);
                    cmd.Parameters.AddWithValue("@publishDate", model.PublicNewsDate);
                    // SELECT @@IDENTITY returns a numeric value rather than an int, so
                    // Convert.ToInt32 is used instead of a cast.
                    newsId = Convert.ToInt32(cmd.ExecuteScalar());
                }
            }
            // Attachments are inserted in a separate call after the news row exists, using its new
            // ID.
            if (model.HyperTextData != null)
            {
                AddHyperTextData(model.HyperTextData,newsId);
            }
            return newsId;          
        }

        //修改一个信息
        public int Update(PublishNews model)
        {
            // Resolves or creates the type in the same way as Add, sets IsUpload back to 0, leaves
            // PublishDate unchanged and deletes all of the item's attachments in the same batch.
            string sql = string.Format(
            "declare @typeId int\r\n " +
            "set @typeId=ISNULL((select top 1 ID from PublishNewsType where Name=@type),0)\r\n " +
            "if @typeId=0\r\n" +
            " begin \r\n" +
            "  insert into PublishNewsType(Name) values(@type)\r\n" +
            "  set @typeId=@@identity\r\n " +
            "end\r\n" +
            " update PublishNews set TypeId=@typeId ,Title=@title,Content=@content,OperateId={0},IsUpload=0 where ID ={1}\r\n"+
            " delete from PublishNewsHyperTextData where PublishNewsId={1}",
            model.OperateId, model.Id);

            SQLHelper h1 = new SQLHelper();
            using (SqlConnection con = new SqlConnection(h1.ConnStr))
            {
                con.Open();
                using (SqlCommand cmd = new SqlCommand(sql, con))
                {
                    AddTextParameters(cmd, model);
                    cmd.ExecuteNonQuery();
                }
            }
            if (model.HyperTextData != null)
            {
                // Returns the number of attachment rows inserted, for example 3 for three
                // attachments. When HyperTextData is null, it returns 1.
                return AddHyperTextData(model.HyperTextData, model.Id);
            }
            return 1;
        }

        /// <summary>
        /// Null strings are sent as empty text, so a null Type finds or creates a type whose name
        /// is empty.
        /// </summary>
        private void AddTextParameters(SqlCommand cmd, PublishNews model)
        {
            cmd.Parameters.AddWithValue("@type", model.Type ?? string.Empty);
            cmd.Parameters.AddWithValue("@title", model.Title ?? string.Empty);
            cmd.Parameters.AddWithValue("@content", model.Conent ?? string.Empty);
        }

        private int AddHyperTextData(List<PublishNewsHyperTextData> data,int publishNewsId)
        {
            // Returns 1 without touching the database, the same value Update uses when there are
            // no attachments.
            if (data == null || data.Count ==0)
                return 1;
            //添加超文本信息
            StringBuilder sqlAdd = new StringBuilder();
            SQLHelper h1 = new SQLHelper();
            using (SqlConnection con = new SqlConnection(h1.ConnStr))
            {
                con.Open();
                for (int i = 0; i < data.Count; i++)
                {
                    sqlAdd.Append(string.Format(" insert into PublishNewsHyperTextData(PublishNewsId,Kind,Data,Placeholder) values('{0}','0',{1},{2}) ",publishNewsId, string.Format("@data{0}",i), string.Format("@placeholder{0}",i)));
                }               
                using (SqlCommand cmd = new SqlCommand(sqlAdd.ToString(), con))
                {
                    for (int i = 0; i < data.Count; i++)
                    {
                        cmd.Parameters.Add(new SqlParameter(string.Format("@data{0}", i), data[i].Data));
                        cmd.Parameters.Add(new SqlParameter(string.Format("@placeholder{0}", i), data[i].Placeholder ?? string.Empty));
                    }
                    return cmd.ExecuteNonQuery();
                }
            }
        }

        /// <summary>
        /// Deletes the news row and then its attachments in one batch; the news type row is kept.
        /// </summary>
        public int Delete(int Id)
        {
           string sql = string.Format(" \r\n"+
           "  delete from PublishNews where ID={0}\r\n"+
           " delete from PublishNewsHyperTextData where PublishNewsId={0}",Id);

           SQLHelper h1 = new SQLHelper();
          return  h1.ExecuteNonQuery(sql);
        }
    }
}
