namespace ReworkManage
{
    partial class FrmNetOrderJudgeView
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
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.btnSearch = new System.Windows.Forms.Button();
            this.chkTime = new System.Windows.Forms.CheckBox();
            this.dtpEndTime = new System.Windows.Forms.DateTimePicker();
            this.label1 = new System.Windows.Forms.Label();
            this.dtpStartTime = new System.Windows.Forms.DateTimePicker();
            this.tcInfo = new System.Windows.Forms.TabControl();
            this.tpTotal = new System.Windows.Forms.TabPage();
            this.groupBox2 = new System.Windows.Forms.GroupBox();
            this.dgvTotal = new System.Windows.Forms.DataGridView();
            this.clnNum = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clnCode = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clnHospitalName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clnDName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clnJudgeTime = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clnJudge = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clnContent = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clnDetail = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.panel1 = new System.Windows.Forms.Panel();
            this.lbGoodJudge = new System.Windows.Forms.Label();
            this.lbTime = new System.Windows.Forms.Label();
            this.tpProduct = new System.Windows.Forms.TabPage();
            this.dgvProduct = new System.Windows.Forms.DataGridView();
            this.Column5 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clnProductKind = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clnProductName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Column3 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Column4 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.tpProductKind = new System.Windows.Forms.TabPage();
            this.dgvProductKind = new System.Windows.Forms.DataGridView();
            this.Column8 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Column9 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Column10 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Column11 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.tpCustom = new System.Windows.Forms.TabPage();
            this.dgvHospital = new System.Windows.Forms.DataGridView();
            this.Column6 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clnHName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clnLeadReputably = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clnBadReviewRate = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.tpEmploy = new System.Windows.Forms.TabPage();
            this.dgvEmploy = new System.Windows.Forms.DataGridView();
            this.Column7 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clnDeptName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clnEmployName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Column1 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Column2 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.groupBox1.SuspendLayout();
            this.tcInfo.SuspendLayout();
            this.tpTotal.SuspendLayout();
            this.groupBox2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvTotal)).BeginInit();
            this.panel1.SuspendLayout();
            this.tpProduct.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvProduct)).BeginInit();
            this.tpProductKind.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvProductKind)).BeginInit();
            this.tpCustom.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvHospital)).BeginInit();
            this.tpEmploy.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvEmploy)).BeginInit();
            this.SuspendLayout();
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.btnSearch);
            this.groupBox1.Controls.Add(this.chkTime);
            this.groupBox1.Controls.Add(this.dtpEndTime);
            this.groupBox1.Controls.Add(this.label1);
            this.groupBox1.Controls.Add(this.dtpStartTime);
            this.groupBox1.Dock = System.Windows.Forms.DockStyle.Top;
            this.groupBox1.Location = new System.Drawing.Point(0, 0);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(828, 62);
            this.groupBox1.TabIndex = 0;
            this.groupBox1.TabStop = false;
            this.groupBox1.Text = "查询";
            // 
            // btnSearch
            // 
            this.btnSearch.Location = new System.Drawing.Point(384, 24);
            this.btnSearch.Name = "btnSearch";
            this.btnSearch.Size = new System.Drawing.Size(75, 23);
            this.btnSearch.TabIndex = 4;
            this.btnSearch.Text = "查询";
            this.btnSearch.UseVisualStyleBackColor = true;
            this.btnSearch.Click += new System.EventHandler(this.btnSearch_Click);
            // 
            // chkTime
            // 
            this.chkTime.AutoSize = true;
            this.chkTime.Location = new System.Drawing.Point(36, 28);
            this.chkTime.Name = "chkTime";
            this.chkTime.Size = new System.Drawing.Size(84, 16);
            this.chkTime.TabIndex = 3;
            this.chkTime.Text = "查询时间段";
            this.chkTime.UseVisualStyleBackColor = true;
            this.chkTime.CheckedChanged += new System.EventHandler(this.chkTime_CheckedChanged);
            // 
            // dtpEndTime
            // 
            this.dtpEndTime.Location = new System.Drawing.Point(262, 26);
            this.dtpEndTime.Name = "dtpEndTime";
            this.dtpEndTime.Size = new System.Drawing.Size(116, 21);
            this.dtpEndTime.TabIndex = 2;
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(245, 32);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(11, 12);
            this.label1.TabIndex = 1;
            this.label1.Text = "-";
            // 
            // dtpStartTime
            // 
            this.dtpStartTime.Location = new System.Drawing.Point(123, 26);
            this.dtpStartTime.Name = "dtpStartTime";
            this.dtpStartTime.Size = new System.Drawing.Size(116, 21);
            this.dtpStartTime.TabIndex = 0;
            // 
            // tcInfo
            // 
            this.tcInfo.Controls.Add(this.tpTotal);
            this.tcInfo.Controls.Add(this.tpProduct);
            this.tcInfo.Controls.Add(this.tpProductKind);
            this.tcInfo.Controls.Add(this.tpCustom);
            this.tcInfo.Controls.Add(this.tpEmploy);
            this.tcInfo.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tcInfo.Location = new System.Drawing.Point(0, 62);
            this.tcInfo.Name = "tcInfo";
            this.tcInfo.SelectedIndex = 0;
            this.tcInfo.Size = new System.Drawing.Size(828, 495);
            this.tcInfo.TabIndex = 1;
            // 
            // tpTotal
            // 
            this.tpTotal.BackColor = System.Drawing.SystemColors.Control;
            this.tpTotal.Controls.Add(this.groupBox2);
            this.tpTotal.Controls.Add(this.panel1);
            this.tpTotal.Location = new System.Drawing.Point(4, 22);
            this.tpTotal.Name = "tpTotal";
            this.tpTotal.Padding = new System.Windows.Forms.Padding(3);
            this.tpTotal.Size = new System.Drawing.Size(820, 469);
            this.tpTotal.TabIndex = 0;
            this.tpTotal.Text = "总览";
            // 
            // groupBox2
            // 
            this.groupBox2.Controls.Add(this.dgvTotal);
            this.groupBox2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.groupBox2.Location = new System.Drawing.Point(3, 73);
            this.groupBox2.Name = "groupBox2";
            this.groupBox2.Size = new System.Drawing.Size(814, 393);
            this.groupBox2.TabIndex = 1;
            this.groupBox2.TabStop = false;
            this.groupBox2.Text = "近期评价";
            // 
            // dgvTotal
            // 
            this.dgvTotal.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
            | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
            this.dgvTotal.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill;
            this.dgvTotal.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvTotal.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clnNum,
            this.clnCode,
            this.clnHospitalName,
            this.clnDName,
            this.clnJudgeTime,
            this.clnJudge,
            this.clnContent,
            this.clnDetail});
            this.dgvTotal.Location = new System.Drawing.Point(6, 20);
            this.dgvTotal.Name = "dgvTotal";
            this.dgvTotal.ReadOnly = true;
            this.dgvTotal.RowTemplate.Height = 23;
            this.dgvTotal.Size = new System.Drawing.Size(802, 367);
            this.dgvTotal.TabIndex = 0;
            this.dgvTotal.CellClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgvTotal_CellClick);
            // 
            // clnNum
            // 
            this.clnNum.HeaderText = "序号";
            this.clnNum.Name = "clnNum";
            this.clnNum.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clnCode
            // 
            this.clnCode.HeaderText = "订单号";
            this.clnCode.Name = "clnCode";
            // 
            // clnHospitalName
            // 
            this.clnHospitalName.HeaderText = "医院";
            this.clnHospitalName.Name = "clnHospitalName";
            // 
            // clnDName
            // 
            this.clnDName.HeaderText = "医生";
            this.clnDName.Name = "clnDName";
            // 
            // clnJudgeTime
            // 
            this.clnJudgeTime.HeaderText = "评价时间";
            this.clnJudgeTime.Name = "clnJudgeTime";
            // 
            // clnJudge
            // 
            this.clnJudge.HeaderText = "评价";
            this.clnJudge.Name = "clnJudge";
            // 
            // clnContent
            // 
            this.clnContent.HeaderText = "评价内容";
            this.clnContent.Name = "clnContent";
            // 
            // clnDetail
            // 
            this.clnDetail.HeaderText = "详细";
            this.clnDetail.Name = "clnDetail";
            this.clnDetail.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.clnDetail.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.lbGoodJudge);
            this.panel1.Controls.Add(this.lbTime);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel1.Location = new System.Drawing.Point(3, 3);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(814, 70);
            this.panel1.TabIndex = 0;
            // 
            // lbGoodJudge
            // 
            this.lbGoodJudge.AutoSize = true;
            this.lbGoodJudge.Location = new System.Drawing.Point(19, 40);
            this.lbGoodJudge.Name = "lbGoodJudge";
            this.lbGoodJudge.Size = new System.Drawing.Size(77, 12);
            this.lbGoodJudge.TabIndex = 1;
            this.lbGoodJudge.Text = "好评率：100%";
            // 
            // lbTime
            // 
            this.lbTime.AutoSize = true;
            this.lbTime.Location = new System.Drawing.Point(19, 11);
            this.lbTime.Name = "lbTime";
            this.lbTime.Size = new System.Drawing.Size(149, 12);
            this.lbTime.TabIndex = 0;
            this.lbTime.Text = "2014-12-26 到 2104-12-26";
            // 
            // tpProduct
            // 
            this.tpProduct.Controls.Add(this.dgvProduct);
            this.tpProduct.Location = new System.Drawing.Point(4, 22);
            this.tpProduct.Name = "tpProduct";
            this.tpProduct.Padding = new System.Windows.Forms.Padding(3);
            this.tpProduct.Size = new System.Drawing.Size(820, 469);
            this.tpProduct.TabIndex = 1;
            this.tpProduct.Text = "按产品统计";
            this.tpProduct.UseVisualStyleBackColor = true;
            // 
            // dgvProduct
            // 
            this.dgvProduct.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill;
            this.dgvProduct.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvProduct.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.Column5,
            this.clnProductKind,
            this.clnProductName,
            this.Column3,
            this.Column4});
            this.dgvProduct.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgvProduct.Location = new System.Drawing.Point(3, 3);
            this.dgvProduct.Name = "dgvProduct";
            this.dgvProduct.ReadOnly = true;
            this.dgvProduct.RowTemplate.Height = 23;
            this.dgvProduct.Size = new System.Drawing.Size(814, 463);
            this.dgvProduct.TabIndex = 0;
            // 
            // Column5
            // 
            this.Column5.DataPropertyName = "SerialNumber";
            this.Column5.HeaderText = "序号";
            this.Column5.Name = "Column5";
            // 
            // clnProductKind
            // 
            this.clnProductKind.DataPropertyName = "ProductKind";
            this.clnProductKind.HeaderText = "产品类别";
            this.clnProductKind.Name = "clnProductKind";
            // 
            // clnProductName
            // 
            this.clnProductName.DataPropertyName = "ProductName";
            this.clnProductName.HeaderText = "产品名称";
            this.clnProductName.Name = "clnProductName";
            // 
            // Column3
            // 
            this.Column3.DataPropertyName = "GoodRate";
            this.Column3.HeaderText = "好评率";
            this.Column3.Name = "Column3";
            // 
            // Column4
            // 
            this.Column4.DataPropertyName = "BadRate";
            this.Column4.HeaderText = "差评率";
            this.Column4.Name = "Column4";
            // 
            // tpProductKind
            // 
            this.tpProductKind.Controls.Add(this.dgvProductKind);
            this.tpProductKind.Location = new System.Drawing.Point(4, 22);
            this.tpProductKind.Name = "tpProductKind";
            this.tpProductKind.Size = new System.Drawing.Size(820, 469);
            this.tpProductKind.TabIndex = 4;
            this.tpProductKind.Text = "按产品大类统计";
            this.tpProductKind.UseVisualStyleBackColor = true;
            // 
            // dgvProductKind
            // 
            this.dgvProductKind.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill;
            this.dgvProductKind.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvProductKind.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.Column8,
            this.Column9,
            this.Column10,
            this.Column11});
            this.dgvProductKind.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgvProductKind.Location = new System.Drawing.Point(0, 0);
            this.dgvProductKind.Name = "dgvProductKind";
            this.dgvProductKind.ReadOnly = true;
            this.dgvProductKind.RowTemplate.Height = 23;
            this.dgvProductKind.Size = new System.Drawing.Size(820, 469);
            this.dgvProductKind.TabIndex = 0;
            // 
            // Column8
            // 
            this.Column8.DataPropertyName = "SerialNumber";
            this.Column8.HeaderText = "序号";
            this.Column8.Name = "Column8";
            // 
            // Column9
            // 
            this.Column9.DataPropertyName = "ProductKind";
            this.Column9.HeaderText = "产品大类";
            this.Column9.Name = "Column9";
            // 
            // Column10
            // 
            this.Column10.DataPropertyName = "GoodRate";
            this.Column10.HeaderText = "好评率";
            this.Column10.Name = "Column10";
            // 
            // Column11
            // 
            this.Column11.DataPropertyName = "BadRate";
            this.Column11.HeaderText = "差评率";
            this.Column11.Name = "Column11";
            // 
            // tpCustom
            // 
            this.tpCustom.Controls.Add(this.dgvHospital);
            this.tpCustom.Location = new System.Drawing.Point(4, 22);
            this.tpCustom.Name = "tpCustom";
            this.tpCustom.Size = new System.Drawing.Size(820, 469);
            this.tpCustom.TabIndex = 2;
            this.tpCustom.Text = "按客户统计";
            this.tpCustom.UseVisualStyleBackColor = true;
            // 
            // dgvHospital
            // 
            this.dgvHospital.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill;
            this.dgvHospital.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvHospital.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.Column6,
            this.clnHName,
            this.clnLeadReputably,
            this.clnBadReviewRate});
            this.dgvHospital.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgvHospital.Location = new System.Drawing.Point(0, 0);
            this.dgvHospital.Name = "dgvHospital";
            this.dgvHospital.ReadOnly = true;
            this.dgvHospital.RowTemplate.Height = 23;
            this.dgvHospital.Size = new System.Drawing.Size(820, 469);
            this.dgvHospital.TabIndex = 0;
            // 
            // Column6
            // 
            this.Column6.DataPropertyName = "SerialNumber";
            this.Column6.HeaderText = "序号";
            this.Column6.Name = "Column6";
            // 
            // clnHName
            // 
            this.clnHName.DataPropertyName = "HospitalName";
            this.clnHName.HeaderText = "医院名称";
            this.clnHName.Name = "clnHName";
            // 
            // clnLeadReputably
            // 
            this.clnLeadReputably.DataPropertyName = "GoodRate";
            this.clnLeadReputably.HeaderText = "好评率";
            this.clnLeadReputably.Name = "clnLeadReputably";
            // 
            // clnBadReviewRate
            // 
            this.clnBadReviewRate.DataPropertyName = "BadRate";
            this.clnBadReviewRate.HeaderText = "差评率";
            this.clnBadReviewRate.Name = "clnBadReviewRate";
            // 
            // tpEmploy
            // 
            this.tpEmploy.Controls.Add(this.dgvEmploy);
            this.tpEmploy.Location = new System.Drawing.Point(4, 22);
            this.tpEmploy.Name = "tpEmploy";
            this.tpEmploy.Size = new System.Drawing.Size(820, 469);
            this.tpEmploy.TabIndex = 3;
            this.tpEmploy.Text = "按员工统计";
            this.tpEmploy.UseVisualStyleBackColor = true;
            // 
            // dgvEmploy
            // 
            this.dgvEmploy.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill;
            this.dgvEmploy.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvEmploy.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.Column7,
            this.clnDeptName,
            this.clnEmployName,
            this.Column1,
            this.Column2});
            this.dgvEmploy.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgvEmploy.Location = new System.Drawing.Point(0, 0);
            this.dgvEmploy.Name = "dgvEmploy";
            this.dgvEmploy.ReadOnly = true;
            this.dgvEmploy.RowTemplate.Height = 23;
            this.dgvEmploy.Size = new System.Drawing.Size(820, 469);
            this.dgvEmploy.TabIndex = 0;
            // 
            // Column7
            // 
            this.Column7.DataPropertyName = "SerialNumber";
            this.Column7.HeaderText = "序号";
            this.Column7.Name = "Column7";
            // 
            // clnDeptName
            // 
            this.clnDeptName.DataPropertyName = "Dept";
            this.clnDeptName.HeaderText = "部门名称";
            this.clnDeptName.Name = "clnDeptName";
            // 
            // clnEmployName
            // 
            this.clnEmployName.DataPropertyName = "EmployName";
            this.clnEmployName.HeaderText = "员工名称";
            this.clnEmployName.Name = "clnEmployName";
            // 
            // Column1
            // 
            this.Column1.DataPropertyName = "GoodRate";
            this.Column1.HeaderText = "好评率";
            this.Column1.Name = "Column1";
            // 
            // Column2
            // 
            this.Column2.DataPropertyName = "BadRate";
            this.Column2.HeaderText = "差评率";
            this.Column2.Name = "Column2";
            // 
            // FrmNetOrderJudgeView
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(828, 557);
            this.Controls.Add(this.tcInfo);
            this.Controls.Add(this.groupBox1);
            this.Name = "FrmNetOrderJudgeView";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = " 订单评价";
            this.Load += new System.EventHandler(this.NetOrderJudgeView_Load);
            this.groupBox1.ResumeLayout(false);
            this.groupBox1.PerformLayout();
            this.tcInfo.ResumeLayout(false);
            this.tpTotal.ResumeLayout(false);
            this.groupBox2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgvTotal)).EndInit();
            this.panel1.ResumeLayout(false);
            this.panel1.PerformLayout();
            this.tpProduct.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgvProduct)).EndInit();
            this.tpProductKind.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgvProductKind)).EndInit();
            this.tpCustom.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgvHospital)).EndInit();
            this.tpEmploy.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgvEmploy)).EndInit();
            this.ResumeLayout(false);

        }

        private System.Windows.Forms.GroupBox groupBox1;
        private System.Windows.Forms.CheckBox chkTime;
        private System.Windows.Forms.DateTimePicker dtpEndTime;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.DateTimePicker dtpStartTime;
        private System.Windows.Forms.TabControl tcInfo;
        private System.Windows.Forms.TabPage tpTotal;
        private System.Windows.Forms.TabPage tpProduct;
        private System.Windows.Forms.TabPage tpCustom;
        private System.Windows.Forms.TabPage tpEmploy;
        private System.Windows.Forms.DataGridView dgvProduct;
        private System.Windows.Forms.DataGridView dgvHospital;
        private System.Windows.Forms.DataGridView dgvEmploy;
        private System.Windows.Forms.Button btnSearch;
        private System.Windows.Forms.GroupBox groupBox2;
        private System.Windows.Forms.DataGridView dgvTotal;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Label lbGoodJudge;
        private System.Windows.Forms.Label lbTime;
        private System.Windows.Forms.DataGridViewTextBoxColumn Column5;
        private System.Windows.Forms.DataGridViewTextBoxColumn clnProductKind;
        private System.Windows.Forms.DataGridViewTextBoxColumn clnProductName;
        private System.Windows.Forms.DataGridViewTextBoxColumn Column3;
        private System.Windows.Forms.DataGridViewTextBoxColumn Column4;
        private System.Windows.Forms.DataGridViewTextBoxColumn Column6;
        private System.Windows.Forms.DataGridViewTextBoxColumn clnHName;
        private System.Windows.Forms.DataGridViewTextBoxColumn clnLeadReputably;
        private System.Windows.Forms.DataGridViewTextBoxColumn clnBadReviewRate;
        private System.Windows.Forms.DataGridViewTextBoxColumn Column7;
        private System.Windows.Forms.DataGridViewTextBoxColumn clnDeptName;
        private System.Windows.Forms.DataGridViewTextBoxColumn clnEmployName;
        private System.Windows.Forms.DataGridViewTextBoxColumn Column1;
        private System.Windows.Forms.DataGridViewTextBoxColumn Column2;
        private System.Windows.Forms.DataGridViewTextBoxColumn clnNum;
        private System.Windows.Forms.DataGridViewTextBoxColumn clnCode;
        private System.Windows.Forms.DataGridViewTextBoxColumn clnHospitalName;
        private System.Windows.Forms.DataGridViewTextBoxColumn clnDName;
        private System.Windows.Forms.DataGridViewTextBoxColumn clnJudgeTime;
        private System.Windows.Forms.DataGridViewTextBoxColumn clnJudge;
        private System.Windows.Forms.DataGridViewTextBoxColumn clnContent;
        private System.Windows.Forms.DataGridViewTextBoxColumn clnDetail;
        private System.Windows.Forms.TabPage tpProductKind;
        private System.Windows.Forms.DataGridView dgvProductKind;
        private System.Windows.Forms.DataGridViewTextBoxColumn Column8;
        private System.Windows.Forms.DataGridViewTextBoxColumn Column9;
        private System.Windows.Forms.DataGridViewTextBoxColumn Column10;
        private System.Windows.Forms.DataGridViewTextBoxColumn Column11;
    }
}
