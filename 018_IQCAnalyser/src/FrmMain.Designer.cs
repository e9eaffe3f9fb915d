namespace IQCAnalyser
{
    partial class FrmMain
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
            this.gbControlPanel = new System.Windows.Forms.GroupBox();
            this.btnClose = new System.Windows.Forms.Button();
            this.chkIsIgnore = new System.Windows.Forms.CheckBox();
            this.pnlSelection = new System.Windows.Forms.Panel();
            this.rdoRecordPercentOfPass = new System.Windows.Forms.RadioButton();
            this.rdoQCResultAna = new System.Windows.Forms.RadioButton();
            this.pnlSubSelection = new System.Windows.Forms.Panel();
            this.rdoAll = new System.Windows.Forms.RadioButton();
            this.rdoEmploy = new System.Windows.Forms.RadioButton();
            this.rdoHospital = new System.Windows.Forms.RadioButton();
            this.rdoArea = new System.Windows.Forms.RadioButton();
            this.rdoQCStandardAna = new System.Windows.Forms.RadioButton();
            this.pnlDateSelection = new System.Windows.Forms.Panel();
            this.lblFrom = new System.Windows.Forms.Label();
            this.dtpFrom = new System.Windows.Forms.DateTimePicker();
            this.dtpTo = new System.Windows.Forms.DateTimePicker();
            this.lblTo = new System.Windows.Forms.Label();
            this.btnPrint = new System.Windows.Forms.Button();
            this.btnExport = new System.Windows.Forms.Button();
            this.btnDiagram = new System.Windows.Forms.Button();
            this.btnSearch = new System.Windows.Forms.Button();
            this.dgvData = new System.Windows.Forms.DataGridView();
            this.gbSelector = new System.Windows.Forms.GroupBox();
            this.tvSelector = new System.Windows.Forms.TreeView();
            this.ssInfo = new System.Windows.Forms.StatusStrip();
            this.tsslInfo = new System.Windows.Forms.ToolStripStatusLabel();
            this.msMain = new System.Windows.Forms.MenuStrip();
            this.tsmiView = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmiSelector = new System.Windows.Forms.ToolStripMenuItem();
            this.gbControlPanel.SuspendLayout();
            this.pnlSelection.SuspendLayout();
            this.pnlSubSelection.SuspendLayout();
            this.pnlDateSelection.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvData)).BeginInit();
            this.gbSelector.SuspendLayout();
            this.ssInfo.SuspendLayout();
            this.msMain.SuspendLayout();
            this.SuspendLayout();
            // 
            // gbControlPanel
            // 
            this.gbControlPanel.Controls.Add(this.btnClose);
            this.gbControlPanel.Controls.Add(this.chkIsIgnore);
            this.gbControlPanel.Controls.Add(this.pnlSelection);
            this.gbControlPanel.Controls.Add(this.pnlDateSelection);
            this.gbControlPanel.Controls.Add(this.btnPrint);
            this.gbControlPanel.Controls.Add(this.btnExport);
            this.gbControlPanel.Controls.Add(this.btnDiagram);
            this.gbControlPanel.Controls.Add(this.btnSearch);
            this.gbControlPanel.Dock = System.Windows.Forms.DockStyle.Left;
            this.gbControlPanel.Location = new System.Drawing.Point(0, 24);
            this.gbControlPanel.Name = "gbControlPanel";
            this.gbControlPanel.Size = new System.Drawing.Size(168, 453);
            this.gbControlPanel.TabIndex = 0;
            this.gbControlPanel.TabStop = false;
            this.gbControlPanel.Text = "入厂质检数据分析";
            // 
            // btnClose
            // 
            this.btnClose.Location = new System.Drawing.Point(57, 416);
            this.btnClose.Name = "btnClose";
            this.btnClose.Size = new System.Drawing.Size(80, 30);
            this.btnClose.TabIndex = 19;
            this.btnClose.Text = "关闭(&C)";
            this.btnClose.UseVisualStyleBackColor = true;
            this.btnClose.Click += new System.EventHandler(this.btnClose_Click);
            // 
            // chkIsIgnore
            // 
            this.chkIsIgnore.AutoSize = true;
            this.chkIsIgnore.Location = new System.Drawing.Point(16, 226);
            this.chkIsIgnore.Name = "chkIsIgnore";
            this.chkIsIgnore.Size = new System.Drawing.Size(144, 16);
            this.chkIsIgnore.TabIndex = 18;
            this.chkIsIgnore.Text = "忽略合格率100%的数据";
            this.chkIsIgnore.UseVisualStyleBackColor = true;
            // 
            // pnlSelection
            // 
            this.pnlSelection.Controls.Add(this.rdoRecordPercentOfPass);
            this.pnlSelection.Controls.Add(this.rdoQCResultAna);
            this.pnlSelection.Controls.Add(this.pnlSubSelection);
            this.pnlSelection.Controls.Add(this.rdoQCStandardAna);
            this.pnlSelection.Location = new System.Drawing.Point(6, 20);
            this.pnlSelection.Name = "pnlSelection";
            this.pnlSelection.Size = new System.Drawing.Size(154, 141);
            this.pnlSelection.TabIndex = 17;
            // 
            // rdoRecordPercentOfPass
            // 
            this.rdoRecordPercentOfPass.AutoSize = true;
            this.rdoRecordPercentOfPass.Checked = true;
            this.rdoRecordPercentOfPass.Location = new System.Drawing.Point(10, 13);
            this.rdoRecordPercentOfPass.Name = "rdoRecordPercentOfPass";
            this.rdoRecordPercentOfPass.Size = new System.Drawing.Size(107, 16);
            this.rdoRecordPercentOfPass.TabIndex = 0;
            this.rdoRecordPercentOfPass.TabStop = true;
            this.rdoRecordPercentOfPass.Text = "录单合格率分析";
            this.rdoRecordPercentOfPass.UseVisualStyleBackColor = true;
            this.rdoRecordPercentOfPass.CheckedChanged += new System.EventHandler(this.rdoOtherSelection_CheckedChanged);
            // 
            // rdoQCResultAna
            // 
            this.rdoQCResultAna.AutoSize = true;
            this.rdoQCResultAna.Location = new System.Drawing.Point(10, 41);
            this.rdoQCResultAna.Name = "rdoQCResultAna";
            this.rdoQCResultAna.Size = new System.Drawing.Size(107, 16);
            this.rdoQCResultAna.TabIndex = 1;
            this.rdoQCResultAna.Text = "质检合格率分析";
            this.rdoQCResultAna.UseVisualStyleBackColor = true;
            this.rdoQCResultAna.CheckedChanged += new System.EventHandler(this.rdoOtherSelection_CheckedChanged);
            // 
            // pnlSubSelection
            // 
            this.pnlSubSelection.Controls.Add(this.rdoAll);
            this.pnlSubSelection.Controls.Add(this.rdoEmploy);
            this.pnlSubSelection.Controls.Add(this.rdoHospital);
            this.pnlSubSelection.Controls.Add(this.rdoArea);
            this.pnlSubSelection.Enabled = false;
            this.pnlSubSelection.Location = new System.Drawing.Point(27, 90);
            this.pnlSubSelection.Name = "pnlSubSelection";
            this.pnlSubSelection.Size = new System.Drawing.Size(124, 47);
            this.pnlSubSelection.TabIndex = 15;
            // 
            // rdoAll
            // 
            this.rdoAll.AutoSize = true;
            this.rdoAll.Checked = true;
            this.rdoAll.Location = new System.Drawing.Point(3, 3);
            this.rdoAll.Name = "rdoAll";
            this.rdoAll.Size = new System.Drawing.Size(47, 16);
            this.rdoAll.TabIndex = 4;
            this.rdoAll.TabStop = true;
            this.rdoAll.Text = "全部";
            this.rdoAll.UseVisualStyleBackColor = true;
            // 
            // rdoEmploy
            // 
            this.rdoEmploy.AutoSize = true;
            this.rdoEmploy.Location = new System.Drawing.Point(63, 3);
            this.rdoEmploy.Name = "rdoEmploy";
            this.rdoEmploy.Size = new System.Drawing.Size(59, 16);
            this.rdoEmploy.TabIndex = 3;
            this.rdoEmploy.TabStop = true;
            this.rdoEmploy.Text = "业务员";
            this.rdoEmploy.UseVisualStyleBackColor = true;
            // 
            // rdoHospital
            // 
            this.rdoHospital.AutoSize = true;
            this.rdoHospital.Location = new System.Drawing.Point(3, 25);
            this.rdoHospital.Name = "rdoHospital";
            this.rdoHospital.Size = new System.Drawing.Size(47, 16);
            this.rdoHospital.TabIndex = 5;
            this.rdoHospital.TabStop = true;
            this.rdoHospital.Text = "医院";
            this.rdoHospital.UseVisualStyleBackColor = true;
            // 
            // rdoArea
            // 
            this.rdoArea.AutoSize = true;
            this.rdoArea.Location = new System.Drawing.Point(63, 25);
            this.rdoArea.Name = "rdoArea";
            this.rdoArea.Size = new System.Drawing.Size(47, 16);
            this.rdoArea.TabIndex = 6;
            this.rdoArea.TabStop = true;
            this.rdoArea.Text = "地区";
            this.rdoArea.UseVisualStyleBackColor = true;
            // 
            // rdoQCStandardAna
            // 
            this.rdoQCStandardAna.AutoSize = true;
            this.rdoQCStandardAna.Location = new System.Drawing.Point(10, 68);
            this.rdoQCStandardAna.Name = "rdoQCStandardAna";
            this.rdoQCStandardAna.Size = new System.Drawing.Size(107, 16);
            this.rdoQCStandardAna.TabIndex = 2;
            this.rdoQCStandardAna.Text = "按质检标准分析";
            this.rdoQCStandardAna.UseVisualStyleBackColor = true;
            this.rdoQCStandardAna.CheckedChanged += new System.EventHandler(this.rdoQCStandardAna_CheckedChanged);
            // 
            // pnlDateSelection
            // 
            this.pnlDateSelection.Controls.Add(this.lblFrom);
            this.pnlDateSelection.Controls.Add(this.dtpFrom);
            this.pnlDateSelection.Controls.Add(this.dtpTo);
            this.pnlDateSelection.Controls.Add(this.lblTo);
            this.pnlDateSelection.Location = new System.Drawing.Point(6, 165);
            this.pnlDateSelection.Name = "pnlDateSelection";
            this.pnlDateSelection.Size = new System.Drawing.Size(154, 54);
            this.pnlDateSelection.TabIndex = 16;
            // 
            // lblFrom
            // 
            this.lblFrom.AutoSize = true;
            this.lblFrom.Location = new System.Drawing.Point(8, 3);
            this.lblFrom.Name = "lblFrom";
            this.lblFrom.Size = new System.Drawing.Size(17, 12);
            this.lblFrom.TabIndex = 9;
            this.lblFrom.Text = "从";
            // 
            // dtpFrom
            // 
            this.dtpFrom.CustomFormat = "yyyy/mm/dd 00:00:00";
            this.dtpFrom.Location = new System.Drawing.Point(31, 3);
            this.dtpFrom.Name = "dtpFrom";
            this.dtpFrom.Size = new System.Drawing.Size(116, 21);
            this.dtpFrom.TabIndex = 7;
            this.dtpFrom.ValueChanged += new System.EventHandler(this.dtpFrom_ValueChanged);
            // 
            // dtpTo
            // 
            this.dtpTo.CustomFormat = "yyyy/mm/dd 23:59:59";
            this.dtpTo.Location = new System.Drawing.Point(31, 30);
            this.dtpTo.Name = "dtpTo";
            this.dtpTo.Size = new System.Drawing.Size(116, 21);
            this.dtpTo.TabIndex = 8;
            this.dtpTo.ValueChanged += new System.EventHandler(this.dtpFrom_ValueChanged);
            // 
            // lblTo
            // 
            this.lblTo.AutoSize = true;
            this.lblTo.Location = new System.Drawing.Point(8, 30);
            this.lblTo.Name = "lblTo";
            this.lblTo.Size = new System.Drawing.Size(17, 12);
            this.lblTo.TabIndex = 10;
            this.lblTo.Text = "到";
            // 
            // btnPrint
            // 
            this.btnPrint.Location = new System.Drawing.Point(57, 336);
            this.btnPrint.Name = "btnPrint";
            this.btnPrint.Size = new System.Drawing.Size(80, 30);
            this.btnPrint.TabIndex = 14;
            this.btnPrint.Text = "打印(&P)";
            this.btnPrint.UseVisualStyleBackColor = true;
            this.btnPrint.Visible = false;
            // 
            // btnExport
            // 
            this.btnExport.Location = new System.Drawing.Point(57, 376);
            this.btnExport.Name = "btnExport";
            this.btnExport.Size = new System.Drawing.Size(80, 30);
            this.btnExport.TabIndex = 13;
            this.btnExport.Text = "导出(&E)";
            this.btnExport.UseVisualStyleBackColor = true;
            this.btnExport.Click += new System.EventHandler(this.btnExport_Click);
            // 
            // btnDiagram
            // 
            this.btnDiagram.Location = new System.Drawing.Point(57, 296);
            this.btnDiagram.Name = "btnDiagram";
            this.btnDiagram.Size = new System.Drawing.Size(80, 30);
            this.btnDiagram.TabIndex = 12;
            this.btnDiagram.Text = "图表(&D)";
            this.btnDiagram.UseVisualStyleBackColor = true;
            this.btnDiagram.Visible = false;
            // 
            // btnSearch
            // 
            this.btnSearch.Location = new System.Drawing.Point(57, 256);
            this.btnSearch.Name = "btnSearch";
            this.btnSearch.Size = new System.Drawing.Size(80, 30);
            this.btnSearch.TabIndex = 11;
            this.btnSearch.Text = "查询(&S)";
            this.btnSearch.UseVisualStyleBackColor = true;
            this.btnSearch.Click += new System.EventHandler(this.btnSearch_Click);
            // 
            // dgvData
            // 
            this.dgvData.AllowUserToAddRows = false;
            this.dgvData.AllowUserToDeleteRows = false;
            this.dgvData.AllowUserToResizeRows = false;
            this.dgvData.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
                        | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.dgvData.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill;
            this.dgvData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvData.Location = new System.Drawing.Point(168, 28);
            this.dgvData.MultiSelect = false;
            this.dgvData.Name = "dgvData";
            this.dgvData.ReadOnly = true;
            this.dgvData.RowHeadersVisible = false;
            this.dgvData.RowTemplate.Height = 23;
            this.dgvData.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgvData.Size = new System.Drawing.Size(742, 449);
            this.dgvData.TabIndex = 1;
            // 
            // gbSelector
            // 
            this.gbSelector.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.gbSelector.Controls.Add(this.tvSelector);
            this.gbSelector.Location = new System.Drawing.Point(683, 28);
            this.gbSelector.Name = "gbSelector";
            this.gbSelector.Size = new System.Drawing.Size(215, 446);
            this.gbSelector.TabIndex = 2;
            this.gbSelector.TabStop = false;
            this.gbSelector.Text = "筛选";
            this.gbSelector.Visible = false;
            // 
            // tvSelector
            // 
            this.tvSelector.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
                        | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.tvSelector.CheckBoxes = true;
            this.tvSelector.Location = new System.Drawing.Point(6, 20);
            this.tvSelector.Name = "tvSelector";
            this.tvSelector.Size = new System.Drawing.Size(203, 420);
            this.tvSelector.TabIndex = 0;
            this.tvSelector.AfterCheck += new System.Windows.Forms.TreeViewEventHandler(this.tvSelector_AfterCheck);
            // 
            // ssInfo
            // 
            this.ssInfo.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsslInfo});
            this.ssInfo.Location = new System.Drawing.Point(0, 477);
            this.ssInfo.Name = "ssInfo";
            this.ssInfo.Size = new System.Drawing.Size(910, 22);
            this.ssInfo.TabIndex = 3;
            this.ssInfo.Text = "statusStrip1";
            // 
            // tsslInfo
            // 
            this.tsslInfo.Name = "tsslInfo";
            this.tsslInfo.Size = new System.Drawing.Size(0, 17);
            // 
            // msMain
            // 
            this.msMain.AllowMerge = false;
            this.msMain.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsmiView});
            this.msMain.Location = new System.Drawing.Point(0, 0);
            this.msMain.Name = "msMain";
            this.msMain.Size = new System.Drawing.Size(910, 24);
            this.msMain.TabIndex = 4;
            this.msMain.Text = "menuStrip1";
            // 
            // tsmiView
            // 
            this.tsmiView.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsmiSelector});
            this.tsmiView.Name = "tsmiView";
            this.tsmiView.ShortcutKeys = ((System.Windows.Forms.Keys)((System.Windows.Forms.Keys.S | System.Windows.Forms.Keys.Alt)));
            this.tsmiView.Size = new System.Drawing.Size(59, 20);
            this.tsmiView.Text = "视图(&V)";
            // 
            // tsmiSelector
            // 
            this.tsmiSelector.CheckOnClick = true;
            this.tsmiSelector.Name = "tsmiSelector";
            this.tsmiSelector.ShortcutKeys = ((System.Windows.Forms.Keys)((System.Windows.Forms.Keys.S | System.Windows.Forms.Keys.Alt)));
            this.tsmiSelector.ShowShortcutKeys = false;
            this.tsmiSelector.Size = new System.Drawing.Size(155, 22);
            this.tsmiSelector.Text = "显示筛选工具(&S)";
            this.tsmiSelector.Click += new System.EventHandler(this.tsmiSelector_Click);
            // 
            // FrmMain
            // 
            this.AcceptButton = this.btnSearch;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(910, 499);
            this.Controls.Add(this.dgvData);
            this.Controls.Add(this.gbSelector);
            this.Controls.Add(this.gbControlPanel);
            this.Controls.Add(this.ssInfo);
            this.Controls.Add(this.msMain);
            this.MainMenuStrip = this.msMain;
            this.MinimumSize = new System.Drawing.Size(700, 514);
            this.Name = "FrmMain";
            this.Text = "入厂质检分析";
            this.Load += new System.EventHandler(this.FrmMain_Load);
            this.gbControlPanel.ResumeLayout(false);
            this.gbControlPanel.PerformLayout();
            this.pnlSelection.ResumeLayout(false);
            this.pnlSelection.PerformLayout();
            this.pnlSubSelection.ResumeLayout(false);
            this.pnlSubSelection.PerformLayout();
            this.pnlDateSelection.ResumeLayout(false);
            this.pnlDateSelection.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvData)).EndInit();
            this.gbSelector.ResumeLayout(false);
            this.ssInfo.ResumeLayout(false);
            this.ssInfo.PerformLayout();
            this.msMain.ResumeLayout(false);
            this.msMain.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.GroupBox gbControlPanel;
        private System.Windows.Forms.DataGridView dgvData;
        private System.Windows.Forms.Button btnPrint;
        private System.Windows.Forms.Button btnExport;
        private System.Windows.Forms.Button btnDiagram;
        private System.Windows.Forms.Button btnSearch;
        private System.Windows.Forms.Label lblTo;
        private System.Windows.Forms.Label lblFrom;
        private System.Windows.Forms.DateTimePicker dtpTo;
        private System.Windows.Forms.DateTimePicker dtpFrom;
        private System.Windows.Forms.RadioButton rdoArea;
        private System.Windows.Forms.RadioButton rdoHospital;
        private System.Windows.Forms.RadioButton rdoAll;
        private System.Windows.Forms.RadioButton rdoEmploy;
        private System.Windows.Forms.RadioButton rdoQCStandardAna;
        private System.Windows.Forms.RadioButton rdoQCResultAna;
        private System.Windows.Forms.RadioButton rdoRecordPercentOfPass;
        private System.Windows.Forms.Panel pnlSelection;
        private System.Windows.Forms.Panel pnlSubSelection;
        private System.Windows.Forms.Panel pnlDateSelection;
        private System.Windows.Forms.GroupBox gbSelector;
        private System.Windows.Forms.TreeView tvSelector;
        private System.Windows.Forms.StatusStrip ssInfo;
        private System.Windows.Forms.ToolStripStatusLabel tsslInfo;
        private System.Windows.Forms.MenuStrip msMain;
        private System.Windows.Forms.ToolStripMenuItem tsmiView;
        private System.Windows.Forms.ToolStripMenuItem tsmiSelector;
        private System.Windows.Forms.CheckBox chkIsIgnore;
        private System.Windows.Forms.Button btnClose;
    }
}
