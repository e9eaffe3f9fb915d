/*
 * A dialog where the user picks a card template and sets its print layout: cards per page, cards
 * per row, row and column spacing, and top and left margins. On load it fills the combo box from
 * tb_mb and prefills the fields from the tb_xmys rows of the template whose id is in MBid. Leaving
 * a numeric field checks its text and only warns. OK copies every field into the public mc object
 * and closes. Cancel closes without writing to mc.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Windows.Forms;

namespace SydeDex
{
    public class frmCodeSet : Form
    {
        ClassSQL CLsql = new ClassSQL();
       /// <summary>
       /// Result holder: filled only by btnSure_Click, and the caller reads it after the dialog
       /// closes.
       /// </summary>
       public MulCode mc=new MulCode ();
        /// <summary>
        /// Template id that GetSmallCodeAttribute puts into its queries; it must be set before the
        /// form loads, because the prefill runs in the Load handler.
        /// </summary>
        public int MBid;

        private System.ComponentModel.IContainer components = null;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.ComboBox cboCode;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.TextBox txtOneRowNum;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.TextBox txtRowInterval;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.Label label5;
        private System.Windows.Forms.TextBox txtMustCount;
        private System.Windows.Forms.Label label6;
        private System.Windows.Forms.TextBox txtColInterval;
        private System.Windows.Forms.Label label7;
        private System.Windows.Forms.Button btnSure;
        private System.Windows.Forms.Button btnConcle;
        private System.Windows.Forms.TextBox txtLeftMargin;
        private System.Windows.Forms.Label label8;
        private System.Windows.Forms.TextBox txtUpMargin;
        private System.Windows.Forms.Label label9;

        public frmCodeSet()
        {
            InitializeComponent();
        }

        /// <summary>
        /// An empty template name shows a message and keeps the dialog open. Each empty field
        /// becomes 0. The Leave checks only warn, so text that does not parse can still reach the
        /// Convert calls here, and those throw.
        /// </summary>
        private void btnSure_Click(object sender, EventArgs e)
        {
            if (cboCode.Text.Trim() == "")
            {
                MessageBox.Show("请指定卡片！");
                return;
            }
            mc.CodeName = cboCode.Text.Trim();
            if (txtMustCount.Text.Trim() == "")
            {
                mc.MustCount = 0;
            }
            else
            {
                // The two count fields go through Int16, so any value above 32767 throws instead
                // of being stored.
                mc.MustCount = Convert.ToInt16(txtMustCount.Text.Trim());
            }
            if (txtOneRowNum.Text.Trim() == "")
            {
                mc.OneRowNum = 0;
            }
            else
            {
                mc.OneRowNum = Convert.ToInt16(txtOneRowNum.Text.Trim());
            }
            if (txtRowInterval.Text.Trim() == "")
            {
                mc.RowInterval = 0;
            }
            else
            {
                // Spacing and margin fields accept decimals and are stored as float.
                mc.RowInterval = Convert.ToSingle(txtRowInterval.Text.Trim());
            }
            if (txtColInterval.Text.Trim() == "")
            {
                mc.ColInterval =0;
            }
            else
            {
                mc.ColInterval = Convert.ToSingle(txtColInterval.Text.Trim());
            }
            if (txtUpMargin.Text.Trim() == "")
            {
                mc.UpMargin = 0;
            }
            else
            {
                mc.UpMargin = Convert.ToSingle(txtUpMargin.Text.Trim());
            }
            if (txtLeftMargin.Text.Trim() == "")
            {
                mc.LeftMargin = 0;
            }
            else
            {
                mc.LeftMargin =Convert.ToSingle(txtLeftMargin.Text.Trim());
            }

            this.Close();
        }

        private void txtMustCount_Leave(object sender, EventArgs e)
        {
            judgeIsNumer(txtMustCount);
        }
        /// <summary>
        /// Integer check for the count fields. Empty text passes, because OK later treats it as 0.
        /// Text that is not an integer, such as "2.5", or a value of 0 or less shows a message,
        /// moves focus back and selects the text so retyping replaces it.
        /// </summary>
        private void judgeIsNumer(TextBox txt)
        {
            if (txt.Text.Trim() == "")
            {
                return;
            }
            int numb1;


            bool IsNum = int.TryParse(txt.Text.ToString(), out numb1);
            if (!IsNum)
            {
                MessageBox.Show("请输入正确的数值");
                txt.Focus();
                txt.SelectAll();
            }
            else if (numb1 <= 0)
            {
                MessageBox.Show("请输入大于0的数值");
                txt.Focus();
                txt.SelectAll();
            }


        }
        #region 判断文本是数字型
        /// <summary>
        /// Same check as judgeIsNumer but parses a float, so "2.5" passes. A typed 0 is still
        /// rejected, although an empty field becomes 0 on OK.
        /// </summary>
        private void judgeIsFloatNumer(TextBox txt)
        {
            if (txt.Text.Trim() == "")
            {
                return;
            }
            float numb1;


            bool IsNum = float.TryParse(txt.Text.ToString(), out numb1);
            if (!IsNum)
            {
                MessageBox.Show("请输入正确的数值");
                txt.Focus();
                txt.SelectAll();
            }
            else if (numb1 <=0)
            {
                MessageBox.Show("请输入大于0的数值");
                txt.Focus();
                txt.SelectAll();
            }


        }
        #endregion

        private void txtOneRowNum_Leave(object sender, EventArgs e)
        {
            judgeIsNumer(txtOneRowNum);
        }
        #region 获得小卡片的属性，每列个数，每个行数
        /// <summary>
        /// Prefill runs only when the template has exactly one distinct (XMID, othername) pair;
        /// otherwise it returns and the designer defaults stay.
        /// </summary>
        private void GetSmallCodeAttribute()
        {
            DataTable dt = new DataTable();
            dt = CLsql.dt("select Distinct XMID,othername from tb_xmys where MBID=" + MBid + "");
            if (dt.Rows.Count != 1)
            {
                return;
            }
            else
            {
                cboCode.Text = dt.Rows[0]["othername"].ToString();
            }
            // Column 0 (row count) goes to the per-page count, column 1 (min X) to the top margin
            // and column 2 (min Y) to the left margin.
            System.Data.SqlClient.SqlDataReader sdr = CLsql.gettable("select Count(MBID),min(X),min(Y) from tb_xmys where MBID='" + MBid + "'");
            if (sdr.HasRows)
            {
                sdr.Read();
                txtMustCount.Text = Convert.ToSingle(sdr[0]).ToString();
                txtUpMargin.Text = Convert.ToSingle(sdr[1]).ToString();
                txtLeftMargin.Text = Convert.ToSingle(sdr[2]).ToString();
            }
            sdr.Close();
            //列数
            dt = new DataTable();
            // Rows are grouped by Y and item size, so the number of groups is used as cards per
            // row; a second size at the same Y adds an extra group.
            dt = CLsql.dt("select Y,count(X),XMsizeH,XMsizeW from tb_xmys where MBID='" + MBid + "' group by Y,XMsizeH,XMsizeW order by Y");
            if (dt.Rows.Count > 0)
            {
                txtOneRowNum.Text = Convert.ToInt16(dt.Rows.Count).ToString();
                if (dt.Rows.Count > 1)
                {
                    // Column gap is the second Y minus the first Y minus the first item's width.
                    // Example: Y values 20 and 80 with width 50 give 10.
                    txtColInterval.Text = Convert.ToString(Convert.ToSingle(dt.Rows[1][0]) - Convert.ToSingle(dt.Rows[0][0])-Convert.ToSingle(dt.Rows[0]["XMsizeW"]));
                }

            }
            //行数
            dt = new DataTable();
            // Row gap uses the same method on X and height. Example: X values 10 and 100 with
            // height 80 give 10. With only one group the designer default stays.
            dt = CLsql.dt("select X,count(Y),XMsizeH,XMsizeW from tb_xmys where MBID='" + MBid + "' group by X,XMsizeH,XMsizeW order by X");
            if (dt.Rows.Count > 0)
            {
                if (dt.Rows.Count>1)
                {
                    txtRowInterval.Text = Convert.ToString(Convert.ToSingle(dt.Rows[1][0]) - Convert.ToSingle(dt.Rows[0][0])-Convert.ToSingle(dt.Rows[0]["XMsizeH"]));
                }
               
            }

        }
#endregion
        private void txtRowInterval_Leave(object sender, EventArgs e)
        {
            judgeIsFloatNumer(txtRowInterval);
        }

        private void txtColInterval_Leave(object sender, EventArgs e)
        {
            judgeIsFloatNumer(txtColInterval);
        }

        private void btnConcle_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        /// <summary>
        /// The combo box is filled first, so the othername text set by GetSmallCodeAttribute is
        /// applied to an already populated list.
        /// </summary>
        private void frmCodeSet_Load(object sender, EventArgs e)
        {
            CLsql.cmbAdd(cboCode, "select distinct mbname from tb_mb where mblx=1");
            GetSmallCodeAttribute();
        }

        private void txtMustCount_TextChanged(object sender, EventArgs e)
        {

        }

        private void txtRowInterval_TextChanged(object sender, EventArgs e)
        {

        }

        private void txtUpMargin_Leave(object sender, EventArgs e)
        {
            judgeIsFloatNumer(txtUpMargin); 
        }

        private void txtLeftMargin_Leave(object sender, EventArgs e)
        {
            judgeIsFloatNumer(txtLeftMargin); 
        }

        /// <summary>
        /// Disposes the designer's component container, if one was created, before the base form
        /// cleanup.
        /// </summary>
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
        /// Designer defaults (9 per page, 3 per row, 10 for each spacing and margin) remain
        /// whenever the prefill returns early or finds no second group.
        /// </summary>
        private void InitializeComponent()
        {
            this.label1 = new System.Windows.Forms.Label();
            this.cboCode = new System.Windows.Forms.ComboBox();
            this.label2 = new System.Windows.Forms.Label();
            this.txtOneRowNum = new System.Windows.Forms.TextBox();
            this.label3 = new System.Windows.Forms.Label();
            this.txtRowInterval = new System.Windows.Forms.TextBox();
            this.label4 = new System.Windows.Forms.Label();
            this.label5 = new System.Windows.Forms.Label();
            this.txtMustCount = new System.Windows.Forms.TextBox();
            this.label6 = new System.Windows.Forms.Label();
            this.txtColInterval = new System.Windows.Forms.TextBox();
            this.label7 = new System.Windows.Forms.Label();
            this.btnSure = new System.Windows.Forms.Button();
            this.btnConcle = new System.Windows.Forms.Button();
            this.txtLeftMargin = new System.Windows.Forms.TextBox();
            this.label8 = new System.Windows.Forms.Label();
            this.txtUpMargin = new System.Windows.Forms.TextBox();
            this.label9 = new System.Windows.Forms.Label();
            this.SuspendLayout();
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(27, 20);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(89, 12);
            this.label1.TabIndex = 0;
            this.label1.Text = "当前页打印卡片";
            // 
            // cboCode
            // 
            this.cboCode.FormattingEnabled = true;
            this.cboCode.Location = new System.Drawing.Point(115, 15);
            this.cboCode.Name = "cboCode";
            this.cboCode.Size = new System.Drawing.Size(100, 20);
            this.cboCode.TabIndex = 1;
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(63, 82);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(53, 12);
            this.label2.TabIndex = 2;
            this.label2.Text = "每行打印";
            // 
            // txtOneRowNum
            // 
            this.txtOneRowNum.Location = new System.Drawing.Point(115, 78);
            this.txtOneRowNum.Name = "txtOneRowNum";
            this.txtOneRowNum.Size = new System.Drawing.Size(100, 21);
            this.txtOneRowNum.TabIndex = 3;
            this.txtOneRowNum.Text = "3";
            this.txtOneRowNum.Leave += new System.EventHandler(this.txtOneRowNum_Leave);
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Location = new System.Drawing.Point(214, 82);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(41, 12);
            this.label3.TabIndex = 4;
            this.label3.Text = "个卡片";
            // 
            // txtRowInterval
            // 
            this.txtRowInterval.Location = new System.Drawing.Point(114, 105);
            this.txtRowInterval.Name = "txtRowInterval";
            this.txtRowInterval.Size = new System.Drawing.Size(37, 21);
            this.txtRowInterval.TabIndex = 6;
            this.txtRowInterval.Text = "10";
            this.txtRowInterval.TextChanged += new System.EventHandler(this.txtRowInterval_TextChanged);
            this.txtRowInterval.Leave += new System.EventHandler(this.txtRowInterval_Leave);
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Location = new System.Drawing.Point(74, 109);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(41, 12);
            this.label4.TabIndex = 5;
            this.label4.Text = "行间距";
            // 
            // label5
            // 
            this.label5.AutoSize = true;
            this.label5.Location = new System.Drawing.Point(214, 51);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(41, 12);
            this.label5.TabIndex = 9;
            this.label5.Text = "个卡片";
            // 
            // txtMustCount
            // 
            this.txtMustCount.Location = new System.Drawing.Point(115, 46);
            this.txtMustCount.Name = "txtMustCount";
            this.txtMustCount.Size = new System.Drawing.Size(100, 21);
            this.txtMustCount.TabIndex = 8;
            this.txtMustCount.Text = "9";
            this.txtMustCount.TextChanged += new System.EventHandler(this.txtMustCount_TextChanged);
            this.txtMustCount.Leave += new System.EventHandler(this.txtMustCount_Leave);
            // 
            // label6
            // 
            this.label6.AutoSize = true;
            this.label6.Location = new System.Drawing.Point(39, 51);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(77, 12);
            this.label6.TabIndex = 7;
            this.label6.Text = "每页最多打印";
            // 
            // txtColInterval
            // 
            this.txtColInterval.Location = new System.Drawing.Point(211, 105);
            this.txtColInterval.Name = "txtColInterval";
            this.txtColInterval.Size = new System.Drawing.Size(37, 21);
            this.txtColInterval.TabIndex = 11;
            this.txtColInterval.Text = "10";
            this.txtColInterval.Leave += new System.EventHandler(this.txtColInterval_Leave);
            // 
            // label7
            // 
            this.label7.AutoSize = true;
            this.label7.Location = new System.Drawing.Point(170, 109);
            this.label7.Name = "label7";
            this.label7.Size = new System.Drawing.Size(41, 12);
            this.label7.TabIndex = 10;
            this.label7.Text = "列间距";
            // 
            // btnSure
            // 
            this.btnSure.Location = new System.Drawing.Point(144, 181);
            this.btnSure.Name = "btnSure";
            this.btnSure.Size = new System.Drawing.Size(75, 30);
            this.btnSure.TabIndex = 12;
            this.btnSure.Text = "确定(&S)";
            this.btnSure.UseVisualStyleBackColor = true;
            this.btnSure.Click += new System.EventHandler(this.btnSure_Click);
            // 
            // btnConcle
            // 
            this.btnConcle.Location = new System.Drawing.Point(226, 181);
            this.btnConcle.Name = "btnConcle";
            this.btnConcle.Size = new System.Drawing.Size(75, 30);
            this.btnConcle.TabIndex = 13;
            this.btnConcle.Text = "取消(&C)";
            this.btnConcle.UseVisualStyleBackColor = true;
            this.btnConcle.Click += new System.EventHandler(this.btnConcle_Click);
            // 
            // txtLeftMargin
            // 
            this.txtLeftMargin.Location = new System.Drawing.Point(211, 132);
            this.txtLeftMargin.Name = "txtLeftMargin";
            this.txtLeftMargin.Size = new System.Drawing.Size(37, 21);
            this.txtLeftMargin.TabIndex = 17;
            this.txtLeftMargin.Text = "10";
            this.txtLeftMargin.Leave += new System.EventHandler(this.txtLeftMargin_Leave);
            // 
            // label8
            // 
            this.label8.AutoSize = true;
            this.label8.Location = new System.Drawing.Point(169, 136);
            this.label8.Name = "label8";
            this.label8.Size = new System.Drawing.Size(41, 12);
            this.label8.TabIndex = 16;
            this.label8.Text = "左边距";
            // 
            // txtUpMargin
            // 
            this.txtUpMargin.Location = new System.Drawing.Point(114, 132);
            this.txtUpMargin.Name = "txtUpMargin";
            this.txtUpMargin.Size = new System.Drawing.Size(37, 21);
            this.txtUpMargin.TabIndex = 15;
            this.txtUpMargin.Text = "10";
            this.txtUpMargin.Leave += new System.EventHandler(this.txtUpMargin_Leave);
            // 
            // label9
            // 
            this.label9.AutoSize = true;
            this.label9.Location = new System.Drawing.Point(72, 136);
            this.label9.Name = "label9";
            this.label9.Size = new System.Drawing.Size(41, 12);
            this.label9.TabIndex = 14;
            this.label9.Text = "上边距";
            // 
            // frmCodeSet
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(331, 226);
            this.Controls.Add(this.txtLeftMargin);
            this.Controls.Add(this.label8);
            this.Controls.Add(this.txtUpMargin);
            this.Controls.Add(this.label9);
            this.Controls.Add(this.btnConcle);
            this.Controls.Add(this.btnSure);
            this.Controls.Add(this.txtColInterval);
            this.Controls.Add(this.label7);
            this.Controls.Add(this.txtMustCount);
            this.Controls.Add(this.label6);
            this.Controls.Add(this.txtRowInterval);
            this.Controls.Add(this.label4);
            this.Controls.Add(this.txtOneRowNum);
            this.Controls.Add(this.label2);
            this.Controls.Add(this.cboCode);
            this.Controls.Add(this.label1);
            this.Controls.Add(this.label5);
            this.Controls.Add(this.label3);
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmCodeSet";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "卡片设置";
            this.Load += new System.EventHandler(this.frmCodeSet_Load);
            this.ResumeLayout(false);
            this.PerformLayout();

        }
        #endregion
    }
}
