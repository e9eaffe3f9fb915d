namespace SQLCode
{
    partial class Fm_Login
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
            this.label1 = new System.Windows.Forms.Label();
            this.label2 = new System.Windows.Forms.Label();
            this.label3 = new System.Windows.Forms.Label();
            this.label4 = new System.Windows.Forms.Label();
            this.label5 = new System.Windows.Forms.Label();
            this.txb_serverID = new System.Windows.Forms.TextBox();
            this.txb_username = new System.Windows.Forms.TextBox();
            this.txb_password = new System.Windows.Forms.TextBox();
            this.ckb_MPassword = new System.Windows.Forms.CheckBox();
            this.btn_conn = new System.Windows.Forms.Button();
            this.btn_cancel = new System.Windows.Forms.Button();
            this.cmb_verified = new System.Windows.Forms.ComboBox();
            this.cmb_Type = new System.Windows.Forms.ComboBox();
            this.pictureBox1 = new System.Windows.Forms.PictureBox();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).BeginInit();
            this.SuspendLayout();
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(15, 122);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(107, 12);
            this.label1.TabIndex = 0;
            this.label1.Text = "服务器类型（T）：";
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(15, 152);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(107, 12);
            this.label2.TabIndex = 1;
            this.label2.Text = "服务器名称（S）：";
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Location = new System.Drawing.Point(27, 178);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(95, 12);
            this.label3.TabIndex = 2;
            this.label3.Text = "身份验证（A）：";
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Location = new System.Drawing.Point(39, 205);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(83, 12);
            this.label4.TabIndex = 3;
            this.label4.Text = "登录名（L）：";
            // 
            // label5
            // 
            this.label5.AutoSize = true;
            this.label5.Location = new System.Drawing.Point(51, 237);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(71, 12);
            this.label5.TabIndex = 4;
            this.label5.Text = "密码（P）：";
            // 
            // txb_serverID
            // 
            this.txb_serverID.Location = new System.Drawing.Point(146, 143);
            this.txb_serverID.Name = "txb_serverID";
            this.txb_serverID.Size = new System.Drawing.Size(310, 21);
            this.txb_serverID.TabIndex = 5;
            // 
            // txb_username
            // 
            this.txb_username.Location = new System.Drawing.Point(161, 196);
            this.txb_username.Name = "txb_username";
            this.txb_username.Size = new System.Drawing.Size(295, 21);
            this.txb_username.TabIndex = 7;
            // 
            // txb_password
            // 
            this.txb_password.Location = new System.Drawing.Point(161, 228);
            this.txb_password.Name = "txb_password";
            this.txb_password.Size = new System.Drawing.Size(295, 21);
            this.txb_password.TabIndex = 8;
            this.txb_password.UseSystemPasswordChar = true;
            // 
            // ckb_MPassword
            // 
            this.ckb_MPassword.AutoSize = true;
            this.ckb_MPassword.Checked = true;
            this.ckb_MPassword.CheckState = System.Windows.Forms.CheckState.Checked;
            this.ckb_MPassword.Location = new System.Drawing.Point(161, 270);
            this.ckb_MPassword.Name = "ckb_MPassword";
            this.ckb_MPassword.Size = new System.Drawing.Size(102, 16);
            this.ckb_MPassword.TabIndex = 9;
            this.ckb_MPassword.Text = "记住密码（M）";
            this.ckb_MPassword.UseVisualStyleBackColor = true;
            // 
            // btn_conn
            // 
            this.btn_conn.Location = new System.Drawing.Point(277, 298);
            this.btn_conn.Name = "btn_conn";
            this.btn_conn.Size = new System.Drawing.Size(75, 23);
            this.btn_conn.TabIndex = 10;
            this.btn_conn.Text = "连接";
            this.btn_conn.UseVisualStyleBackColor = true;
            this.btn_conn.Click += new System.EventHandler(this.btn_conn_Click);
            // 
            // btn_cancel
            // 
            this.btn_cancel.Location = new System.Drawing.Point(390, 298);
            this.btn_cancel.Name = "btn_cancel";
            this.btn_cancel.Size = new System.Drawing.Size(75, 23);
            this.btn_cancel.TabIndex = 11;
            this.btn_cancel.Text = "取消";
            this.btn_cancel.UseVisualStyleBackColor = true;
            this.btn_cancel.Click += new System.EventHandler(this.btn_cancel_Click);
            // 
            // cmb_verified
            // 
            this.cmb_verified.FormattingEnabled = true;
            this.cmb_verified.Items.AddRange(new object[] {
            "SQL Server 身份验证",
            "Windows 身份验证"});
            this.cmb_verified.Location = new System.Drawing.Point(146, 170);
            this.cmb_verified.Name = "cmb_verified";
            this.cmb_verified.Size = new System.Drawing.Size(310, 20);
            this.cmb_verified.TabIndex = 13;
            this.cmb_verified.Text = "SQL Server 身份验证";
            this.cmb_verified.SelectedIndexChanged += new System.EventHandler(this.cmb_verified_SelectedIndexChanged);
            // 
            // cmb_Type
            // 
            this.cmb_Type.Enabled = false;
            this.cmb_Type.ForeColor = System.Drawing.SystemColors.InactiveCaptionText;
            this.cmb_Type.FormattingEnabled = true;
            this.cmb_Type.Location = new System.Drawing.Point(146, 114);
            this.cmb_Type.Name = "cmb_Type";
            this.cmb_Type.Size = new System.Drawing.Size(310, 20);
            this.cmb_Type.TabIndex = 14;
            this.cmb_Type.Text = "数据库引擎";
            // 
            // pictureBox1
            // 
            this.pictureBox1.Image = global::SQLCode.Properties.Resources.logo;
            this.pictureBox1.Location = new System.Drawing.Point(1, 1);
            this.pictureBox1.Name = "pictureBox1";
            this.pictureBox1.Size = new System.Drawing.Size(507, 90);
            this.pictureBox1.TabIndex = 15;
            this.pictureBox1.TabStop = false;
            // 
            // Fm_Login
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(506, 333);
            this.Controls.Add(this.pictureBox1);
            this.Controls.Add(this.cmb_Type);
            this.Controls.Add(this.cmb_verified);
            this.Controls.Add(this.btn_cancel);
            this.Controls.Add(this.btn_conn);
            this.Controls.Add(this.ckb_MPassword);
            this.Controls.Add(this.txb_password);
            this.Controls.Add(this.txb_username);
            this.Controls.Add(this.txb_serverID);
            this.Controls.Add(this.label5);
            this.Controls.Add(this.label4);
            this.Controls.Add(this.label3);
            this.Controls.Add(this.label2);
            this.Controls.Add(this.label1);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            this.Name = "Fm_Login";
            this.Text = "连接到服务器";
            this.Load += new System.EventHandler(this.Fm_Login_Load);
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.Fm_Login_FormClosing);
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.Label label5;
        private System.Windows.Forms.TextBox txb_serverID;
        private System.Windows.Forms.TextBox txb_username;
        private System.Windows.Forms.TextBox txb_password;
        private System.Windows.Forms.CheckBox ckb_MPassword;
        private System.Windows.Forms.Button btn_conn;
        private System.Windows.Forms.Button btn_cancel;
        private System.Windows.Forms.ComboBox cmb_verified;
        private System.Windows.Forms.ComboBox cmb_Type;
        private System.Windows.Forms.PictureBox pictureBox1;
    }
}
