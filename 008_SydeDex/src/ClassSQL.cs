/*
 * Gives SydeDex its SQL Server access and manages the connection part of regedit.xml. The
 * connection string is resolved once into the static M_str_sqlcon, either from XMLRead's parse of
 * regedit.xml in the program folder or from a successful sqlState check, and getcon builds every
 * shared connection from it. The instance methods share one connection field: con_open and
 * con_close manage it, and Run borrows it when it is already open or opens and closes it around a
 * single call. CreateXml and writeXML store the server settings AES-encrypted.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using System.Windows.Forms;
using System.Xml;

namespace SydeDex
{
    /// <summary>
    /// 数据库访问（SqlClient）及 regedit.xml 的连接设置
    /// </summary>
    public class ClassSQL
    {
        /// <summary>
        /// 连接字符串。为空时取 regedit.xml（程序目录）中的设置。
        /// </summary>
        public static string M_str_sqlcon = "";
        /// <summary>
        /// 订单信息的打印项目（xmid, xmname）
        /// </summary>
        public static string select_xm = "select xmid,xmname from tb_xm where lxid='1'";
        /// <summary>
        /// regedit.xml 的节点，顺序即主程序按位置读取的顺序
        /// </summary>
        static readonly string[] xmlNodes = { "HardID", "User", "Pass", "IsShow", "IsSave", "Code", "PassWord", "DBKind", "SName", "DBName", "DBUser", "DBPass" };

        /// <summary>
        /// Connection shared by con_open, con_close and Run; gettable does not use it.
        /// </summary>
        SqlConnection con;

        static string ConStr()
        {
            // Once set, the cached string is reused. While it is still empty, each call tries
            // again, so a regedit.xml that appears later is picked up.
            if (M_str_sqlcon == "")
            {
                string path = Application.StartupPath + "/regedit.xml";
                // The file is parsed only if XMLRead has no string yet and the file exists.
                // Otherwise XMLRead's current value, possibly empty, is taken.
                if (XMLRead.SQLconn_str == "" && File.Exists(path))
                {
                    new XMLRead().xmlWAndR(path);
                }
                M_str_sqlcon = XMLRead.SQLconn_str;
            }
            return M_str_sqlcon;
        }

        public static SqlConnection getcon()
        {
            return new SqlConnection(ConStr());
        }

        public void con_open()
        {
            // A new connection is made only when none exists or the old one is Closed; an open
            // connection is left as it is.
            if (con == null || con.State == ConnectionState.Closed)
            {
                con = getcon();
                con.Open();
            }
        }

        public void con_close()
        {
            if (con != null && con.State != ConnectionState.Closed)
            {
                con.Close();
            }
        }

        /// <summary>
        /// 在已打开的连接上执行；连接未打开时临时打开，用完关闭
        /// </summary>
        T Run<T>(Func<SqlConnection, T> work)
        {
            // opened records whether Run itself opened the connection, so it closes only what it
            // opened. After con_open, several calls share one open connection until con_close.
            bool opened = con == null || con.State == ConnectionState.Closed;
            if (opened)
            {
                con_open();
            }
            try
            {
                return work(con);
            }
            finally
            {
                // The finally block closes the connection even when work throws; the exception
                // still reaches the caller.
                if (opened)
                {
                    con_close();
                }
            }
        }

        /// <summary>
        /// 读取器各用一个连接，关闭读取器即关闭其连接
        /// </summary>
        public SqlDataReader gettable(string sql)
        {
            // The reader gets a connection of its own because it outlives this call.
            // CommandBehavior.CloseConnection closes that connection when the caller closes the
            // reader.
            SqlConnection c = getcon();
            c.Open();
            return new SqlCommand(sql, c).ExecuteReader(CommandBehavior.CloseConnection);
        }

        public int getsqlcom(string sql)
        {
            return Run(c => new SqlCommand(sql, c).ExecuteNonQuery());
        }

        /// <summary>
        /// 第一行第一列，无结果时为 ""
        /// </summary>
        public string GetFirst(string sql)
        {
            // Convert.ToString turns both null (no rows) and DBNull into an empty string.
            return Convert.ToString(Run(c => new SqlCommand(sql, c).ExecuteScalar()));
        }

        public DataTable dt(string sql)
        {
            DataTable table = new DataTable();
            Run(c => new SqlDataAdapter(sql, c).Fill(table));
            return table;
        }

        public DataSet getDataSet(string sql, string table)
        {
            DataSet ds = new DataSet();
            Run(c => new SqlDataAdapter(sql, c).Fill(ds, table));
            return ds;
        }

        /// <summary>
        /// 下拉框填入表的第 col 列（按 SQL 的列序，从 1 起）
        /// </summary>
        public void cmbAdd(ComboBox cmb, string table, int col)
        {
            // col counts from 1: cmbAdd(cmb, "tb_xm", 2) fills the combo from the second column of
            // select *, which is index 1.
            Fill(cmb, dt("select * from " + table), col - 1);
        }

        /// <summary>
        /// 下拉框填入查询结果的第一列
        /// </summary>
        public void cmbAdd(ComboBox cmb, string sql)
        {
            Fill(cmb, dt(sql), 0);
        }

        static void Fill(ComboBox cmb, DataTable table, int col)
        {
            cmb.Items.Clear();
            foreach (DataRow row in table.Rows)
            {
                // Null cells are skipped, so the combo can hold fewer items than the table has
                // rows.
                if (row[col] != DBNull.Value)
                {
                    cmb.Items.Add(row[col].ToString());
                }
            }
        }

        /// <summary>
        /// 能连上时记下连接并返回 true；连不上时提示原因并返回 false
        /// </summary>
        public bool sqlState(string server, string uid, string pwd, string db)
        {
            // The builder quotes values that contain separators such as ';', so those values
            // cannot split the string.
            SqlConnectionStringBuilder sb = new SqlConnectionStringBuilder();
            sb.DataSource = server;
            sb.InitialCatalog = db;
            sb.UserID = uid;
            sb.Password = pwd;
            try
            {
                // The connection is opened only as a test and disposed at once.
                using (SqlConnection c = new SqlConnection(sb.ConnectionString))
                {
                    c.Open();
                }
            }
            catch (Exception ex)
            {
                // Any failure to open, such as a wrong server name or login, is shown to the user
                // and returned as false; M_str_sqlcon stays unchanged.
                MessageBox.Show(ex.Message);
                return false;
            }
            // Stored only after a successful open. From then on getcon uses these credentials and
            // regedit.xml is no longer read.
            M_str_sqlcon = sb.ConnectionString;
            return true;
        }

        /// <summary>
        /// 新建 regedit.xml，连接设置以 AES 加密
        /// </summary>
        public void CreateXml(string path, string server, string uid, string pwd, string db)
        {
            XmlDocument doc = new XmlDocument();
            doc.AppendChild(doc.CreateXmlDeclaration("1.0", "utf-8", ""));
            XmlElement item = doc.CreateElement("item");
            doc.AppendChild(item);
            // Elements are created in xmlNodes order, so DBName ends up as the tenth child (index
            // 9).
            foreach (string name in xmlNodes)
            {
                item.AppendChild(doc.CreateElement(name));
            }
            // These defaults are set only for a new file; writeXML on an existing file keeps these
            // nodes.
            item["IsShow"].InnerText = "Yes";
            item["IsSave"].InnerText = "No";
            item["DBKind"].InnerText = "Client";
            SetServer(item, server, uid, pwd, db);
            doc.Save(path);
        }

        /// <summary>
        /// 把连接设置写回 regedit.xml，其余节点不变
        /// </summary>
        public void writeXML(string path, string server, string uid, string pwd, string db)
        {
            // A missing file is created in full instead of edited.
            if (!File.Exists(path))
            {
                CreateXml(path, server, uid, pwd, db);
                return;
            }
            XmlDocument doc = new XmlDocument();
            // With no resolver, external resources named in the file are not fetched during Load.
            doc.XmlResolver = null;
            doc.Load(path);
            SetServer(doc["item"], server, uid, pwd, db);
            doc.Save(path);
        }

        /// <summary>
        /// Parameters map to nodes as server to SName, db to DBName, uid to DBUser and pwd to
        /// DBPass. Each value is encrypted separately.
        /// </summary>
        static void SetServer(XmlElement item, string server, string uid, string pwd, string db)
        {
            AES aes = new AES();
            item["SName"].InnerText = aes.Encrypt(server);
            item["DBName"].InnerText = aes.Encrypt(db);
            item["DBUser"].InnerText = aes.Encrypt(uid);
            item["DBPass"].InnerText = aes.Encrypt(pwd);
        }
    }
}
