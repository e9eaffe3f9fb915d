namespace SQLCode
{
    partial class Fm_Search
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
        /// 设计器支持所需的方法 - 不要
        /// 使用代码编辑器修改此方法的内容。
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.splitContainer1 = new System.Windows.Forms.SplitContainer();
            this.trv_dbshow = new System.Windows.Forms.TreeView();
            this.splitContainer2 = new System.Windows.Forms.SplitContainer();
            this.pcb_run = new System.Windows.Forms.PictureBox();
            this.txt_WritrSQl = new System.Windows.Forms.TextBox();
            this.cmb_selectdb = new System.Windows.Forms.ComboBox();
            this.tc_show = new System.Windows.Forms.TabControl();
            this.tp_show = new System.Windows.Forms.TabPage();
            this.tc_db = new System.Windows.Forms.TabControl();
            this.tp_message = new System.Windows.Forms.TabPage();
            this.CMS_Add = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.Menu_Add = new System.Windows.Forms.ToolStripMenuItem();
            this.CMS_Del = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.Menu_Del = new System.Windows.Forms.ToolStripMenuItem();
            this.lbl_message = new System.Windows.Forms.Label();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).BeginInit();
            this.splitContainer1.Panel1.SuspendLayout();
            this.splitContainer1.Panel2.SuspendLayout();
            this.splitContainer1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer2)).BeginInit();
            this.splitContainer2.Panel1.SuspendLayout();
            this.splitContainer2.Panel2.SuspendLayout();
            this.splitContainer2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pcb_run)).BeginInit();
            this.tc_show.SuspendLayout();
            this.tp_show.SuspendLayout();
            this.tp_message.SuspendLayout();
            this.CMS_Add.SuspendLayout();
            this.CMS_Del.SuspendLayout();
            this.SuspendLayout();
            // 
            // splitContainer1
            // 
            this.splitContainer1.BackColor = System.Drawing.SystemColors.ActiveCaptionText;
            this.splitContainer1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitContainer1.IsSplitterFixed = true;
            this.splitContainer1.Location = new System.Drawing.Point(0, 0);
            this.splitContainer1.Name = "splitContainer1";
            // 
            // splitContainer1.Panel1
            // 
            this.splitContainer1.Panel1.BackColor = System.Drawing.SystemColors.Control;
            this.splitContainer1.Panel1.Controls.Add(this.trv_dbshow);
            // 
            // splitContainer1.Panel2
            // 
            this.splitContainer1.Panel2.Controls.Add(this.splitContainer2);
            this.splitContainer1.Size = new System.Drawing.Size(752, 543);
            this.splitContainer1.SplitterDistance = 216;
            this.splitContainer1.TabIndex = 0;
            // 
            // trv_dbshow
            // 
            this.trv_dbshow.Dock = System.Windows.Forms.DockStyle.Fill;
            this.trv_dbshow.Location = new System.Drawing.Point(0, 0);
            this.trv_dbshow.Name = "trv_dbshow";
            this.trv_dbshow.Size = new System.Drawing.Size(216, 543);
            this.trv_dbshow.TabIndex = 0;
            this.trv_dbshow.BeforeExpand += new System.Windows.Forms.TreeViewCancelEventHandler(this.trv_dbshow_BeforeExpand);
            this.trv_dbshow.MouseUp += new System.Windows.Forms.MouseEventHandler(this.trv_dbshow_MouseUp);
            // 
            // splitContainer2
            // 
            this.splitContainer2.BackColor = System.Drawing.SystemColors.MenuHighlight;
            this.splitContainer2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitContainer2.Location = new System.Drawing.Point(0, 0);
            this.splitContainer2.Name = "splitContainer2";
            this.splitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal;
            // 
            // splitContainer2.Panel1
            // 
            this.splitContainer2.Panel1.BackColor = System.Drawing.SystemColors.Control;
            this.splitContainer2.Panel1.Controls.Add(this.pcb_run);
            this.splitContainer2.Panel1.Controls.Add(this.txt_WritrSQl);
            this.splitContainer2.Panel1.Controls.Add(this.cmb_selectdb);
            // 
            // splitContainer2.Panel2
            // 
            this.splitContainer2.Panel2.BackColor = System.Drawing.SystemColors.GradientInactiveCaption;
            this.splitContainer2.Panel2.Controls.Add(this.tc_show);
            this.splitContainer2.Size = new System.Drawing.Size(532, 543);
            this.splitContainer2.SplitterDistance = 292;
            this.splitContainer2.SplitterWidth = 2;
            this.splitContainer2.TabIndex = 0;
            // 
            // pcb_run
            // 
            this.pcb_run.Image = global::SQLCode.Properties.Resources.run;
            this.pcb_run.Location = new System.Drawing.Point(162, 3);
            this.pcb_run.Name = "pcb_run";
            this.pcb_run.Size = new System.Drawing.Size(26, 26);
            this.pcb_run.TabIndex = 4;
            this.pcb_run.TabStop = false;
            this.pcb_run.Click += new System.EventHandler(this.pcb_run_Click);
            // 
            // txt_WritrSQl
            // 
            this.txt_WritrSQl.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.txt_WritrSQl.Location = new System.Drawing.Point(2, 29);
            this.txt_WritrSQl.Multiline = true;
            this.txt_WritrSQl.Name = "txt_WritrSQl";
            this.txt_WritrSQl.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txt_WritrSQl.Size = new System.Drawing.Size(530, 261);
            this.txt_WritrSQl.TabIndex = 2;
            // 
            // cmb_selectdb
            // 
            this.cmb_selectdb.FormattingEnabled = true;
            this.cmb_selectdb.Location = new System.Drawing.Point(3, 3);
            this.cmb_selectdb.Name = "cmb_selectdb";
            this.cmb_selectdb.Size = new System.Drawing.Size(153, 20);
            this.cmb_selectdb.TabIndex = 0;
            // 
            // tc_show
            // 
            this.tc_show.Controls.Add(this.tp_show);
            this.tc_show.Controls.Add(this.tp_message);
            this.tc_show.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tc_show.Location = new System.Drawing.Point(0, 0);
            this.tc_show.Name = "tc_show";
            this.tc_show.SelectedIndex = 0;
            this.tc_show.Size = new System.Drawing.Size(532, 249);
            this.tc_show.TabIndex = 0;
            // 
            // tp_show
            // 
            this.tp_show.Controls.Add(this.tc_db);
            this.tp_show.Location = new System.Drawing.Point(4, 22);
            this.tp_show.Margin = new System.Windows.Forms.Padding(3, 3, 3, 1);
            this.tp_show.Name = "tp_show";
            this.tp_show.Padding = new System.Windows.Forms.Padding(3);
            this.tp_show.Size = new System.Drawing.Size(524, 223);
            this.tp_show.TabIndex = 0;
            this.tp_show.Text = "结果";
            this.tp_show.UseVisualStyleBackColor = true;
            // 
            // tc_db
            // 
            this.tc_db.Alignment = System.Windows.Forms.TabAlignment.Bottom;
            this.tc_db.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tc_db.Location = new System.Drawing.Point(3, 3);
            this.tc_db.Name = "tc_db";
            this.tc_db.SelectedIndex = 0;
            this.tc_db.Size = new System.Drawing.Size(518, 217);
            this.tc_db.TabIndex = 1;
            // 
            // tp_message
            // 
            this.tp_message.Controls.Add(this.lbl_message);
            this.tp_message.Location = new System.Drawing.Point(4, 22);
            this.tp_message.Name = "tp_message";
            this.tp_message.Padding = new System.Windows.Forms.Padding(3);
            this.tp_message.Size = new System.Drawing.Size(524, 223);
            this.tp_message.TabIndex = 1;
            this.tp_message.Text = "消息";
            this.tp_message.UseVisualStyleBackColor = true;
            // 
            // CMS_Add
            // 
            this.CMS_Add.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.Menu_Add});
            this.CMS_Add.Name = "CMS_Add";
            this.CMS_Add.Size = new System.Drawing.Size(113, 26);
            this.CMS_Add.ItemClicked += new System.Windows.Forms.ToolStripItemClickedEventHandler(this.CMS_Add_ItemClicked);
            // 
            // Menu_Add
            // 
            this.Menu_Add.Name = "Menu_Add";
            this.Menu_Add.Size = new System.Drawing.Size(112, 22);
            this.Menu_Add.Text = "附加(&A)";
            // 
            // CMS_Del
            // 
            this.CMS_Del.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.Menu_Del});
            this.CMS_Del.Name = "CMS_Del";
            this.CMS_Del.Size = new System.Drawing.Size(113, 26);
            this.CMS_Del.ItemClicked += new System.Windows.Forms.ToolStripItemClickedEventHandler(this.CMS_Del_ItemClicked);
            // 
            // Menu_Del
            // 
            this.Menu_Del.Name = "Menu_Del";
            this.Menu_Del.Size = new System.Drawing.Size(152, 22);
            this.Menu_Del.Text = "脱离(&D)";
            // 
            // lbl_message
            // 
            this.lbl_message.AutoSize = true;
            this.lbl_message.Location = new System.Drawing.Point(8, 15);
            this.lbl_message.Name = "lbl_message";
            this.lbl_message.Size = new System.Drawing.Size(0, 12);
            this.lbl_message.TabIndex = 0;
            // 
            // Fm_Search
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(752, 543);
            this.Controls.Add(this.splitContainer1);
            this.KeyPreview = true;
            this.Name = "Fm_Search";
            this.Text = "SQL查询器";
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.Fm_Search_FormClosing);
            this.Load += new System.EventHandler(this.SearchDev_Load);
            this.KeyUp += new System.Windows.Forms.KeyEventHandler(this.Fm_Search_KeyUp);
            this.splitContainer1.Panel1.ResumeLayout(false);
            this.splitContainer1.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).EndInit();
            this.splitContainer1.ResumeLayout(false);
            this.splitContainer2.Panel1.ResumeLayout(false);
            this.splitContainer2.Panel1.PerformLayout();
            this.splitContainer2.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer2)).EndInit();
            this.splitContainer2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.pcb_run)).EndInit();
            this.tc_show.ResumeLayout(false);
            this.tp_show.ResumeLayout(false);
            this.tp_message.ResumeLayout(false);
            this.tp_message.PerformLayout();
            this.CMS_Add.ResumeLayout(false);
            this.CMS_Del.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.SplitContainer splitContainer1;
        private System.Windows.Forms.SplitContainer splitContainer2;
        private System.Windows.Forms.TreeView trv_dbshow;
        private System.Windows.Forms.ContextMenuStrip CMS_Add;
        private System.Windows.Forms.ToolStripMenuItem Menu_Add;
        private System.Windows.Forms.ContextMenuStrip CMS_Del;
        private System.Windows.Forms.ToolStripMenuItem Menu_Del;
        private System.Windows.Forms.ComboBox cmb_selectdb;
        private System.Windows.Forms.TextBox txt_WritrSQl;
        private System.Windows.Forms.TabControl tc_show;
        private System.Windows.Forms.TabPage tp_show;
        private System.Windows.Forms.TabPage tp_message;
        private System.Windows.Forms.TabControl tc_db;
        private System.Windows.Forms.PictureBox pcb_run;
        private System.Windows.Forms.Label lbl_message;
    }
}
