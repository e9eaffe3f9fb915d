/*
 * Attaches a database from a data file picked on the server. The Add button opens a file picker
 * owned by this form, which reports back through the public path and flag fields. Each picked file
 * becomes a row in the upper grid, and the selected row's data file and any log file found beside
 * it are listed in the lower grid. ldfPath carries that log lookup's result to the confirm
 * handler, which attaches the selected database through dbData and reports the outcome to the
 * owning Fm_Search.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Windows.Forms;
using SQLCode_business;

namespace SQLCode
{
    public class Fm_AddDB : Form
    {
        private string serverID;//服务器名
        private string username;//用户名
        private string password;//密码

        private string dbname;//数据库名
        private string mdfname;//数据文件
        private int method; //验证方式
        private string ldfname;//日志文件
        /// <summary>
        /// Public so that the picker can write the chosen data file's full path here; btn_T_Click
        /// later overwrites it with the selected row's path.
        /// </summary>
        public string path;//数据文件完整路径

        private SplitContainer spc_db;
        private dbData dbData = new dbData();
        private Label lbl_db;
        private Panel pnl_second;
        private Panel pnl_First;
        private Button btn_add;
        private Button btn_del;
        private DataGridView dgv_D;
        private DataGridViewTextBoxColumn position;
        private DataGridViewTextBoxColumn Column2;
        private DataGridViewTextBoxColumn Column3;
        private DataGridViewTextBoxColumn Column4;
        private DataGridViewTextBoxColumn Column5;
        private DataGridViewTextBoxColumn Column1;
        private Label lbl_file;
        private Panel pnl_forth;
        private Button btn_C;
        private Button btn_T;
        private Button btn_M;
        private Panel pnl_third;
        private DataGridView dgv_F;
        private DataGridViewTextBoxColumn Column6;
        private DataGridViewTextBoxColumn Column7;
        private DataGridViewTextBoxColumn Column8;
        private DataGridViewTextBoxColumn Column9;
        /// <summary>
        /// Written by each fileexist call and read by btn_T_Click, so it always follows the
        /// database whose files were loaded last.
        /// </summary>
        private string ldfPath = null;
        public bool flag = false;
        
        private IContainer components = null;

        /// <summary>
        /// The connection settings are kept unchanged and passed on to Fm_File and to every dbData
        /// call.
        /// </summary>
        public Fm_AddDB(string serverID, string username, string password,int method)
        {
            this.InitializeComponent();
            this.serverID = serverID;
            this.username = username;
            this.password = password;
            this.method = method;
        }

        #region 组件事件
        private void btn_add_Click(object sender, EventArgs e)
        {
            try
            {
                // Owner is set to this form so the picker can reach it. path and flag are read
                // once the picker closes; flag is cleared first, as only a confirmed pick sets it.
                Fm_File fm_file = new Fm_File(this.serverID, this.username, this.password, this.method);
                fm_file.Owner = this;
                flag = false;
                fm_file.ShowDialog();
                if (flag)
                {
                    // For a pick of "D:\data\Sales.mdf", dbname is "Sales" and mdfname is
                    // "Sales.mdf". The new row holds the path, the name, the same name again for
                    // the attach-as column, and the login name as owner. Status and message stay
                    // empty unless an attach fails.
                    dbname = Path.GetFileNameWithoutExtension(path);
                    mdfname = Path.GetFileName(path);

                    AddRow(dgv_D, path, dbname, dbname, username);
                    // The lower grid is rebuilt for the current row in the same way
                    // dgv_D_SelectionChanged does it.
                    int d_index = dgv_D.CurrentRow.Index;
                    lbl_file.Text = "\"" + dgv_D.Rows[d_index].Cells[1].Value.ToString() + "\" 数据库详细信息";
                    dgv_F.Rows.Clear();
                    AddRow(dgv_F, Path.GetFileName(dgv_D.Rows[d_index].Cells[0].Value.ToString()), "数据", dgv_D.Rows[d_index].Cells[0].Value.ToString());
                    fileexist(dgv_D.Rows[d_index].Cells[0].Value.ToString());
                    // At least one row now exists, so removal is allowed.
                    btn_del.Enabled = true;
                }
            }
            catch (Exception exp)
            {
                MessageBox.Show("错误信息：" + exp.Message);
            }
        }


        /// <summary>
        /// Callers clear dgv_F and add the data-file row first, so any log row added here comes
        /// second.
        /// </summary>
        private void fileexist(string mdfpath)
        {
            try
            {
                // The log file is looked for in the data file's folder and named from the data
                // file's name plus "_log.LDF". For example, "D:\data\Sales.mdf" gives
                // "D:\data\Sales_log.LDF".
                ldfPath = mdfpath.Remove(mdfpath.LastIndexOf("\\")) + "\\" + Path.GetFileNameWithoutExtension(mdfpath) + "_log.LDF";
                //判断日志文件是否存在
                if (dbData.FileExeist(serverID, username, password, ldfPath,method) == 1)
                {
                    ldfname = Path.GetFileNameWithoutExtension(mdfpath) + "_log.LDF";
                    AddRow(dgv_F, ldfname, "日志", ldfPath);
                }
                else
                {
                    // Null means no log file was found (or btn_M_Click removed it). btn_T_Click
                    // passes this value on to the attach call as it stands.
                    ldfPath = null;
                }
            }
            catch (Exception exp)
            {
                MessageBox.Show("错误信息：" + exp.Message);
            }
        }

        // Adds a row whose cells hold their values before the row joins the grid, so the
        // SelectionChanged handlers that the first row raises can read them (Mono's Rows.Add
        // fills the cells only after adding the row).
        private static void AddRow(DataGridView grid, params object[] values)
        {
            DataGridViewRow row = new DataGridViewRow();
            row.CreateCells(grid, values);
            grid.Rows.Add(row);
        }

        private void dgv_D_SelectionChanged(object sender, EventArgs e)
        {
            try
            {
                // An empty grid is reached when btn_del removes the last row, and the label goes
                // back to its plain title.
                if (dgv_D.Rows.Count == 0)
                {
                    lbl_file.Text = "关联文件";
                }
                else
                {
                    lbl_file.Text = "\"" + dgv_D.Rows[dgv_D.CurrentRow.Index].Cells[1].Value.ToString() + "\" 数据库详细信息";
                    // The grid is cleared first so that it lists only the selected database's
                    // files.
                    dgv_F.Rows.Clear();
                    AddRow(dgv_F, Path.GetFileName(dgv_D.Rows[dgv_D.CurrentRow.Index].Cells[0].Value.ToString()), "数据", dgv_D.Rows[dgv_D.CurrentRow.Index].Cells[0].Value.ToString());
                    fileexist(dgv_D.Rows[dgv_D.CurrentRow.Index].Cells[0].Value.ToString());
                }
            }
            catch (Exception exp)
            {
                MessageBox.Show("错误信息：" + exp.Message);
            }
        }
        private void btn_del_Click(object sender, EventArgs e)
        {
            try
            {
                // The count check keeps CurrentRow from being used on an empty grid. After a
                // removal, the file list is reloaded for whichever row is then current.
                if (dgv_D.Rows.Count > 0)
                {
                    dgv_D.Rows.Remove(dgv_D.Rows[dgv_D.CurrentRow.Index]);
                    dgv_F.Rows.Clear();
                    if (dgv_D.Rows.Count > 0)
                    {
                        AddRow(dgv_F, Path.GetFileName(dgv_D.Rows[dgv_D.CurrentRow.Index].Cells[0].Value.ToString()), "数据", dgv_D.Rows[dgv_D.CurrentRow.Index].Cells[0].Value.ToString());
                        fileexist(dgv_D.Rows[dgv_D.CurrentRow.Index].Cells[0].Value.ToString());
                    }
                    else
                    {
                        // With no rows left, the button returns to the disabled state it starts
                        // with in InitializeComponent.
                        btn_del.Enabled = false;
                    }
                }
            }
            catch (Exception exp)
            {
                MessageBox.Show("错误信息：" + exp.Message);
            }
        }

        private void dgv_F_SelectionChanged(object sender, EventArgs e)
        {
            try
            {
                // Only rows with an .ldf extension enable btn_M, so the data file row cannot be
                // dropped. A cleared grid has no current row and disables it.
                if (dgv_F.CurrentRow != null && Path.GetExtension(dgv_F.Rows[dgv_F.CurrentRow.Index].Cells[0].Value.ToString()).ToLower().Equals(".ldf"))
                {
                    btn_M.Enabled = true;
                }
                else
                {
                    btn_M.Enabled = false;
                }
            }
            catch (Exception exp)
            {
                MessageBox.Show("错误信息：" + exp.Message);
            }
        }

        private void btn_M_Click(object sender, EventArgs e)
        {
            // btn_M is enabled only while a log row is selected, so CurrentRow is set here.
            dgv_F.Rows.Remove(dgv_F.Rows[dgv_F.CurrentRow.Index]);
            // Only the log row can be removed; the attach then goes without a log file.
            ldfPath = null;
        }
        private void btn_T_Click(object sender, EventArgs e)
        {
            // This cast sits outside the try, so the form's Owner must be a Fm_Search when
            // confirming.
            Fm_Search fm_search = (Fm_Search)this.Owner;
            try
            {
                // The selected row is the database attached. With no row left no name is given
                // and the server refuses the attach.
                dbname = dgv_D.CurrentRow == null ? null : dgv_D.CurrentRow.Cells[1].Value.ToString();
                path = dgv_D.CurrentRow == null ? null : dgv_D.CurrentRow.Cells[0].Value.ToString();
                dbData.AttachDBMExcute(serverID, username, password, dbname, path, ldfPath,method);
                // On success, the owner receives the attached database's name and a success mark
                // before the dialog closes.
                fm_search.nodeName = dbname;
                fm_search.success = true;
                this.Close();
            }
            catch (Exception exp)
            {
                // On failure, the selected row's status and message cells are filled in, the owner
                // gets a failure message, and the dialog still closes.
                if (dgv_D.CurrentRow != null)
                {
                    int d_index = dgv_D.CurrentRow.Index;
                    dgv_D.Rows[d_index].Cells[4].Value = "失败";
                    dgv_D.Rows[d_index].Cells[5].Value = exp.Message;
                }
                fm_search.message = "失败";
                MessageBox.Show( exp.Message);
                this.Close();
            }
        }
        private void btn_C_Click(object sender, EventArgs e)
        {
            this.Close();
        }
        #endregion
       
        #region 组件定义
        /// <summary>
        /// components is disposed only when disposing is true, meaning a call from Dispose() rather
        /// than from the finalizer.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && this.components != null)
            {
                this.components.Dispose();
            }
            base.Dispose(disposing);
        }
        /// <summary>
        /// Builds a horizontal split. The top half holds dgv_D, whose six read-only columns run
        /// path, name, attach-as, owner, status and message, matching cell indexes 0 to 5 used by
        /// the handlers. The bottom half holds dgv_F, with columns for file name, type, path and
        /// message, along with the log-remove, confirm and cancel buttons. btn_del and btn_M start
        /// disabled until rows make them usable.
        /// </summary>
        private void InitializeComponent()
        {
            this.spc_db = new System.Windows.Forms.SplitContainer();
            this.pnl_second = new System.Windows.Forms.Panel();
            this.btn_add = new System.Windows.Forms.Button();
            this.btn_del = new System.Windows.Forms.Button();
            this.pnl_First = new System.Windows.Forms.Panel();
            this.dgv_D = new System.Windows.Forms.DataGridView();
            this.position = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Column2 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Column3 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Column4 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Column5 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Column1 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.lbl_db = new System.Windows.Forms.Label();
            this.pnl_forth = new System.Windows.Forms.Panel();
            this.btn_C = new System.Windows.Forms.Button();
            this.btn_T = new System.Windows.Forms.Button();
            this.btn_M = new System.Windows.Forms.Button();
            this.pnl_third = new System.Windows.Forms.Panel();
            this.dgv_F = new System.Windows.Forms.DataGridView();
            this.Column6 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Column7 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Column8 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Column9 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.lbl_file = new System.Windows.Forms.Label();
            ((System.ComponentModel.ISupportInitialize)(this.spc_db)).BeginInit();
            this.spc_db.Panel1.SuspendLayout();
            this.spc_db.Panel2.SuspendLayout();
            this.spc_db.SuspendLayout();
            this.pnl_second.SuspendLayout();
            this.pnl_First.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgv_D)).BeginInit();
            this.pnl_forth.SuspendLayout();
            this.pnl_third.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgv_F)).BeginInit();
            this.SuspendLayout();
            // 
            // spc_db
            // 
            this.spc_db.Dock = System.Windows.Forms.DockStyle.Fill;
            this.spc_db.Location = new System.Drawing.Point(0, 0);
            this.spc_db.Name = "spc_db";
            this.spc_db.Orientation = System.Windows.Forms.Orientation.Horizontal;
            // 
            // spc_db.Panel1
            // 
            this.spc_db.Panel1.Controls.Add(this.pnl_second);
            this.spc_db.Panel1.Controls.Add(this.pnl_First);
            this.spc_db.Panel1.Controls.Add(this.lbl_db);
            // 
            // spc_db.Panel2
            // 
            this.spc_db.Panel2.Controls.Add(this.pnl_forth);
            this.spc_db.Panel2.Controls.Add(this.pnl_third);
            this.spc_db.Panel2.Controls.Add(this.lbl_file);
            this.spc_db.Size = new System.Drawing.Size(764, 637);
            this.spc_db.SplitterDistance = 282;
            this.spc_db.TabIndex = 0;
            // 
            // pnl_second
            // 
            this.pnl_second.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.pnl_second.Controls.Add(this.btn_add);
            this.pnl_second.Controls.Add(this.btn_del);
            this.pnl_second.Location = new System.Drawing.Point(0, 209);
            this.pnl_second.Name = "pnl_second";
            this.pnl_second.Size = new System.Drawing.Size(760, 74);
            this.pnl_second.TabIndex = 2;
            // 
            // btn_add
            // 
            this.btn_add.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btn_add.Location = new System.Drawing.Point(584, 46);
            this.btn_add.Name = "btn_add";
            this.btn_add.Size = new System.Drawing.Size(70, 25);
            this.btn_add.TabIndex = 8;
            this.btn_add.Text = "添加(A)...";
            this.btn_add.UseVisualStyleBackColor = true;
            this.btn_add.Click += new System.EventHandler(this.btn_add_Click);
            // 
            // btn_del
            // 
            this.btn_del.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btn_del.Enabled = false;
            this.btn_del.Location = new System.Drawing.Point(674, 45);
            this.btn_del.Name = "btn_del";
            this.btn_del.Size = new System.Drawing.Size(70, 25);
            this.btn_del.TabIndex = 7;
            this.btn_del.Text = "删除(R)";
            this.btn_del.UseVisualStyleBackColor = true;
            this.btn_del.Click += new System.EventHandler(this.btn_del_Click);
            // 
            // pnl_First
            // 
            this.pnl_First.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.pnl_First.Controls.Add(this.dgv_D);
            this.pnl_First.Location = new System.Drawing.Point(0, 24);
            this.pnl_First.Name = "pnl_First";
            this.pnl_First.Size = new System.Drawing.Size(761, 185);
            this.pnl_First.TabIndex = 1;
            // 
            // dgv_D
            // 
            this.dgv_D.AllowUserToAddRows = false;
            this.dgv_D.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill;
            this.dgv_D.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgv_D.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.position,
            this.Column2,
            this.Column3,
            this.Column4,
            this.Column5,
            this.Column1});
            this.dgv_D.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgv_D.Location = new System.Drawing.Point(0, 0);
            this.dgv_D.MultiSelect = false;
            this.dgv_D.Name = "dgv_D";
            this.dgv_D.ReadOnly = true;
            this.dgv_D.RowTemplate.Height = 23;
            this.dgv_D.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgv_D.Size = new System.Drawing.Size(761, 185);
            this.dgv_D.TabIndex = 2;
            this.dgv_D.SelectionChanged += new System.EventHandler(this.dgv_D_SelectionChanged);
            // 
            // position
            // 
            this.position.HeaderText = "MDF文件位置";
            this.position.Name = "position";
            this.position.ReadOnly = true;
            // 
            // Column2
            // 
            this.Column2.HeaderText = "数据库名称";
            this.Column2.Name = "Column2";
            this.Column2.ReadOnly = true;
            // 
            // Column3
            // 
            this.Column3.HeaderText = "附加为";
            this.Column3.Name = "Column3";
            this.Column3.ReadOnly = true;
            // 
            // Column4
            // 
            this.Column4.HeaderText = "所有者";
            this.Column4.Name = "Column4";
            this.Column4.ReadOnly = true;
            // 
            // Column5
            // 
            this.Column5.HeaderText = "状态";
            this.Column5.Name = "Column5";
            this.Column5.ReadOnly = true;
            // 
            // Column1
            // 
            this.Column1.HeaderText = "消息";
            this.Column1.Name = "Column1";
            this.Column1.ReadOnly = true;
            // 
            // lbl_db
            // 
            this.lbl_db.AutoSize = true;
            this.lbl_db.Location = new System.Drawing.Point(12, 9);
            this.lbl_db.Name = "lbl_db";
            this.lbl_db.Size = new System.Drawing.Size(113, 12);
            this.lbl_db.TabIndex = 0;
            this.lbl_db.Text = "要附加的数据库(D):";
            // 
            // pnl_forth
            // 
            this.pnl_forth.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
            this.pnl_forth.Controls.Add(this.btn_C);
            this.pnl_forth.Controls.Add(this.btn_T);
            this.pnl_forth.Controls.Add(this.btn_M);
            this.pnl_forth.Location = new System.Drawing.Point(4, 264);
            this.pnl_forth.Name = "pnl_forth";
            this.pnl_forth.Size = new System.Drawing.Size(754, 84);
            this.pnl_forth.TabIndex = 6;
            // 
            // btn_C
            // 
            this.btn_C.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btn_C.Location = new System.Drawing.Point(670, 50);
            this.btn_C.Name = "btn_C";
            this.btn_C.Size = new System.Drawing.Size(70, 25);
            this.btn_C.TabIndex = 4;
            this.btn_C.Text = "取消";
            this.btn_C.UseVisualStyleBackColor = true;
            this.btn_C.Click += new System.EventHandler(this.btn_C_Click);
            // 
            // btn_T
            // 
            this.btn_T.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btn_T.Location = new System.Drawing.Point(580, 50);
            this.btn_T.Name = "btn_T";
            this.btn_T.Size = new System.Drawing.Size(70, 25);
            this.btn_T.TabIndex = 3;
            this.btn_T.Text = "确定";
            this.btn_T.UseVisualStyleBackColor = true;
            this.btn_T.Click += new System.EventHandler(this.btn_T_Click);
            // 
            // btn_M
            // 
            this.btn_M.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btn_M.Enabled = false;
            this.btn_M.Location = new System.Drawing.Point(670, 20);
            this.btn_M.Name = "btn_M";
            this.btn_M.Size = new System.Drawing.Size(70, 25);
            this.btn_M.TabIndex = 2;
            this.btn_M.Text = "删除(M)";
            this.btn_M.UseVisualStyleBackColor = true;
            this.btn_M.Click += new System.EventHandler(this.btn_M_Click);
            // 
            // pnl_third
            // 
            this.pnl_third.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.pnl_third.Controls.Add(this.dgv_F);
            this.pnl_third.Location = new System.Drawing.Point(3, 36);
            this.pnl_third.Name = "pnl_third";
            this.pnl_third.Size = new System.Drawing.Size(756, 226);
            this.pnl_third.TabIndex = 5;
            // 
            // dgv_F
            // 
            this.dgv_F.AllowUserToAddRows = false;
            this.dgv_F.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill;
            this.dgv_F.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells;
            this.dgv_F.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgv_F.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.Column6,
            this.Column7,
            this.Column8,
            this.Column9});
            this.dgv_F.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgv_F.Location = new System.Drawing.Point(0, 0);
            this.dgv_F.Name = "dgv_F";
            this.dgv_F.RowTemplate.Height = 23;
            this.dgv_F.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgv_F.Size = new System.Drawing.Size(756, 226);
            this.dgv_F.TabIndex = 4;
            this.dgv_F.SelectionChanged += new System.EventHandler(this.dgv_F_SelectionChanged);
            // 
            // Column6
            // 
            this.Column6.HeaderText = "原始文件名";
            this.Column6.Name = "Column6";
            // 
            // Column7
            // 
            this.Column7.HeaderText = "文件类型";
            this.Column7.Name = "Column7";
            // 
            // Column8
            // 
            this.Column8.HeaderText = "当前文件路径";
            this.Column8.Name = "Column8";
            // 
            // Column9
            // 
            this.Column9.HeaderText = "消息";
            this.Column9.Name = "Column9";
            // 
            // lbl_file
            // 
            this.lbl_file.AutoSize = true;
            this.lbl_file.Location = new System.Drawing.Point(14, 16);
            this.lbl_file.Name = "lbl_file";
            this.lbl_file.Size = new System.Drawing.Size(59, 12);
            this.lbl_file.TabIndex = 0;
            this.lbl_file.Text = "关联文件:";
            // 
            // Fm_AddDB
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(764, 637);
            this.Controls.Add(this.spc_db);
            this.Name = "Fm_AddDB";
            this.Text = "附加数据库";
            this.spc_db.Panel1.ResumeLayout(false);
            this.spc_db.Panel1.PerformLayout();
            this.spc_db.Panel2.ResumeLayout(false);
            this.spc_db.Panel2.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.spc_db)).EndInit();
            this.spc_db.ResumeLayout(false);
            this.pnl_second.ResumeLayout(false);
            this.pnl_First.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgv_D)).EndInit();
            this.pnl_forth.ResumeLayout(false);
            this.pnl_third.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgv_F)).EndInit();
            this.ResumeLayout(false);

        }
        #endregion
    }
}
