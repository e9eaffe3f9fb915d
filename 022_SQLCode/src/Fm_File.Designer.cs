namespace SQLCode
{
    partial class Fm_File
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
            this.lbl_S = new System.Windows.Forms.Label();
            this.pnl_SFile = new System.Windows.Forms.Panel();
            this.tvw_showfile = new System.Windows.Forms.TreeView();
            this.pnl_WFile = new System.Windows.Forms.Panel();
            this.btn_Cancel = new System.Windows.Forms.Button();
            this.btn_true = new System.Windows.Forms.Button();
            this.txt_FName = new System.Windows.Forms.TextBox();
            this.cmb_FType = new System.Windows.Forms.ComboBox();
            this.lbl_N = new System.Windows.Forms.Label();
            this.lbl_T = new System.Windows.Forms.Label();
            this.txt_path = new System.Windows.Forms.TextBox();
            this.lbl_P = new System.Windows.Forms.Label();
            this.pnl_SFile.SuspendLayout();
            this.pnl_WFile.SuspendLayout();
            this.SuspendLayout();
            // 
            // lbl_S
            // 
            this.lbl_S.AutoSize = true;
            this.lbl_S.Location = new System.Drawing.Point(12, 9);
            this.lbl_S.Name = "lbl_S";
            this.lbl_S.Size = new System.Drawing.Size(77, 12);
            this.lbl_S.TabIndex = 0;
            this.lbl_S.Text = "选择文件(S):";
            // 
            // pnl_SFile
            // 
            this.pnl_SFile.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
            | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
            this.pnl_SFile.Controls.Add(this.tvw_showfile);
            this.pnl_SFile.Location = new System.Drawing.Point(0, 24);
            this.pnl_SFile.Name = "pnl_SFile";
            this.pnl_SFile.Size = new System.Drawing.Size(555, 311);
            this.pnl_SFile.TabIndex = 8;
            // 
            // tvw_showfile
            // 
            this.tvw_showfile.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tvw_showfile.Location = new System.Drawing.Point(0, 0);
            this.tvw_showfile.Name = "tvw_showfile";
            this.tvw_showfile.Size = new System.Drawing.Size(555, 311);
            this.tvw_showfile.TabIndex = 3;
            this.tvw_showfile.BeforeExpand += new System.Windows.Forms.TreeViewCancelEventHandler(this.tvw_showfile_BeforeExpand);
            this.tvw_showfile.AfterSelect += new System.Windows.Forms.TreeViewEventHandler(this.tvw_showfile_AfterSelect);
            // 
            // pnl_WFile
            // 
            this.pnl_WFile.Controls.Add(this.btn_Cancel);
            this.pnl_WFile.Controls.Add(this.btn_true);
            this.pnl_WFile.Controls.Add(this.txt_FName);
            this.pnl_WFile.Controls.Add(this.cmb_FType);
            this.pnl_WFile.Controls.Add(this.lbl_N);
            this.pnl_WFile.Controls.Add(this.lbl_T);
            this.pnl_WFile.Controls.Add(this.txt_path);
            this.pnl_WFile.Controls.Add(this.lbl_P);
            this.pnl_WFile.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.pnl_WFile.Location = new System.Drawing.Point(0, 341);
            this.pnl_WFile.Name = "pnl_WFile";
            this.pnl_WFile.Size = new System.Drawing.Size(555, 145);
            this.pnl_WFile.TabIndex = 9;
            // 
            // btn_Cancel
            // 
            this.btn_Cancel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.btn_Cancel.Location = new System.Drawing.Point(472, 109);
            this.btn_Cancel.Name = "btn_Cancel";
            this.btn_Cancel.Size = new System.Drawing.Size(62, 23);
            this.btn_Cancel.TabIndex = 12;
            this.btn_Cancel.Text = "取消";
            this.btn_Cancel.UseVisualStyleBackColor = true;
            this.btn_Cancel.Click += new System.EventHandler(this.btn_Cancel_Click);
            // 
            // btn_true
            // 
            this.btn_true.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.btn_true.Enabled = false;
            this.btn_true.Location = new System.Drawing.Point(374, 109);
            this.btn_true.Name = "btn_true";
            this.btn_true.Size = new System.Drawing.Size(64, 24);
            this.btn_true.TabIndex = 11;
            this.btn_true.Text = "确定";
            this.btn_true.UseVisualStyleBackColor = true;
            this.btn_true.Click += new System.EventHandler(this.btn_true_Click);
            // 
            // txt_FName
            // 
            this.txt_FName.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
            | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
            this.txt_FName.Location = new System.Drawing.Point(150, 77);
            this.txt_FName.Name = "txt_FName";
            this.txt_FName.Size = new System.Drawing.Size(384, 21);
            this.txt_FName.TabIndex = 10;
            // 
            // cmb_FType
            // 
            this.cmb_FType.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
            | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
            this.cmb_FType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmb_FType.FormattingEnabled = true;
            this.cmb_FType.Items.AddRange(new object[] {
            "数据库文件(*.mdf)"});
            this.cmb_FType.Location = new System.Drawing.Point(150, 51);
            this.cmb_FType.Name = "cmb_FType";
            this.cmb_FType.Size = new System.Drawing.Size(384, 20);
            this.cmb_FType.TabIndex = 9;
            // 
            // lbl_N
            // 
            this.lbl_N.AutoSize = true;
            this.lbl_N.Location = new System.Drawing.Point(8, 86);
            this.lbl_N.Name = "lbl_N";
            this.lbl_N.Size = new System.Drawing.Size(65, 12);
            this.lbl_N.TabIndex = 8;
            this.lbl_N.Text = "文件名(N):";
            // 
            // lbl_T
            // 
            this.lbl_T.AutoSize = true;
            this.lbl_T.Location = new System.Drawing.Point(8, 59);
            this.lbl_T.Name = "lbl_T";
            this.lbl_T.Size = new System.Drawing.Size(77, 12);
            this.lbl_T.TabIndex = 7;
            this.lbl_T.Text = "文件类型(T):";
            // 
            // txt_path
            // 
            this.txt_path.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
            | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
            this.txt_path.Location = new System.Drawing.Point(150, 19);
            this.txt_path.Name = "txt_path";
            this.txt_path.ReadOnly = true;
            this.txt_path.Size = new System.Drawing.Size(384, 21);
            this.txt_path.TabIndex = 6;
            // 
            // lbl_P
            // 
            this.lbl_P.AutoSize = true;
            this.lbl_P.Location = new System.Drawing.Point(8, 28);
            this.lbl_P.Name = "lbl_P";
            this.lbl_P.Size = new System.Drawing.Size(77, 12);
            this.lbl_P.TabIndex = 3;
            this.lbl_P.Text = "所选路径(P):";
            // 
            // Fm_File
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(555, 486);
            this.Controls.Add(this.pnl_WFile);
            this.Controls.Add(this.pnl_SFile);
            this.Controls.Add(this.lbl_S);
            this.MinimumSize = new System.Drawing.Size(500, 400);
            this.Name = "Fm_File";
            this.Load += new System.EventHandler(this.Fm_File_Load);
            this.pnl_SFile.ResumeLayout(false);
            this.pnl_WFile.ResumeLayout(false);
            this.pnl_WFile.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        private System.Windows.Forms.Label lbl_S;
        private System.Windows.Forms.Panel pnl_SFile;
        private System.Windows.Forms.Panel pnl_WFile;
        private System.Windows.Forms.TextBox txt_FName;
        private System.Windows.Forms.ComboBox cmb_FType;
        private System.Windows.Forms.Label lbl_N;
        private System.Windows.Forms.Label lbl_T;
        private System.Windows.Forms.TextBox txt_path;
        private System.Windows.Forms.Label lbl_P;
        private System.Windows.Forms.TreeView tvw_showfile;
        private System.Windows.Forms.Button btn_Cancel;
        private System.Windows.Forms.Button btn_true;
    }
}
