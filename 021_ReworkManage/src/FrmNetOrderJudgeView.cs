/*
 * Shows evaluations of network orders in a tabbed form. On load the four statistics tabs are
 * detached and the overview grid is filled with no date range. A search first refills the overview
 * on the UI thread, then starts three threads that each fetch a list from NetOrderJudgeManage,
 * group it into good/bad rate rows and hand the binding to InvokeUnlessClosed. InvokeUnlessClosed
 * runs that work on the UI thread, where each tab is reattached if it is missing.
 * GetStaticInstance keeps a single live form, creating a new one only when none exists or the old
 * one is disposed.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using System.Linq;
using Model;
using BLL;
using System.Threading;

namespace ReworkManage
{
    public partial class FrmNetOrderJudgeView : Form
    {
        /// <summary>
        /// Passed to SelectOrderJudge as the number of records for the overview grid.
        /// </summary>
        int showCount = 100;//显示记录的数目
        NetOrderJudgeManage bll = new NetOrderJudgeManage();
        public FrmNetOrderJudgeView()
        {
            InitializeComponent();
        }

        private static FrmNetOrderJudgeView instance;

        /// <summary>
        /// Hands back the same form on every call until it has been disposed, for example after it
        /// is closed; then a fresh one is built.
        /// </summary>
        public static FrmNetOrderJudgeView GetStaticInstance()
        {
            if (instance == null || instance.IsDisposed)
                instance = new FrmNetOrderJudgeView();
            return instance;
        }

        private void NetOrderJudgeView_Load(object sender, EventArgs e)
        {
            chkTime.Checked = false;
            dtpStartTime.Enabled = false;
            dtpEndTime.Enabled = false;
            // Setting Parent to null removes each page from tcInfo but keeps the object, so the
            // Show*Judge methods can add it back later through TabPages.Add.
            tpProduct.Parent = null;
            tpCustom.Parent = null;
            tpEmploy.Parent = null;
            tpProductKind.Parent = null;
            // Null start and end pass no range to the business layer and leave lbTime empty.
            ShowTotal(null, null);
        }

        private void btnSearch_Click(object sender, EventArgs e)
        {
            string startTime = null;
            string endTime = null;
            if (chkTime.Checked)
            {
                // For example, picker dates 2015-03-01 and 2015-03-31 give "2015-03-01 00:00:00"
                // and "2015-03-31 23:59:59", so the whole end day is covered.
                startTime = dtpStartTime.Value.ToString("yyyy-MM-dd") + " 00:00:00";
                endTime = dtpEndTime.Value.ToString("yyyy-MM-dd") + " 23:59:59";
            }
            // ShowTotal blocks the UI thread while it queries. The threads below may finish in any
            // order, and their tabs are appended in the order they finish.
            ShowTotal(startTime, endTime);
            new Thread(delegate()
            {
                ShowProductJudge(startTime, endTime);
            }).Start();
            new Thread(delegate()
            {
                ShowHospitalJudge(startTime, endTime);
            }).Start();
            new Thread(delegate()
            {
                ShowEmployJudge(startTime, endTime);
            }).Start();
        }

        private void chkTime_CheckedChanged(object sender, EventArgs e)
        {
            dtpStartTime.Enabled = chkTime.Checked;
            dtpEndTime.Enabled = chkTime.Checked;
        }

        private void dgvTotal_CellClick(object sender, DataGridViewCellEventArgs e)
        {
            // Index -1 is a header cell. The new-row placeholder has no Tag, so both cases are
            // skipped.
            if (e.RowIndex == -1 || e.ColumnIndex == -1)
                return;
            if (dgvTotal.Rows[e.RowIndex].IsNewRow)
                return;
            if (e.ColumnIndex == dgvTotal.Columns["clnDetail"].Index)
            {
                OrderJudge orderJudege = dgvTotal.Rows[e.RowIndex].Tag as OrderJudge;
                // The OrderJudge comes from the row Tag set in ShowTotal. Only an empty-string
                // Detail gets the placeholder text.
                string detail = orderJudege == null ? "" : orderJudege.Detail;
                Form frm = new Form() { Size = new Size(500, 600), StartPosition = FormStartPosition.CenterScreen, TopMost = true, Text = "评价详细" };
                TextBox txtBox = new TextBox() { ReadOnly = true, Multiline = true, Dock = DockStyle.Fill, Text = detail == string.Empty ? "（无详细信息）" : detail };
                frm.Controls.Add(txtBox);
                frm.ShowDialog();
            }
        }

        private void ShowTotal(string startTime, string endTime)
        {
            // Substring(0, 10) keeps the date part, so "2015-03-01 00:00:00" shows as
            // "2015-03-01". endTime is non-null whenever startTime is, because btnSearch_Click
            // sets both together.
            if (startTime != null)
                lbTime.Text = startTime.Substring(0, 10) + " 到 " + endTime.Substring(0, 10);
            else lbTime.Text = "";
            lbGoodJudge.Text = "好评率：" + bll.SelectJudge(startTime, endTime) + "%";
            List<OrderJudge> judgeList = new List<OrderJudge>();
            judgeList = bll.SelectOrderJudge(showCount, startTime, endTime);
            dgvTotal.Rows.Clear();
            for (int i = 0; i < judgeList.Count; i++)
            {
                // Rows.Add inserts above the new-row placeholder, and the grid was just cleared,
                // so Rows[i] is the row that was just added.
                dgvTotal.Rows.Add();
                dgvTotal.Rows[i].Cells["clnNum"].Value = i + 1;
                dgvTotal.Rows[i].Cells["clnCode"].Value = judgeList[i].OrderCode;
                dgvTotal.Rows[i].Cells["clnHospitalName"].Value = judgeList[i].HName;
                dgvTotal.Rows[i].Cells["clnDName"].Value = judgeList[i].DName;
                dgvTotal.Rows[i].Cells["clnJudgeTime"].Value = judgeList[i].JudgeTime;
                // Enum.GetName gives the member name, or null if the number matches no JudgeType
                // member.
                dgvTotal.Rows[i].Cells["clnJudge"].Value = Enum.GetName(typeof(JudgeType), (int)judgeList[i].Type);
                dgvTotal.Rows[i].Cells["clnContent"].Value = judgeList[i].Content;
                dgvTotal.Rows[i].Cells["clnDetail"].Value = judgeList[i].Detail;
                dgvTotal.Rows[i].Tag = judgeList[i];
            }
        }

        private void ShowProductJudge(string startTime, string endTime)
        {
            List<ProductEvaluationInfo> productJudgeList = new List<ProductEvaluationInfo>();
            productJudgeList = bll.SelectProductJudge(startTime, endTime);
            int i = 1;
            // The query is deferred and runs inside sd on the UI thread. The i++ runs during that
            // single ToList, so numbering starts at 1. GroupBy keeps first-seen order, so sorting
            // by kind first orders the product groups by the kind of their first item.
            var queryList = from q in productJudgeList
                            orderby q.ProductKind
                            group q by q.ProductName into g
                            select new
                            {
                                SerialNumber = i++,
                                ProductKind = g.ToList().FirstOrDefault().ProductKind,
                                ProductName = g.Key,
                                GoodRate = Math.Round((decimal)(g.ToList().Count(x => x.JudgeType == 1) * 100) / g.ToList().Count(), 2) + "%",
                                BadRate = Math.Round((decimal)(g.ToList().Count(x => x.JudgeType == 2) * 100) / g.ToList().Count(), 2) + "%"
                            };
            int k = 1;
            // There is no orderby here, so kinds appear in the order they first occur in the list.
            var queryList1 = from q in productJudgeList
                             group q by q.ProductKind into g
                             select new
                             {
                                 SerialNumber = k++,
                                 ProductKind = g.Key,
                                 GoodRate = Math.Round((decimal)(g.ToList().Count(x => x.JudgeType == 1) * 100) / g.ToList().Count(), 2) + "%",
                                 BadRate = Math.Round((decimal)(g.ToList().Count(x => x.JudgeType == 2) * 100) / g.ToList().Count(), 2) + "%"
                             };
            Action sd = () =>
            {
                // IndexOf < 0 only when the page is detached, so repeated searches never add a
                // page twice.
                if (tcInfo.TabPages.IndexOf(tpProduct) < 0)
                    tcInfo.TabPages.Add(tpProduct);
                if (tcInfo.TabPages.IndexOf(tpProductKind) < 0)
                    tcInfo.TabPages.Add(tpProductKind);
                dgvProduct.DataSource = queryList.ToList();
                dgvProductKind.DataSource = queryList1.ToList();

            };
            InvokeUnlessClosed(sd);
        }

        private void ShowEmployJudge(string startTime, string endTime)
        {
            List<EmployEvaluationInfo> employJudgeList = new List<EmployEvaluationInfo>();
            employJudgeList = bll.SelectEmployJudge(startTime, endTime);
            int i = 1;
            // The anonymous key compares by value, so there is one group per EmployId. Dept and
            // EmployName are taken from the first record of each group.
            var queryList = from q in employJudgeList
                            orderby q.Dept
                            group q by new
                            {
                                q.EmployId
                            } into g
                            select new
                            {
                                SerialNumber = i++,
                                Dept = g.ToList().FirstOrDefault().Dept,
                                EmployName = g.ToList().FirstOrDefault().EmployName,
                                GoodRate = Math.Round((decimal)(g.ToList().Count(x => x.JudgeType == 1) * 100) / g.ToList().Count(), 2) + "%",
                                BadRate = Math.Round((decimal)(g.ToList().Count(x => x.JudgeType == 2) * 100) / g.ToList().Count(), 2) + "%"
                            };
            Action sd = () =>
            {
                if (tcInfo.TabPages.IndexOf(tpEmploy) < 0)
                    tcInfo.TabPages.Add(tpEmploy);
                dgvEmploy.DataSource = queryList.ToList();
            };
            InvokeUnlessClosed(sd);
        }
        private void ShowHospitalJudge(string startTime, string endTime)
        {
            List<CustomEvaluationInfo> hospitalJudgeList = new List<CustomEvaluationInfo>();
            hospitalJudgeList = bll.SelectHospitalJudge(startTime, endTime);
            int i = 1;
            // Evaluations are grouped per customer name, and each name is shown once.
            var queryList = from q in hospitalJudgeList
                            group q by new
                            {
                                q.CustomName
                            } into g
                            select new
                            {
                                SerialNumber = i++,
                                HospitalName = g.ToList().FirstOrDefault().CustomName,
                                GoodRate = Math.Round((decimal)(g.ToList().Count(x => x.JudgeType == 1) * 100) / g.ToList().Count(), 2) + "%",
                                BadRate = Math.Round((decimal)(g.ToList().Count(x => x.JudgeType == 2) * 100) / g.ToList().Count(), 2) + "%"
                            };
            Action sd = () =>
            {
                if (tcInfo.TabPages.IndexOf(tpCustom) < 0)
                    tcInfo.TabPages.Add(tpCustom);
                dgvHospital.DataSource = queryList.ToList();
            };
            InvokeUnlessClosed(sd);
        }
        // Runs sd on the UI thread. Once the user has closed the form, its results have nowhere to
        // go and are dropped.
        private void InvokeUnlessClosed(Action sd)
        {
            try
            {
                // Invoke blocks the worker thread until sd has run on the UI thread.
                this.Invoke(sd);
            }
            catch (InvalidOperationException)
            {
                // The exception is swallowed only when the form is disposed or disposing.
                // Otherwise throw; rethrows it with its original stack.
                if (!this.IsDisposed && !this.Disposing)
                    throw;
            }
        }
    }
}
