/*
 * Fills the caller's table of send numbers with each send's kind label and customer name, using
 * one IN query on sendinfo and matching the results back by SendNum.
 */
namespace DAL
{
    using System;
    using System.Data;
    using System.Data.SqlClient;
    using System.Text;

    public class SendSelectorService
    {
        /// <summary>
        /// Adds the SendKindString and CustomName columns to the passed table and returns that same
        /// table. The table needs a SendNum column and must not already have these two columns.
        /// </summary>
        public DataTable getSendInfoBySendNum(DataTable data)
        {
            StringBuilder query = new StringBuilder("select SendNum,SendKind,CustomName from sendinfo where SendNum in (");
            for (int i = 0; i < (data.Rows.Count); ++i)
            {
                query.Append("'" + data.Rows[i]["SendNum"].ToString().Replace("'", "''") + "'");
                if (i < data.Rows.Count - 1)
                {
                    query.Append(",");
                }
            }
            query.Append(")");
            try
            {
                string[] KindString = new string[3] {"医院", "地区", "业务员"};
                data.Columns.Add("SendKindString");
                data.Columns.Add("CustomName");
                // With no rows the IN list would be empty, so the method returns before querying,
                // with the new columns already added.
                if (data.Rows.Count == 0)
                {
                    return data;
                }
                SQLHelper helper = new SQLHelper();
                SqlDataReader read = helper.ExecuteReader(query.ToString());
                try
                {
                    while (read.Read())
                    {
                        // Each result fills the first row with the same SendNum. A repeated
                        // SendNum in data leaves its later rows blank.
                        foreach (DataRow row in data.Rows)
                        {
                            if (row["SendNum"].ToString() == read["SendNum"].ToString())
                            {
                                // SendKind indexes the three labels, so it must be 0 to 2, e.g. 1
                                // picks the second label.
                                row["SendKindString"] = KindString[(int)read["SendKind"]];
                                row["CustomName"] = read["CustomName"].ToString();
                                break;
                            }
                        }
                    }
                }
                finally
                {
                    if (read != null)
                    {
                        read.Dispose();
                    }
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
            return data;
        }
    }
}
