/*
 * Collects a server name, authentication mode and credentials, then test-opens a SqlConnection to
 * master. On success it hides itself and opens Fm_Search modally with those values and a method
 * code: 0 for SQL Server login, 1 for integrated security. The method field is set by Conn_Sql and
 * also picks which Regedit.xml section readXml and writeXML use, so it reflects the last connect
 * attempt and starts at 0. When remember is checked, a first success creates the file with both
 * sections, and later successes rewrite only the current mode's section. At load, an existing file
 * fills the fields.
 */
using System;
using System.Data;
using System.Xml;
using System.IO;
using System.Data.SqlClient;
using System.Text;
using System.Windows.Forms;

namespace SQLCode
{
    public partial class Fm_Login : Form
    {
        public Fm_Login()
        {
            InitializeComponent();
        }
        //全局变量
        string XMLPath = Application.StartupPath + "\\" + "Regedit.xml";
        public string serverID;
        string userName;
        string psw;
        /// <summary>
        /// Holds the message from the most recent failed Conn_Sql. btn_conn_Click shows it.
        /// </summary>
        string error;
        /// <summary>
        /// 0 means SQL Server login and 1 means Windows integrated security.
        /// </summary>
        int method = 0;

        //窗口加载
        private void Fm_Login_Load(object sender, EventArgs e)
        {
            try
            {
                this.MaximizeBox = false;
                this.MinimizeBox = false;
                if (File.Exists(XMLPath))
                {
                    readXml(XMLPath);
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show("错误信息：" + ex.Message);
            }
        }
        //验证方式
        private void cmb_verified_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                // Windows mode fills a fixed login name and disables both credential boxes.
                // Conn_Sql treats any combo text other than the SQL Server label as integrated
                // security.
                if (cmb_verified.Text.Equals("Windows 身份验证"))
                {
                    txb_username.Text = "WORKSTATION-01\\Administrator";
                    txb_username.Enabled = false;
                    txb_password.Clear();
                    txb_password.Enabled = false;
                }
                else
                {
                    // Reloads the saved fields from the section chosen by method. Before any
                    // connect attempt that is the SqlServer section.
                    readXml(XMLPath);
                    txb_username.Enabled = true;
                    txb_password.Enabled = true;
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show("错误信息：" + ex.Message);
            }
        }
        //创建服务器登陆XML
        private void CreateXml(string XMLPath, string serverID, string username, string password)
        {
            try
            {
                // The writer creates or overwrites the file. Its root 用户 holds a SqlServer element
                // (server, user, password) and a Windows身份验证 element (server only), and both get
                // the same server name.
                XmlTextWriter tw = new XmlTextWriter(XMLPath, Encoding.UTF8);
                tw.Formatting = Formatting.Indented;
                tw.WriteStartDocument();
                tw.WriteStartElement("用户");
                //SQl Server验证方式
                tw.WriteStartElement("SqlServer");
                tw.WriteElementString("服务器名", serverID);
                tw.WriteElementString("用户名", username);
                tw.WriteElementString("密码", password);
                tw.WriteEndElement();
                //Windows验证方式
                tw.WriteStartElement("Windows身份验证");
                tw.WriteElementString("服务器名", serverID);
                tw.WriteEndElement();
                tw.Close();
            }
            catch (Exception ex)
            {
                MessageBox.Show("错误信息：" + ex.Message);
            }
        }
        //读取服务器登陆信息XML
        public void readXml(string XMLPath)
        {
            try
            {
                //xml文件
                XmlDocument doc = new XmlDocument();
                // With no resolver, Load does not fetch external DTDs or entities.
                doc.XmlResolver = null;
                //导入XML文件
                doc.Load(XMLPath);
                // If several matching sections exist, the last one wins. A missing child element
                // makes SelectSingleNode return null, the InnerText access throws, and the catch
                // reports it.
                if (method == 0)
                {
                    //读取SqlSever验证信息
                    foreach (XmlNode root in doc.SelectNodes("/用户/SqlServer"))
                    {
                        txb_serverID.Text = root.SelectSingleNode("服务器名").InnerText;
                        txb_username.Text = root.SelectSingleNode("用户名").InnerText;
                        txb_password.Text = root.SelectSingleNode("密码").InnerText;
                    }
                }
                else
                {
                    //读取windows验证信息
                    foreach (XmlNode root in doc.SelectNodes("/用户/Windows身份验证"))
                    {
                        txb_serverID.Text = root.SelectSingleNode("服务器名").InnerText;
                    }

                }
                
            }
            catch (Exception ex)
            {
                MessageBox.Show("错误信息：" + ex.Message);
            }
        }
        //修改服务器登陆信息XML
        public void writeXML(string XMLPath)
        {
            try
            {
                XmlDocument doc = new XmlDocument();
                doc.XmlResolver = null;
                doc.Load(XMLPath);
                XmlNode node;
                // Only the current mode's section is updated. The Windows section has only 服务器名,
                // so only the server name changes there. The caller checks that the file exists
                // first.
                if (method == 0)
                    node = doc.SelectSingleNode("/用户/SqlServer");
                else
                    node = doc.SelectSingleNode("/用户/Windows身份验证");
                //选中节点
                XmlNodeList nodes = node.ChildNodes;
                //得到子节点的值
                foreach (XmlNode root in nodes)
                {
                    XmlElement element = (XmlElement)root;
                    switch (root.Name)
                    {
                        case "服务器名":
                            element.InnerText = txb_serverID.Text;
                            break;
                        case "用户名":
                            element.InnerText = txb_username.Text;
                            break;
                        case "密码":
                            root.InnerText = txb_password.Text;
                            break;
                    }
                }
                // Saving rewrites the whole file, so the other section is kept as it was loaded.
                doc.Save(XMLPath);
            }
            catch (Exception ex)
            {
                MessageBox.Show("错误信息：" + ex.Message);
            }
        }
        //连接服务器
        public bool Conn_Sql()
        {
            // Returns true only when Open succeeds and reports ConnectionState.Open. Any exception
            // leaves false and fills error.
            bool flag = false;
            SqlConnectionStringBuilder builder = new SqlConnectionStringBuilder();
            builder.DataSource = txb_serverID.Text;
            builder.InitialCatalog = "master";
            if (cmb_verified.Text.Equals("SQL Server 身份验证"))
            {
                builder.Password = txb_password.Text;
                builder.UserID = txb_username.Text;
                // method is set before the connection is tried, so a failed attempt still changes
                // which XML section later reads and writes use.
                method = 0;  
            }
            else
            {
                builder.IntegratedSecurity = true;
                method = 1;
            }
            SqlConnection sqlConn = new SqlConnection(builder.ConnectionString);
            try
            {
                sqlConn.Open();
                if (sqlConn.State == ConnectionState.Open)
                {
                    flag = true;
                }
            }
            catch (Exception ex)
            {
                flag = false;
                error = "【"+ txb_serverID.Text + "】连接失败。错误信息：" + ex.Message;
            }
            return flag;
        }
        //连接按钮
        private void btn_conn_Click(object sender, EventArgs e)
        {
            // The values are captured before Conn_Sql runs, so Fm_Search and CreateXml get what
            // was typed at click time.
            serverID = txb_serverID.Text;
            userName = txb_username.Text;
            psw = txb_password.Text;

            if (Conn_Sql())
            {
                if (ckb_MPassword.Checked)
                {
                    // An existing file keeps its other section. A new file is written with the
                    // same server in both sections.
                    if (File.Exists(XMLPath))
                    {
                        writeXML(XMLPath);
                    }
                    else
                        CreateXml(XMLPath, serverID, userName, psw);
                }
                // ShowDialog blocks while Fm_Search is open. This hidden form closes only after
                // that window returns.
                this.Hide();
                Fm_Search FM_LS = new Fm_Search(serverID, userName, psw,method);
                FM_LS.ShowDialog();
                this.Close();
            }
            else
                MessageBox.Show(error);
        }

        private void btn_cancel_Click(object sender, EventArgs e)
        {
            // This close is not an ApplicationExitCall, so Fm_Login_FormClosing lets it through.
            this.Close();
        }

        //窗口关闭
        private void Fm_Login_FormClosing(object sender, FormClosingEventArgs e)
        {
            // Application.Exit called inside the query window is refused here, so that this hidden
            // form closes itself after it (btn_conn_Click): under Mono that call would dispose it
            // and leave Application.Run waiting.
            e.Cancel = e.CloseReason == CloseReason.ApplicationExitCall;
        }
    }
}
