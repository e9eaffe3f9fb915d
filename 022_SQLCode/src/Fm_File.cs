/*
 * Lets the user browse a server's drives and folders in a tree, pick an .mdf file, and hand its
 * path back to the owning Fm_AddDB form. At load, drive names from dbData.getDrive become root
 * nodes. Each drive or folder node gets a blank placeholder child, and BeforeExpand replaces it
 * with the listing that dbData.getFile returns for the node's Tag path. The four connection values
 * captured by the constructor go into every dbData call. Selecting an .mdf node enables OK, which
 * writes the path and sets flag on the owner before closing.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using SQLCode_business;

namespace SQLCode
{
    public partial class Fm_File : Form
    {
        string serverID;
        string username;
        string password;
        int method;

        public Fm_File(string serverID, string username, string password, int method)
        {
            InitializeComponent();
            this.serverID = serverID;
            this.username = username;
            this.password = password;
            this.method = method;
        }
        /// <summary>
        /// One dbData instance is shared by the load, drive-listing and folder-expansion calls.
        /// </summary>
        dbData dbData = new dbData();
        //窗口加载
        private void Fm_File_Load(object sender, EventArgs e)
        {
            try
            {
                this.Text = "定位数据库文件-" + dbData.getServer(serverID, username, password, method);
                GetTreeview(tvw_showfile);
                cmb_FType.Text = "数据库文件(*.mdf)";
            }
            catch (Exception ex)
            {
                MessageBox.Show("错误信息：" + ex.Message);
            }
        }
        //获取磁盘驱动器
        public void GetTreeview(TreeView treeview)
        {
            try
            {
                List<string> Drids = new List<string>();
                Drids = dbData.getDrive(serverID, username, password, method);
                for (int i = 0; i < Drids.Count; i++)
                {
                    TreeNode node = new TreeNode(Drids[i].ToString());
                    node.Text = Drids[i].ToString();
                    node.Tag = Drids[i].ToString();
                    tvw_showfile.Nodes.Add(node);
                    // The empty child makes the tree draw an expand marker before any folder query
                    // has run. BeforeExpand discards it.
                    node.Nodes.Add("");
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show("错误信息：" + ex.Message);
            }
        }
        //节点展开前
        private void tvw_showfile_BeforeExpand(object sender, TreeViewCancelEventArgs e)
        {
            try
            {
                TreeNode root = e.Node;
                // Clearing first removes the placeholder and any earlier listing, so each
                // expansion re-queries the server and children are not duplicated.
                root.Nodes.Clear();
                Getchild(root, root.Tag.ToString());
            }
            catch (Exception ex)
            {
                MessageBox.Show("错误信息：" + ex.Message);
            }
        }
        //获取子节点
        public void Getchild(TreeNode root, string path)
        {
            try
            {
                DataSet ds = new DataSet();
                ds = dbData.getFile(serverID, username, password, path, method);
                DataTable dtable = ds.Tables[0];
                for (int i = 0; i < dtable.Rows.Count; i++)
                {
                    // The node's Tag carries its full path down the tree. For example, path "D:"
                    // and Name "Data" give "D:\Data", and a file below it becomes "D:\Data\x.mdf".
                    string filePath = System.IO.Path.Combine(path + "\\", dtable.Rows[i]["Name"].ToString());
                    // Rows with a nonzero isFile are files and are dropped unless the extension is
                    // exactly ".mdf" (case-sensitive, so ".MDF" is skipped). Folders, where isFile
                    // is 0, are always kept.
                    if (Convert.ToByte(dtable.Rows[i]["isFile"]) != 0 && !System.IO.Path.GetExtension(filePath).Equals(".mdf"))
                    {
                        continue;
                    }
                    TreeNode FileNode = new TreeNode(dtable.Rows[i]["Name"].ToString());
                    FileNode.Tag = filePath;
                    root.Nodes.Add(FileNode);
                    // Only folders get a placeholder, so file nodes show no expand marker.
                    if (Convert.ToByte(dtable.Rows[i]["isFile"]) == 0)
                        FileNode.Nodes.Add("");
                }

            }
            catch (Exception ex)
            {
                MessageBox.Show("错误信息：" + ex.Message);
            }

        }
        //节点选中之后
        private void tvw_showfile_AfterSelect(object sender, TreeViewEventArgs e)
        {
            try
            {
                txt_path.Text = e.Node.Tag.ToString();
                // OK is enabled only for a Tag ending exactly in ".mdf". Picking a drive or folder
                // clears the name box and disables OK again.
                if (System.IO.Path.GetExtension(e.Node.Tag.ToString()).Equals(".mdf"))
                {
                    txt_FName.Text = e.Node.Text;
                    btn_true.Enabled = true;
                }
                else
                {
                    txt_FName.Text = "";
                    btn_true.Enabled = false;
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show("错误信息：" + ex.Message);
            }
        }
        //确定
        private void btn_true_Click(object sender, EventArgs e)
        {
            try
            {
                // The form must be shown with an Fm_AddDB owner. Any other owner makes the cast
                // throw, and a null owner fails on the next line; both errors land in the catch.
                Fm_AddDB fm_adddb = (Fm_AddDB)this.Owner;
                // txt_path holds the Tag that AfterSelect copied from the selected node.
                fm_adddb.path = txt_path.Text;
                
                fm_adddb.flag = true;
                this.Close();
            }
            catch (Exception ex)
            {
                MessageBox.Show("错误信息：" + ex.Message);
            }
        }

        private void btn_Cancel_Click(object sender, EventArgs e)
        {
            this.Close();
        }

    }
}
