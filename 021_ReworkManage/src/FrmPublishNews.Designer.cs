namespace ReworkManage
{
    partial class FrmPublishNews
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.tvNews = new System.Windows.Forms.TreeView();
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.pubNews = new ReworkManage.PublishNewsControl();
            this.cmsDelete = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.tsmiDelete = new System.Windows.Forms.ToolStripMenuItem();
            this.groupBox1.SuspendLayout();
            this.cmsDelete.SuspendLayout();
            this.SuspendLayout();
            // 
            // tvNews
            // 
            this.tvNews.Dock = System.Windows.Forms.DockStyle.Left;
            this.tvNews.Location = new System.Drawing.Point(0, 0);
            this.tvNews.Name = "tvNews";
            this.tvNews.Size = new System.Drawing.Size(218, 568);
            this.tvNews.TabIndex = 1;
            this.tvNews.NodeMouseClick += new System.Windows.Forms.TreeNodeMouseClickEventHandler(this.tvNews_NodeMouseClick);
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.pubNews);
            this.groupBox1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.groupBox1.Location = new System.Drawing.Point(218, 0);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(710, 568);
            this.groupBox1.TabIndex = 2;
            this.groupBox1.TabStop = false;
            this.groupBox1.Text = "正文";
            // 
            // pubNews
            // 
            this.pubNews.DataSource = null;
            this.pubNews.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pubNews.Location = new System.Drawing.Point(3, 17);
            this.pubNews.Name = "pubNews";
            this.pubNews.NewsTypes = null;
            this.pubNews.Size = new System.Drawing.Size(704, 548);
            this.pubNews.TabIndex = 0;
            this.pubNews.ValidateNews += new System.Action<object, ReworkManage.PublishNewsValdateEventArgs>(this.pubNews_ValidateNews);
            this.pubNews.SaveNews += new System.Action<object, ReworkManage.SaveNewsEventArges>(this.pubNews_SaveNews);
            // 
            // cmsDelete
            // 
            this.cmsDelete.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsmiDelete});
            this.cmsDelete.Name = "cmsDelete";
            this.cmsDelete.Size = new System.Drawing.Size(101, 26);
            // 
            // tsmiDelete
            // 
            this.tsmiDelete.Name = "tsmiDelete";
            this.tsmiDelete.Size = new System.Drawing.Size(100, 22);
            this.tsmiDelete.Text = "删除";
            this.tsmiDelete.Click += new System.EventHandler(this.tsmiDelete_Click);
            // 
            // FrmPublishNews
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(928, 568);
            this.Controls.Add(this.groupBox1);
            this.Controls.Add(this.tvNews);
            this.Name = "FrmPublishNews";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "资讯发布";
            this.Load += new System.EventHandler(this.FrmPublishNews_Load);
            this.groupBox1.ResumeLayout(false);
            this.cmsDelete.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        private System.Windows.Forms.TreeView tvNews;
        private System.Windows.Forms.GroupBox groupBox1;
        private PublishNewsControl pubNews;
        private System.Windows.Forms.ContextMenuStrip cmsDelete;
        private System.Windows.Forms.ToolStripMenuItem tsmiDelete;
    }
}
