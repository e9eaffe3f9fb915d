/*
 * Lets the user browse a SQL Server instance's databases in a tree and run typed SQL against a
 * chosen database, showing each result set in a grid or the affected-row count. The constructor
 * only stores the connection settings, and every dbData call is given them again. Load fetches the
 * database list, builds the tree from it and binds the same list to the database combo box.
 * Database nodes load their tables when expanded, right-clicks attach the attach or detach menu by
 * tree level, and F5 or the run image runs the query.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using SQLCode_business;
using System.Data.SqlClient;

namespace SQLCode
{
    public partial class Fm_Search : Form
    {
        /// <summary>
        /// Nothing here calls dbData; the first call happens in the Load handler, whose errors end
        /// in a message box.
        /// </summary>
        public Fm_Search(string serverID, string username, string password, int method)
        {
            InitializeComponent();
            this.serverID = serverID;
            this.username = username;
            this.password = password;
            this.method = method;
        }

        //连接时的设置
        #region
        string serverID;        //服务器名
        string username;        //用户名
        string password;        //密码
        /// <summary>
        /// Set from the combo box each time a query runs, not at construction.
        /// </summary>
        string dbname;          //数据库名
        /// <summary>
        /// Passed unchanged to every dbData call alongside the server and login.
        /// </summary>
        int method;             //连接方式
        #endregion

        #region
        //创建一个保存数据库名的链表
        List<string> dblist = new List<string>();
        //创建一个保存数据库表名的链表
        List<string> dtlist = new List<string>();
        //为treeview添加一个根节点
        TreeNode secNode = new TreeNode("数据库");
        /// <summary>
        /// Written for every database node while the tree is built, and read by the attach handler
        /// as the text of the node it adds.
        /// </summary>
        public string nodeName;
        /// <summary>
        /// One instance serves the whole form; each call receives the connection settings rather
        /// than keeping them.
        /// </summary>
        dbData dbData = new dbData();
        #endregion

        /// <summary>
        /// 界面装载事件
        /// </summary>
        #region 
        private void SearchDev_Load(object sender, EventArgs e)
        {
            try
            {
                // Must run before GetTreeview, which sorts this list into the tree; the combo box
                // is then bound to the same list.
                dblist = dbData.GetDB(serverID, username, password, method);

                GetTreeview(trv_dbshow);

                cmb_selectdb.DataSource = dblist;
                // Preselects master, so queries go there unless the user picks or types another
                // name.
                cmb_selectdb.SelectedItem = "master";
            }
            catch (Exception ea) { MessageBox.Show("错误信息：" + ea.Message); }
        }
        #endregion

        /// <summary>
        /// 界面加载时加载树形树
        /// </summary>
        #region
        public void GetTreeview(TreeView treeview)
        {
            try
            {
                string version = dbData.getVersion(serverID, username, password, method);
                // For server "srv" and user "sa", the root reads "srv(SQL Server " followed by the
                // reported version, " - sa)".
                TreeNode treenode = new TreeNode(serverID + "(SQL Server " + version + " - " + username + ")");
                trv_dbshow.Nodes.Add(treenode);
                secNode.Name = "数据库";
                // secNode is a field so the attach handler can later add new databases under this
                // same node.
                treenode.Nodes.Add(secNode);
                //向数据库对象里面加入一个新的数据库对象系统数据库
                TreeNode fristNode = new TreeNode("系统数据库");
                secNode.Nodes.Add(fristNode);
                trv_dbshow.Nodes[0].Expand();
                secNode.Expand();
                //创建系统数据库和用户数据库两个
                List<string> list1 = new List<string>();
                List<string> list2 = new List<string>();
                //判断一个数据库是为系统数据库还是用户数据库
                for (int i = 0; i < dblist.Count; i++)
                {
                    // Exact, case-sensitive match on four names; for a list master, model, tempdb,
                    // msdb, Shop, the first four go under the system folder and Shop directly
                    // under the database node.
                    if (dblist[i].Equals("master") || dblist[i].Equals("model") || dblist[i].Equals("tempdb") || dblist[i].Equals("msdb"))
                    {
                        list1.Add(dblist[i].ToString());
                    }
                    else
                        list2.Add(dblist[i].ToString());
                }
                //为系统数据库设置相应的节点
                for (int i = 0; i < list1.Count; i++)
                {
                    // Each database node gets an empty placeholder child so the tree draws an
                    // expander; BeforeExpand swaps it for the table list.
                    TreeNode node = new TreeNode(list1[i].ToString());
                    node.Text = list1[i].ToString();
                    fristNode.Nodes.Add(node);
                    nodeName = list1[i].ToString();
                    //添加临时节点
                    node.Nodes.Add("");
                }
                for (int i = 0; i < list2.Count; i++)
                {
                    TreeNode node = new TreeNode(list2[i].ToString());
                    node.Text = list2[i].ToString();
                    secNode.Nodes.Add(node);
                    nodeName = dblist[i].ToString();
                    //添加临时节点
                    node.Nodes.Add("");
                }
            }
            catch (Exception e) { MessageBox.Show("错误信息：" + e.Message); }
        }
        #endregion

        /// <summary>
        /// 当treeView项展开时加载子数据库连接
        /// </summary>
        #region
        private void trv_dbshow_BeforeExpand(object sender, TreeViewCancelEventArgs e)
        {
            try
            {
                // Levels are 0 server, 1 the database node, 2 the system folder and user
                // databases, 3 system databases and tables; this test lets every database load its
                // tables but skips the system folder, whose children are already there.
                if ((e.Node.Level >= 2) && !e.Node.Text.Equals("系统数据库"))
                {
                    TreeNode node = e.Node;
                    // Clearing drops the placeholder or tables loaded earlier, so each expansion
                    // rereads from the server and never lists a table twice.
                    node.Nodes.Clear();
                    
                        try
                        {
                            GetChildNote(node, node.Text);

                        }
                        catch
                        {
                            // A failed first load is tried once more; if that also fails, the
                            // outer handler shows the error.
                            GetChildNote(node, node.Text);
                        }
                    
                }
            }
            catch (Exception e1) { MessageBox.Show("错误信息：" + e1.Message); }
        }
        #endregion

        /// <summary>
        /// 加载子数据库
        /// </summary>
        #region
        public void GetChildNote(TreeNode node, string nodeName)
        {
            // The list is replaced on every call and only read by the loop below.
            dtlist = dbData.GetTab(serverID, username, password, nodeName,method);
            for (int i = 0; i < dtlist.Count; i++)
            {
                TreeNode note = new TreeNode(dtlist[i].ToString());
                note.Text = dtlist[i].ToString();
                node.Nodes.Add(note);
            }
        }
        #endregion

        /// <summary>
        /// 鼠标抬起事件，根据选择的树形节点加载相应的上下文菜单
        /// </summary>
        #region
        private void trv_dbshow_MouseUp(object sender, MouseEventArgs e)
        {
            if (e.Button == MouseButtons.Right)
            {
                Point clickPoint = new Point(e.X, e.Y);
                TreeNode curPoint = trv_dbshow.GetNodeAt(e.X, e.Y);
                // The clicked node is selected, since the menus act on the selected node. A click
                // beside every node gets no menu.
                if (curPoint == null) return;
                trv_dbshow.SelectedNode = curPoint;
                // Level 1 holds only the database node, which gets the attach menu; a level-2 node
                // other than the system folder is a user database and gets the detach menu, while
                // system databases at level 3 get none.
                if (trv_dbshow.SelectedNode.Level == 1)
                {
                    // The menu is set on the node itself and stays there for later right-clicks on
                    // it.
                    trv_dbshow.SelectedNode.ContextMenuStrip = CMS_Add;
                }
                else
                    if ((!trv_dbshow.SelectedNode.Text.Equals("系统数据库")) && (trv_dbshow.SelectedNode.Level == 2))
                    {
                        trv_dbshow.SelectedNode.ContextMenuStrip = CMS_Del;
                    }
            }
        }
        #endregion

        /// <summary>
        /// 判断SQL执行的结果显示
        /// </summary>
        #region
        private void showResult()
        {
            try
            {
                // Whitespace-only input runs nothing and only shows a message box.
                if (txt_WritrSQl.Text.Trim() != string.Empty)
                {
                    // The combo box text is used, so a typed database name works as well as a
                    // picked one.
                    dbname = cmb_selectdb.Text;
                    DataSet dt = new DataSet();
                    // Cleared so a message from an earlier run does not linger next to new
                    // results.
                    lbl_message.Text = "";
                    try
                    {
                        // Both result tabs are removed and only the one that fits the outcome is
                        // added back. No tab is selected first: Mono's TabControl fails to remove
                        // the selected tab while a control on it (a result grid) holds the focus.
                        tc_show.SelectedIndex = -1;
                        tc_show.TabPages.Remove(tp_message);
                        tc_show.TabPages.Remove(tp_show);
                        dt = dbData.ExecuteQuery(serverID, username, password, txt_WritrSQl.Text.Trim(), dbname,method);

                        // No result sets means the message tab reports the rows the statements
                        // affected, counted while ExecuteQuery ran them.
                        if (dt.Tables.Count < 1)
                        {
                            tc_show.TabPages.Add(tp_message);
                            tc_show.SelectedIndex = 1;
                            lbl_message.Text = dt.ExtendedProperties["RecordsAffected"] + "行受影响";
                        }

                        else
                        {
                            try
                            {
                                tc_show.TabPages.Add(tp_show);
                                // Old result pages are dropped so only this run's tables remain.
                                tc_db.TabPages.Clear();

                                // For a batch with two SELECT statements, two tables come back and
                                // two pages appear, Page1 "表1" and Page2 "表2", each filled by a
                                // grid docked to it.
                                for (int i = 0; i < dt.Tables.Count; i++)
                                {
                                    TabPage view = new TabPage();
                                    view.Name = "Page" + (i + 1).ToString();
                                    view.Text = "表" + (i + 1).ToString();
                                    tc_db.Controls.Add(view);
                                    DataGridView datagridview1 = new DataGridView();
                                    datagridview1.DataSource = dt.Tables[i];
                                    view.Controls.Add(datagridview1);
                                    datagridview1.Dock = DockStyle.Fill;
                                }
                            }
                            catch { };
                        }
                    }
                    catch (SqlException ex)
                    {
                        // Server errors are shown on the message tab instead of a dialog; the label
                        // keeps sizing itself to its text (this and later messages), wrapping at 300.
                        tc_show.TabPages.Add(tp_message);
                        lbl_message.MaximumSize = new Size(300, 0);
                        lbl_message.Text = ex.Message;

                    }
                }
                else MessageBox.Show("您还没有输入语句！");
            }
            catch (Exception e) { MessageBox.Show("错误信息：" + e.Message); }
        }
        #endregion

        /// <summary>
        /// 数据集错误事件
        /// </summary>
        #region
        private void Data_show_DataError(object sender, DataGridViewDataErrorEventArgs e)
        {
            try
            {

            }
            catch (Exception ex) { throw new Exception(ex.Message); }
        }
        #endregion

        /// <summary>
        /// 执行按钮
        /// </summary>
        #region
        private void pcb_run_Click(object sender, EventArgs e)
        {
            // showResult catches its own errors; anything that still escapes is dropped here.
            try { showResult(); }
            catch { }
        }

        private void Fm_Search_KeyUp(object sender, KeyEventArgs e)
        {
            // Works while the SQL text box has focus because the form sets KeyPreview and sees
            // keys first.
            if (e.KeyCode == Keys.F5)
            {
                showResult();
            }
        }

        #endregion

        /// <summary>
        /// Cleared before each attach dialog opens; public so the dialog can set them.
        /// </summary>
        public bool success = false;
        public string message = "";
        /// <summary>
        /// 更改当前选择选项后为控件触发的事件
        /// </summary>

        private void CMS_Add_ItemClicked(object sender, ToolStripItemClickedEventArgs e)
        {
            try
            {
                Fm_AddDB fmaddDB = new Fm_AddDB(serverID, username, password, method);
                fmaddDB.Owner = this;
                success = false; message = "";
                fmaddDB.ShowDialog();
                // A node is added only when the dialog reports success and the message is not
                // "失败"; it gets a placeholder child so it expands like the others.
                if (success && !message.Equals("失败"))
                {
                    TreeNode node = new TreeNode();
                    node.Text = nodeName;
                    secNode.Nodes.Add(node);
                    node.Nodes.Add("");
                }
            }
            catch (Exception ea) { MessageBox.Show("错误信息：" + ea.Message); }
        }

        private void CMS_Del_ItemClicked(object sender, ToolStripItemClickedEventArgs e)
        {
            try
            {
                // The selected node is the one just right-clicked, since MouseUp selected it; its
                // text is the database name passed on. The node leaves the tree only on a -1
                // result, any other value leaves it in place, and exceptions are shown without the
                // prefix other handlers use.
                if (dbData.DeleteDBExcute(serverID, username, password, trv_dbshow.SelectedNode.Text, method) == -1)
                {
                    trv_dbshow.SelectedNode.Remove();
                    trv_dbshow.Refresh();
                }
            }
            catch (System.Exception ex)
            {
                MessageBox.Show(ex.Message);
            }
        }

        #region
        private void Fm_Search_FormClosing(object sender, FormClosingEventArgs e)
        {
            // Closing this window quits the whole program, not just this form. Application.Exit
            // closes this form again (reason ApplicationExitCall); Mono does not guard against
            // that second call, so it is not repeated.
            if (e.CloseReason != CloseReason.ApplicationExitCall)
            {
                Application.Exit();
            }
        }
        #endregion
    }
}
