namespace ReworkManage
{
    partial class FrmRework
    {
        /// <summary>
        /// 必需的设计器变量。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 清理所有正在使用的资源。
        /// </summary>
        /// <param name="disposing">如果应释放托管资源，为 true；否则为 false。</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows 窗体设计器生成的代码

        /// <summary>
        /// 设计器支持所需的方法 - 不要修改
        /// 使用代码编辑器修改此方法的内容。
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(FrmRework));
            this.gbClass = new System.Windows.Forms.GroupBox();
            this.tvReasonClass = new System.Windows.Forms.TreeView();
            this.cmdReasonDgv = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.tsmiDeleteReason = new System.Windows.Forms.ToolStripMenuItem();
            this.gbSelectedprocedure = new System.Windows.Forms.GroupBox();
            this.tvSelectedprocedure = new System.Windows.Forms.TreeView();
            this.gbAllprocedure = new System.Windows.Forms.GroupBox();
            this.tvAllprocedure = new System.Windows.Forms.TreeView();
            this.cmsAllProcedure = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.tsmiBind = new System.Windows.Forms.ToolStripMenuItem();
            this.ssInfo = new System.Windows.Forms.StatusStrip();
            this.toolStripStatusLabel1 = new System.Windows.Forms.ToolStripStatusLabel();
            this.cmsReasonTree = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.tsmiAdd = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmiEdit = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmiMoveTo = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmiDelete = new System.Windows.Forms.ToolStripMenuItem();
            this.cmsSelectedProcedure = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.tsmiDeBind = new System.Windows.Forms.ToolStripMenuItem();
            this.msMenu = new System.Windows.Forms.MenuStrip();
            this.tsmiOptions = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmiNoDialog = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmiAutoExpand = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmiAPControl = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmiAPExpandAll = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmiAPCollpse = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmiData = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmiImportFromOldDB = new System.Windows.Forms.ToolStripMenuItem();
            this.dgvReason = new System.Windows.Forms.DataGridView();
            this.colClass = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colReason = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colchkInner = new System.Windows.Forms.DataGridViewCheckBoxColumn();
            this.colchkOuter = new System.Windows.Forms.DataGridViewCheckBoxColumn();
            this.colbtnDelete = new System.Windows.Forms.DataGridViewButtonColumn();
            this.gbReason = new System.Windows.Forms.GroupBox();
            this.ilIcons = new System.Windows.Forms.ImageList(this.components);
            this.gbClass.SuspendLayout();
            this.cmdReasonDgv.SuspendLayout();
            this.gbSelectedprocedure.SuspendLayout();
            this.gbAllprocedure.SuspendLayout();
            this.cmsAllProcedure.SuspendLayout();
            this.ssInfo.SuspendLayout();
            this.cmsReasonTree.SuspendLayout();
            this.cmsSelectedProcedure.SuspendLayout();
            this.msMenu.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvReason)).BeginInit();
            this.gbReason.SuspendLayout();
            this.SuspendLayout();
            // 
            // gbClass
            // 
            this.gbClass.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left)));
            this.gbClass.Controls.Add(this.tvReasonClass);
            this.gbClass.Location = new System.Drawing.Point(12, 28);
            this.gbClass.Name = "gbClass";
            this.gbClass.Size = new System.Drawing.Size(200, 609);
            this.gbClass.TabIndex = 0;
            this.gbClass.TabStop = false;
            this.gbClass.Text = "原因分类";
            // 
            // tvReasonClass
            // 
            this.tvReasonClass.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.tvReasonClass.Location = new System.Drawing.Point(6, 20);
            this.tvReasonClass.Name = "tvReasonClass";
            this.tvReasonClass.Size = new System.Drawing.Size(188, 577);
            this.tvReasonClass.TabIndex = 0;
            this.tvReasonClass.NodeMouseDoubleClick += new System.Windows.Forms.TreeNodeMouseClickEventHandler(this.tvReasonClass_NodeMouseDoubleClick);
            this.tvReasonClass.NodeMouseClick += new System.Windows.Forms.TreeNodeMouseClickEventHandler(this.tvReasonClass_NodeMouseDoubleClick);
            this.tvReasonClass.MouseDown += new System.Windows.Forms.MouseEventHandler(this.tvAllprocedure_MouseDown);
            // 
            // cmdReasonDgv
            // 
            this.cmdReasonDgv.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsmiDeleteReason});
            this.cmdReasonDgv.Name = "cmdReasonDgv";
            this.cmdReasonDgv.Size = new System.Drawing.Size(101, 26);
            // 
            // tsmiDeleteReason
            // 
            this.tsmiDeleteReason.Name = "tsmiDeleteReason";
            this.tsmiDeleteReason.Size = new System.Drawing.Size(100, 22);
            this.tsmiDeleteReason.Text = "删除";
            this.tsmiDeleteReason.Click += new System.EventHandler(this.tsmiDeleteReason_Click);
            // 
            // gbSelectedprocedure
            // 
            this.gbSelectedprocedure.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.gbSelectedprocedure.Controls.Add(this.tvSelectedprocedure);
            this.gbSelectedprocedure.Location = new System.Drawing.Point(766, 28);
            this.gbSelectedprocedure.Name = "gbSelectedprocedure";
            this.gbSelectedprocedure.Size = new System.Drawing.Size(200, 609);
            this.gbSelectedprocedure.TabIndex = 2;
            this.gbSelectedprocedure.TabStop = false;
            this.gbSelectedprocedure.Text = "已绑定工序";
            // 
            // tvSelectedprocedure
            // 
            this.tvSelectedprocedure.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.tvSelectedprocedure.Location = new System.Drawing.Point(6, 20);
            this.tvSelectedprocedure.Name = "tvSelectedprocedure";
            this.tvSelectedprocedure.Size = new System.Drawing.Size(188, 577);
            this.tvSelectedprocedure.TabIndex = 0;
            this.tvSelectedprocedure.MouseDown += new System.Windows.Forms.MouseEventHandler(this.tvAllprocedure_MouseDown);
            // 
            // gbAllprocedure
            // 
            this.gbAllprocedure.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.gbAllprocedure.Controls.Add(this.tvAllprocedure);
            this.gbAllprocedure.Location = new System.Drawing.Point(972, 28);
            this.gbAllprocedure.Name = "gbAllprocedure";
            this.gbAllprocedure.Size = new System.Drawing.Size(200, 603);
            this.gbAllprocedure.TabIndex = 3;
            this.gbAllprocedure.TabStop = false;
            this.gbAllprocedure.Text = "全部工序";
            // 
            // tvAllprocedure
            // 
            this.tvAllprocedure.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.tvAllprocedure.Location = new System.Drawing.Point(6, 20);
            this.tvAllprocedure.Name = "tvAllprocedure";
            this.tvAllprocedure.Size = new System.Drawing.Size(188, 577);
            this.tvAllprocedure.TabIndex = 0;
            this.tvAllprocedure.NodeMouseDoubleClick += new System.Windows.Forms.TreeNodeMouseClickEventHandler(this.tvAllprocedure_NodeMouseDoubleClick);
            this.tvAllprocedure.MouseDown += new System.Windows.Forms.MouseEventHandler(this.tvAllprocedure_MouseDown);
            // 
            // cmsAllProcedure
            // 
            this.cmsAllProcedure.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsmiBind});
            this.cmsAllProcedure.Name = "cmsAllProcedure";
            this.cmsAllProcedure.Size = new System.Drawing.Size(209, 26);
            // 
            // tsmiBind
            // 
            this.tsmiBind.Name = "tsmiBind";
            this.tsmiBind.Size = new System.Drawing.Size(208, 22);
            this.tsmiBind.Text = "绑定该工序到选中的原因";
            this.tsmiBind.Click += new System.EventHandler(this.tsmiBind_Click);
            // 
            // ssInfo
            // 
            this.ssInfo.GripStyle = System.Windows.Forms.ToolStripGripStyle.Visible;
            this.ssInfo.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.toolStripStatusLabel1});
            this.ssInfo.Location = new System.Drawing.Point(0, 646);
            this.ssInfo.Name = "ssInfo";
            this.ssInfo.Size = new System.Drawing.Size(1184, 22);
            this.ssInfo.TabIndex = 4;
            // 
            // toolStripStatusLabel1
            // 
            this.toolStripStatusLabel1.Name = "toolStripStatusLabel1";
            this.toolStripStatusLabel1.Size = new System.Drawing.Size(50, 17);
            this.toolStripStatusLabel1.Text = "tsslInfo";
            // 
            // cmsReasonTree
            // 
            this.cmsReasonTree.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsmiAdd,
            this.tsmiEdit,
            this.tsmiMoveTo,
            this.tsmiDelete});
            this.cmsReasonTree.Name = "cmsReasonTree";
            this.cmsReasonTree.Size = new System.Drawing.Size(134, 92);
            // 
            // tsmiAdd
            // 
            this.tsmiAdd.Name = "tsmiAdd";
            this.tsmiAdd.Size = new System.Drawing.Size(133, 22);
            this.tsmiAdd.Text = "新增...";
            this.tsmiAdd.Visible = false;
            // 
            // tsmiEdit
            // 
            this.tsmiEdit.Name = "tsmiEdit";
            this.tsmiEdit.Size = new System.Drawing.Size(133, 22);
            this.tsmiEdit.Text = "修改名称...";
            this.tsmiEdit.Visible = false;
            // 
            // tsmiMoveTo
            // 
            this.tsmiMoveTo.Name = "tsmiMoveTo";
            this.tsmiMoveTo.Size = new System.Drawing.Size(133, 22);
            this.tsmiMoveTo.Text = "移动到...";
            this.tsmiMoveTo.Visible = false;
            // 
            // tsmiDelete
            // 
            this.tsmiDelete.Name = "tsmiDelete";
            this.tsmiDelete.Size = new System.Drawing.Size(133, 22);
            this.tsmiDelete.Text = "删除";
            this.tsmiDelete.Click += new System.EventHandler(this.tsmiDelete_Click);
            // 
            // cmsSelectedProcedure
            // 
            this.cmsSelectedProcedure.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsmiDeBind});
            this.cmsSelectedProcedure.Name = "cmsSelectedProcedure";
            this.cmsSelectedProcedure.Size = new System.Drawing.Size(125, 26);
            // 
            // tsmiDeBind
            // 
            this.tsmiDeBind.Name = "tsmiDeBind";
            this.tsmiDeBind.Size = new System.Drawing.Size(124, 22);
            this.tsmiDeBind.Text = "解除绑定";
            this.tsmiDeBind.Click += new System.EventHandler(this.tsmiDeBind_Click);
            // 
            // msMenu
            // 
            this.msMenu.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsmiOptions,
            this.tsmiAPControl,
            this.tsmiData});
            this.msMenu.Location = new System.Drawing.Point(0, 0);
            this.msMenu.Name = "msMenu";
            this.msMenu.Size = new System.Drawing.Size(1184, 25);
            this.msMenu.TabIndex = 6;
            this.msMenu.Text = "menuStrip1";
            // 
            // tsmiOptions
            // 
            this.tsmiOptions.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsmiNoDialog,
            this.tsmiAutoExpand});
            this.tsmiOptions.Name = "tsmiOptions";
            this.tsmiOptions.Size = new System.Drawing.Size(62, 21);
            this.tsmiOptions.Text = "选项(&O)";
            // 
            // tsmiNoDialog
            // 
            this.tsmiNoDialog.CheckOnClick = true;
            this.tsmiNoDialog.Name = "tsmiNoDialog";
            this.tsmiNoDialog.Size = new System.Drawing.Size(168, 22);
            this.tsmiNoDialog.Text = "不显示对话框(&M)";
            // 
            // tsmiAutoExpand
            // 
            this.tsmiAutoExpand.Checked = true;
            this.tsmiAutoExpand.CheckOnClick = true;
            this.tsmiAutoExpand.CheckState = System.Windows.Forms.CheckState.Checked;
            this.tsmiAutoExpand.Name = "tsmiAutoExpand";
            this.tsmiAutoExpand.Size = new System.Drawing.Size(168, 22);
            this.tsmiAutoExpand.Text = "自动展开节点";
            this.tsmiAutoExpand.Visible = false;
            // 
            // tsmiAPControl
            // 
            this.tsmiAPControl.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsmiAPExpandAll,
            this.tsmiAPCollpse});
            this.tsmiAPControl.Name = "tsmiAPControl";
            this.tsmiAPControl.Size = new System.Drawing.Size(132, 21);
            this.tsmiAPControl.Text = "全部工序视图控制(&V)";
            // 
            // tsmiAPExpandAll
            // 
            this.tsmiAPExpandAll.Name = "tsmiAPExpandAll";
            this.tsmiAPExpandAll.ShortcutKeys = ((System.Windows.Forms.Keys)((System.Windows.Forms.Keys.E | System.Windows.Forms.Keys.Alt)));
            this.tsmiAPExpandAll.Size = new System.Drawing.Size(204, 22);
            this.tsmiAPExpandAll.Text = "展开所有节点(&E)";
            this.tsmiAPExpandAll.Click += new System.EventHandler(this.tsmiAPExpandAll_Click);
            // 
            // tsmiAPCollpse
            // 
            this.tsmiAPCollpse.Name = "tsmiAPCollpse";
            this.tsmiAPCollpse.ShortcutKeys = ((System.Windows.Forms.Keys)((System.Windows.Forms.Keys.C | System.Windows.Forms.Keys.Alt)));
            this.tsmiAPCollpse.Size = new System.Drawing.Size(204, 22);
            this.tsmiAPCollpse.Text = "收起所有节点(&C)";
            this.tsmiAPCollpse.Click += new System.EventHandler(this.tsmiAPCollpse_Click);
            // 
            // tsmiData
            // 
            this.tsmiData.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsmiImportFromOldDB});
            this.tsmiData.Name = "tsmiData";
            this.tsmiData.Size = new System.Drawing.Size(61, 21);
            this.tsmiData.Text = "数据(&D)";
            // 
            // tsmiImportFromOldDB
            // 
            this.tsmiImportFromOldDB.Name = "tsmiImportFromOldDB";
            this.tsmiImportFromOldDB.Size = new System.Drawing.Size(172, 22);
            this.tsmiImportFromOldDB.Text = "从旧数据库导入(&I)";
            this.tsmiImportFromOldDB.Click += new System.EventHandler(this.tsmiImportFromOldDB_Click);
            // 
            // dgvReason
            // 
            this.dgvReason.AllowUserToDeleteRows = false;
            this.dgvReason.AllowUserToResizeRows = false;
            this.dgvReason.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.dgvReason.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill;
            this.dgvReason.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvReason.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.colClass,
            this.colReason,
            this.colchkInner,
            this.colchkOuter,
            this.colbtnDelete});
            this.dgvReason.ContextMenuStrip = this.cmdReasonDgv;
            this.dgvReason.Location = new System.Drawing.Point(6, 20);
            this.dgvReason.Name = "dgvReason";
            this.dgvReason.RowTemplate.Height = 23;
            this.dgvReason.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgvReason.Size = new System.Drawing.Size(525, 583);
            this.dgvReason.TabIndex = 1;
            this.dgvReason.CellClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgvReason_CellClick);
            this.dgvReason.CellValueChanged += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgvReason_CellValueChanged);
            this.dgvReason.RowsAdded += new System.Windows.Forms.DataGridViewRowsAddedEventHandler(this.dgvReason_RowsAdded);
            this.dgvReason.SelectionChanged += new System.EventHandler(this.dgvReason_SelectionChanged);
            this.dgvReason.KeyDown += new System.Windows.Forms.KeyEventHandler(this.dgvReason_KeyDown);
            // 
            // colClass
            // 
            this.colClass.DataPropertyName = "ReasonClass";
            this.colClass.FillWeight = 20F;
            this.colClass.HeaderText = "大类";
            this.colClass.Name = "colClass";
            // 
            // colReason
            // 
            this.colReason.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.colReason.DataPropertyName = "Reason";
            this.colReason.FillWeight = 50F;
            this.colReason.HeaderText = "原因";
            this.colReason.Name = "colReason";
            // 
            // colchkInner
            // 
            this.colchkInner.DataPropertyName = "Inner";
            this.colchkInner.FalseValue = "0";
            this.colchkInner.FillWeight = 10F;
            this.colchkInner.HeaderText = "内返";
            this.colchkInner.Name = "colchkInner";
            this.colchkInner.TrueValue = "1";
            // 
            // colchkOuter
            // 
            this.colchkOuter.DataPropertyName = "Outer";
            this.colchkOuter.FalseValue = "0";
            this.colchkOuter.FillWeight = 10F;
            this.colchkOuter.HeaderText = "外返";
            this.colchkOuter.Name = "colchkOuter";
            this.colchkOuter.TrueValue = "1";
            // 
            // colbtnDelete
            // 
            this.colbtnDelete.FillWeight = 10F;
            this.colbtnDelete.HeaderText = "删除";
            this.colbtnDelete.Name = "colbtnDelete";
            this.colbtnDelete.Text = "删除";
            this.colbtnDelete.UseColumnTextForButtonValue = true;
            // 
            // gbReason
            // 
            this.gbReason.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.gbReason.Controls.Add(this.dgvReason);
            this.gbReason.Location = new System.Drawing.Point(218, 28);
            this.gbReason.Name = "gbReason";
            this.gbReason.Size = new System.Drawing.Size(537, 609);
            this.gbReason.TabIndex = 7;
            this.gbReason.TabStop = false;
            this.gbReason.Text = "返工原因";
            // 
            // ilIcons
            // 
            this.ilIcons.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("ilIcons.ImageStream")));
            this.ilIcons.TransparentColor = System.Drawing.Color.Transparent;
            this.ilIcons.Images.SetKeyName(0, "important");
            // 
            // FrmRework
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(1184, 668);
            this.Controls.Add(this.ssInfo);
            this.Controls.Add(this.msMenu);
            this.Controls.Add(this.gbClass);
            this.Controls.Add(this.gbAllprocedure);
            this.Controls.Add(this.gbSelectedprocedure);
            this.Controls.Add(this.gbReason);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MainMenuStrip = this.msMenu;
            this.Name = "FrmRework";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "返工原因定义";
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.FrmRework_FormClosed);
            this.Load += new System.EventHandler(this.ReworkManage_Load);
            this.gbClass.ResumeLayout(false);
            this.cmdReasonDgv.ResumeLayout(false);
            this.gbSelectedprocedure.ResumeLayout(false);
            this.gbAllprocedure.ResumeLayout(false);
            this.cmsAllProcedure.ResumeLayout(false);
            this.ssInfo.ResumeLayout(false);
            this.ssInfo.PerformLayout();
            this.cmsReasonTree.ResumeLayout(false);
            this.cmsSelectedProcedure.ResumeLayout(false);
            this.msMenu.ResumeLayout(false);
            this.msMenu.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvReason)).EndInit();
            this.gbReason.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.GroupBox gbClass;
        private System.Windows.Forms.GroupBox gbSelectedprocedure;
        private System.Windows.Forms.GroupBox gbAllprocedure;
        private System.Windows.Forms.TreeView tvReasonClass;
        private System.Windows.Forms.TreeView tvSelectedprocedure;
        private System.Windows.Forms.TreeView tvAllprocedure;
        private System.Windows.Forms.ContextMenuStrip cmsAllProcedure;
        private System.Windows.Forms.ToolStripMenuItem tsmiBind;
        private System.Windows.Forms.StatusStrip ssInfo;
        private System.Windows.Forms.ToolStripStatusLabel toolStripStatusLabel1;
        private System.Windows.Forms.ContextMenuStrip cmsReasonTree;
        private System.Windows.Forms.ToolStripMenuItem tsmiDelete;
        private System.Windows.Forms.ToolStripMenuItem tsmiAdd;
        private System.Windows.Forms.ContextMenuStrip cmdReasonDgv;
        private System.Windows.Forms.ToolStripMenuItem tsmiDeleteReason;
        private System.Windows.Forms.ToolStripMenuItem tsmiEdit;
        private System.Windows.Forms.ToolStripMenuItem tsmiMoveTo;
        private System.Windows.Forms.ContextMenuStrip cmsSelectedProcedure;
        private System.Windows.Forms.ToolStripMenuItem tsmiDeBind;
        private System.Windows.Forms.MenuStrip msMenu;
        private System.Windows.Forms.ToolStripMenuItem tsmiOptions;
        private System.Windows.Forms.ToolStripMenuItem tsmiNoDialog;
        private System.Windows.Forms.DataGridView dgvReason;
        private System.Windows.Forms.DataGridViewTextBoxColumn colClass;
        private System.Windows.Forms.DataGridViewTextBoxColumn colReason;
        private System.Windows.Forms.DataGridViewCheckBoxColumn colchkInner;
        private System.Windows.Forms.DataGridViewCheckBoxColumn colchkOuter;
        private System.Windows.Forms.DataGridViewButtonColumn colbtnDelete;
        private System.Windows.Forms.GroupBox gbReason;
        private System.Windows.Forms.ToolStripMenuItem tsmiAutoExpand;
        private System.Windows.Forms.ToolStripMenuItem tsmiAPControl;
        private System.Windows.Forms.ToolStripMenuItem tsmiAPExpandAll;
        private System.Windows.Forms.ToolStripMenuItem tsmiAPCollpse;
        private System.Windows.Forms.ToolStripMenuItem tsmiData;
        private System.Windows.Forms.ToolStripMenuItem tsmiImportFromOldDB;
        private System.Windows.Forms.ImageList ilIcons;
    }
}
