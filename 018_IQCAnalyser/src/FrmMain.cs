/*
 * Queries incoming quality inspection statistics for a chosen date range and shows them in the
 * grid as one of three analyses: per recorder, per inspector, or per inspection standard with an
 * optional grouping. A search checks the connection, passes the day-aligned range to the manager's
 * loadIQCInfo, clears the grid, and then runs one display method. That method adds columns by
 * hand, binds a list from the manager and builds the checkbox tree from one or two grid columns.
 * Each tree root's Tag holds a column index, which the AfterCheck handler uses to show or hide
 * that column or the rows matching a child node. The grid's current rows can also be exported
 * through Export.toExcel.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using Model;
using Common;

namespace IQCAnalyser
{
    public partial class FrmMain : Form
    {
        public FrmMain()
        {
            InitializeComponent();
        }

        /// <summary>
        /// 显示错误时，生成弹窗
        /// </summary>
        private Boolean flag_ShowMessageBox = true;

        /// <summary>
        /// 当前分组方式
        /// </summary>
        private RadioSelected radioSelected = RadioSelected.Null;

        /// <summary>
        /// 数据缓存
        /// </summary>
        private List<RecordPercent> rpBuffer = new List<RecordPercent>();
        /// <summary>
        /// 数据缓存
        /// </summary>
        private List<IQCPercent> iqcpBuffer = new List<IQCPercent>();
        /// <summary>
        /// 数据缓存
        /// </summary>
        private List<IQCStandard> iqcsBuffer = new List<IQCStandard>();



        #region 实体类对象声明

        /// <summary>
        /// One manager instance serves every search, so loadIQCInfo always runs before the get
        /// methods, which receive no dates of their own.
        /// </summary>
        BLL.IQCAManage manage = new BLL.IQCAManage();

        #endregion

        #region 窗体加载

        private void FrmMain_Load(Object sender, EventArgs e)
        {
            // The default range runs from one day back to now. The connection check only updates
            // the status bar, since its result is ignored here. Calling the menu handler with null
            // arguments makes the selector panel match the menu's initial unchecked state, and the
            // closing search fills the grid with the default analysis.
            this.dtpFrom.Value = System.DateTime.Now.AddDays(-1);
            this.dtpTo.Value = System.DateTime.Now;

            // 检查数据库连接
            hasDBConnection();

            // 显示筛选工具
            tsmiSelector_Click(null, null);

            // 自动加载数据
            btnSearch_Click(btnSearch, new EventArgs());
        }

        // 检查数据库连接
        private Boolean hasDBConnection()
        {
            // Writes the connection state to the first status label and returns it, so callers can
            // both show and test it.
            if (this.manage.isConnect()) //连接成功
            {
                this.ssInfo.Items[0].Text = "数据库已连接";
                return true;
            }
            else
            {
                this.ssInfo.Items[0].Text = "没有数据库连接";
                return false;
            }
        }

        #endregion

        #region 数据初始化

        /// <summary>
        /// 录单合格率分析
        /// </summary>
        private void displayRecordPercentOfPass()
        {
            // 自定义表头
            this.dgvData.Columns.Add("colDept", "部门");
            // The five columns are bound by DataPropertyName. AutoGenerateColumns is turned off
            // before DataSource is set, so the grid shows only these columns, in this order.
            // Column 1, the recorder, feeds the selector tree.
            this.dgvData.Columns.Add("colName", "录单员");
            this.dgvData.Columns.Add("colTotal", "总单数");
            this.dgvData.Columns.Add("colIncorrect", "错误单数");
            this.dgvData.Columns.Add("colRate", "合格率(%)");

            // 数据绑定
            this.dgvData.Columns["colDept"].DataPropertyName = "Dept";
            this.dgvData.Columns["colName"].DataPropertyName = "RecorderName";
            this.dgvData.Columns["colTotal"].DataPropertyName = "Total";
            this.dgvData.Columns["colIncorrect"].DataPropertyName = "IncorrectNum";
            this.dgvData.Columns["colRate"].DataPropertyName = "percent";

            // 不自动生成列
            this.dgvData.AutoGenerateColumns = false;

            // 内容显示
            this.dgvData.DataSource = manage.getRecordPercentOfPass(this.chkIsIgnore.Checked, null);

            // 加载筛选工具栏
            createSelectorTree(1, true);
        }

        /// <summary>
        /// 质检合格率分析
        /// </summary>
        private void displayQCResult()
        {
            // 添加列标题
            this.dgvData.Columns.Add("colDept", "部门");
            // Same pattern with nine columns. Column 1, the inspector, is the one the selector
            // tree lists.
            this.dgvData.Columns.Add("colQCName", "质检人");
            this.dgvData.Columns.Add("colTotal", "总单数");
            this.dgvData.Columns.Add("colPassed", "合格单数");
            this.dgvData.Columns.Add("colRate", "合格率(%)");
            this.dgvData.Columns.Add("colInnerNum", "内返单数");
            this.dgvData.Columns.Add("colInnerRate", "内返率(%)");
            this.dgvData.Columns.Add("colAskQueRate", "待问率(%)");
            this.dgvData.Columns.Add("colAskQueReturnRate", "待问误检率(%)");

            // 数据绑定
            this.dgvData.Columns["colDept"].DataPropertyName = "Dept";
            this.dgvData.Columns["colQCName"].DataPropertyName = "QCName";
            this.dgvData.Columns["colTotal"].DataPropertyName = "Total";
            this.dgvData.Columns["colPassed"].DataPropertyName = "PassedNum";
            this.dgvData.Columns["colRate"].DataPropertyName = "percent";
            this.dgvData.Columns["colInnerNum"].DataPropertyName = "InnerReturnNum";
            this.dgvData.Columns["colInnerRate"].DataPropertyName = "InnerReturnPercent";
            this.dgvData.Columns["colAskQueRate"].DataPropertyName = "AskQuePercent";
            this.dgvData.Columns["colAskQueReturnRate"].DataPropertyName = "AskQueReturnPercent";

            // 不自动生成列
            this.dgvData.AutoGenerateColumns = false;

            // 内容显示
            this.dgvData.DataSource = manage.getIQCPercent(this.chkIsIgnore.Checked, null);

            // 加载筛选工具栏
            createSelectorTree(1, true);
        }

        /// <summary>
        /// 按质检标准分析
        /// </summary>
        private void displayQCStandard()
        {
            // 数据内容
            List<IQCStandard> list = default(List<IQCStandard>);

            #region 分组设定（根据用户选择）

            // 全部
            if (rdoAll.Checked)
            {
                // The four grouping buttons share one panel, so exactly one of these branches
                // runs. Each branch records radioSelected for later row matching and adds its
                // grouping column first, making it column 0 with the standard content at column 1.
                radioSelected = RadioSelected.All;
                list = manage.getIQCStandard(this.chkIsIgnore.Checked, null, BLL.IQCStandardGroup.All);
            }
            // 医院分组
            if (rdoHospital.Checked)
            {
                radioSelected = RadioSelected.Hospital;
                list = manage.getIQCStandard(this.chkIsIgnore.Checked, null, BLL.IQCStandardGroup.Hospital);

                //添加列标题
                this.dgvData.Columns.Add("colHospital", "医院");

                // 数据绑定
                this.dgvData.Columns["colHospital"].DataPropertyName = "Hospital";
            }
            //地区分组
            if (rdoArea.Checked)
            {
                radioSelected = RadioSelected.Area;
                list = manage.getIQCStandard(this.chkIsIgnore.Checked, null, BLL.IQCStandardGroup.Area);

                //添加列标题
                this.dgvData.Columns.Add("colArea", "地区");

                // 数据绑定
                this.dgvData.Columns["colArea"].DataPropertyName = "Area";
            }

            // 业务员分组
            if (rdoEmploy.Checked)
            {
                radioSelected = RadioSelected.BusinessMan;
                list = manage.getIQCStandard(this.chkIsIgnore.Checked, null, BLL.IQCStandardGroup.SendMan);

                //添加列标题
                this.dgvData.Columns.Add("colBusinessMan", "业务员");

                // 数据绑定
                this.dgvData.Columns["colBusinessMan"].DataPropertyName = "BusinessMan";
            }
            #endregion

            //添加列标题
            this.dgvData.Columns.Add("colContent", "标准内容");
            this.dgvData.Columns.Add("colTotal", "总单数");
            this.dgvData.Columns.Add("colPassedNum", "合格单数");

            // 数据绑定
            this.dgvData.Columns["colContent"].DataPropertyName = "QContent";
            this.dgvData.Columns["colTotal"].DataPropertyName = "Total";
            this.dgvData.Columns["colPassedNum"].DataPropertyName = "PassedNum";

            // 不自动生成列
            this.dgvData.AutoGenerateColumns = false;

            // 内容显示
            this.dgvData.DataSource = list;

            // 加载筛选工具栏
            createSelectorTree(0, true);
            // Column 0 always gets a tree. When grouped, that is the grouping column, and the
            // content column is added as a second root because newTree is false. With "全部", column
            // 0 is already the content, so one root is enough.
            if (!rdoAll.Checked)
                createSelectorTree(1, false);
        }

        #endregion

        #region 其他按钮和信息

        // 筛选工具初始化
        private void createSelectorTree(int columnIndex, Boolean newTree = true)
        {
            // Builds one root named after the column's header, with one checked child per distinct
            // cell value. Any exception, such as a null cell value, is reported and leaves a hint
            // in the status bar.
            try
            {
                this.tvSelector.CheckBoxes = true;
                // The root's Tag is the column index that tvSelector_AfterCheck and
                // dgvDataRowHider read back to find which column a node controls.
                var root1 = new TreeNode("显示“" + this.dgvData.Columns[columnIndex].HeaderText + "”列");
                root1.Tag = columnIndex;

                if (this.dgvData.Rows.Count > 0)
                {
                    foreach (DataGridViewRow row in this.dgvData.Rows)
                    {
                        string text = row.Cells[columnIndex].Value.ToString();
                        // Children are looked up by Name, so a value seen in several rows gets
                        // only one node. For example, rows A, B, A give two children.
                        if (root1.Nodes.Find(text, true).GetLength(0) <= 0)
                        {
                            TreeNode node = new TreeNode
                            {
                                Name = text,
                                Text = text,
                                Checked = true
                            };
                            root1.Nodes.Add(node);
                        }
                    }
                }
                else
                {
                    // With no rows there is nothing to filter, so checkboxes are turned off and a
                    // single "（空）" placeholder is shown.
                    this.tvSelector.CheckBoxes = false;
                    root1.Nodes.Add("（空）");
                }

                this.tvSelector.BeginUpdate();

                // 加入新树，或者任然使用老树
                if (newTree == true)
                {

                    // Clearing happens only for a new tree. Passing false appends this root beside
                    // the existing ones.
                    this.tvSelector.Nodes.Clear();
                }

                // 使用新树前先把事件注销
                this.tvSelector.AfterCheck -= new TreeViewEventHandler(this.tvSelector_AfterCheck);
                // The handler is detached while the root is added and checked. Otherwise, setting
                // Checked to true would raise AfterCheck during the build. The root starts checked
                // to match its column being visible.
                this.tvSelector.Nodes.Add(root1);
                root1.Checked = true;
                root1.Expand();
                // 注册事件
                this.tvSelector.AfterCheck += new TreeViewEventHandler(this.tvSelector_AfterCheck);
                this.tvSelector.EndUpdate();
            }
            catch (Exception e)
            {
                // Errors go to a message box (when enabled) and to the status bar rather than
                // propagating to the search.
                showMessage(e.Message);
                this.ssInfo.Items[0].Text = "筛选工具出错，重新查询以尝试修复";
            }

        }

        /// <summary>
        /// 清空数据表
        /// </summary>
        /// <param name="dgv"></param>
        private void clearData(DataGridView dgv)
        {
            // Rows and columns are removed so the next display method can add its own column set.
            // AutoGenerateColumns is switched back on, and each display method turns it off again
            // before binding.
            dgv.DataSource = null;
            dgv.Rows.Clear();
            dgv.Columns.Clear();
            this.dgvData.DataSource = null;// 同其他两个表格一样清空数据，否则按部分显示的方式显示数据会出现问题
            this.dgvData.AutoGenerateColumns = true;// 清除Datasource才能强制启用自动列建立功能
        }

        // 数据显示筛选
        private void dgvDataRowHider(TreeNode node)
        {
            // 判断是否为空
            if (this.dgvData.DataSource == null)
                return;

            // 每个行都必有的一个列，但这个列在筛选器里肯定是不会显示的
            int tagColumnIndex = (int)node.Parent.Tag;

            // 1. 选中时，打开之前隐藏的行
            if (node.Checked == true)
            {
                // data source 里面隐藏的数据
                if (this.dgvData.DataSource is List<RecordPercent>)
                {
                    // When a node is checked, buffered items whose key equals the node text are
                    // moved back into the bound list. Recorder and inspector lists match on their
                    // name field. The loop walks a ToArray copy, so removing from the buffer does
                    // not break the enumeration.
                    foreach (RecordPercent item in rpBuffer.ToArray())
                    {
                        if (item.RecorderName == node.Text)
                        {
                            ((List<RecordPercent>)this.dgvData.DataSource).Add(item);// 显示数据
                            rpBuffer.Remove(item);// 数据移出buffer
                        }
                    }
                }
                if (this.dgvData.DataSource is List<IQCPercent>)
                {
                    foreach (IQCPercent item in iqcpBuffer.ToArray())
                    {
                        if (item.QCName == node.Text)
                        {
                            ((List<IQCPercent>)this.dgvData.DataSource).Add(item);// 显示数据
                            iqcpBuffer.Remove(item);// 数据移出buffer
                        }
                    }
                }
                if (this.dgvData.DataSource is List<IQCStandard>)
                {

                    foreach (IQCStandard item in iqcsBuffer.ToArray())
                    {
                        // Which field is compared depends on the grouping stored by
                        // displayQCStandard. With "全部", the node text is compared with the
                        // standard content instead.
                        Boolean flag = false;
                        // 不分组时
                        if (radioSelected == RadioSelected.All && item.QContent == node.Text) flag = true;
                        // 按地区分组时
                        if (radioSelected == RadioSelected.Area && item.Area == node.Text) flag = true;
                        // 按医院分组时
                        if (radioSelected == RadioSelected.Hospital && item.Hospital == node.Text) flag = true;
                        // 按业务员分组时
                        if (radioSelected == RadioSelected.BusinessMan && item.BusinessMan == node.Text) flag = true;

                        if (flag == true)
                        {
                            ((List<IQCStandard>)this.dgvData.DataSource).Add(item);// 显示数据
                            iqcsBuffer.Remove(item);// 数据移出buffer
                        }
                    }
                }
            }

            // 2. 不选中时，隐藏相应的行
            else
            {
                // When a node is unchecked, each row whose cell in the root's Tag column equals
                // the node text has its bound item moved from the data source list into the
                // matching buffer.
                foreach (DataGridViewRow row in this.dgvData.Rows)
                {

                    if (row.Cells[tagColumnIndex].Value != null && row.Cells[tagColumnIndex].Value.ToString() == node.Text)
                    {

                        // handled makes sure each row goes into one buffer only, checked in the
                        // order recorder, inspector, standard.
                        var handled = false;

                        // 录单合格率
                        if (!handled && row.DataBoundItem is RecordPercent)
                        {
                            RecordPercent item = (RecordPercent)row.DataBoundItem;
                            rpBuffer.Add(item);// 数据转入buffer
                            ((List<RecordPercent>)this.dgvData.DataSource).Remove(item);// 隐藏数据
                            handled = true;
                        }

                        // 质检合格率
                        if (!handled && row.DataBoundItem is IQCPercent)
                        {
                            IQCPercent item = (IQCPercent)row.DataBoundItem;
                            iqcpBuffer.Add(item);// 数据转入buffer
                            ((List<IQCPercent>)this.dgvData.DataSource).Remove(item);// 隐藏数据
                            handled = true;
                        }

                        // 按质检标准
                        if (!handled && row.DataBoundItem is IQCStandard)
                        {
                            IQCStandard item = (IQCStandard)row.DataBoundItem;
                            iqcsBuffer.Add(item);// 数据转入buffer
                            ((List<IQCStandard>)this.dgvData.DataSource).Remove(item);// 隐藏数据
                            handled = true;
                        }

                    }
                }
            }
        }


        /// <summary>
        /// The grid width is the form width minus 30, the selector width and the control panel
        /// width. With the designer sizes of 215 and 168, a form 926 wide gives a grid 513 wide.
        /// The size is set before the panel is shown, and both changes sit inside one suspended
        /// layout pass.
        /// </summary>
        private void expand()
        {
            this.SuspendLayout();// for freezing setting size
            this.dgvData.Size = new System.Drawing.Size(this.Size.Width - 30 - this.gbSelector.Size.Width - this.gbControlPanel.Size.Width,
                      this.dgvData.Size.Height);
            this.gbSelector.Visible = true;// need setting size first, than set visiable
            this.ResumeLayout();// for freezing setting size
        }

        /// <summary>
        /// The same calculation without the selector width gives 926 − 30 − 168 = 728, so the grid
        /// takes back the selector's space before the panel hides.
        /// </summary>
        private void collapse()
        {
            this.SuspendLayout();// for freezing setting size
            this.dgvData.Size = new System.Drawing.Size(this.Size.Width - 30 - this.gbControlPanel.Size.Width,
                      this.dgvData.Size.Height);
            this.gbSelector.Visible = false; // need setting size first, than set visiable
            this.ResumeLayout();// for freezing setting size

        }

        private void checkAllChildNode(TreeNode node, bool check, bool checkAllChild = false)
        { }

        private void checkParent(TreeNode node)
        { }

        /// <summary>
        /// 弹窗工具
        /// </summary>
        /// <param name="content">显示内容</param>
        /// <param name="title">窗体名称</param>
        /// <param name="button">按钮样式</param>
        /// <param name="icon">图标样式</param>
        /// <returns></returns>
        private DialogResult showMessage(String content,
              String title = "提示",
              MessageBoxButtons button = MessageBoxButtons.OK,
              MessageBoxIcon icon = MessageBoxIcon.Information)
        {
            // When flag_ShowMessageBox is true, shows the box and returns the user's choice.
            // Otherwise it returns OK without showing anything.
            if (this.flag_ShowMessageBox == true)
                return MessageBox.Show(content, title, button, icon);
            else
            {
                String.Format("{0}：{1}");
                return DialogResult.OK;
            }
        }

        #endregion

        /// <summary>
        /// 搜索按钮事件
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnSearch_Click(object sender, EventArgs e)
        {

            // 检查数据库连接
            if (!this.hasDBConnection())
            {
                // Stops before touching the grid, so the previous results stay on screen when
                // there is no connection.
                this.showMessage("查询失败\n\n原因：没有连接数据库", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information);
                return;
            }

            // The range is loaded before the grid is cleared, so an exception from the load lands
            // in the catch and the old data stays visible.
            try
            {
                //获取时间
                DateTime from = new DateTime(this.dtpFrom.Value.Year, this.dtpFrom.Value.Month, this.dtpFrom.Value.Day, 0, 0, 0);
                // The start is moved to 00:00:00 of its day and the end to 23:59:59 of its day.
                // Picking the same day in both pickers therefore covers that whole day.
                DateTime to = new DateTime(this.dtpTo.Value.Year, this.dtpTo.Value.Month, this.dtpTo.Value.Day, 23, 59, 59);


                //录入时间
                manage.loadIQCInfo(from, to);

                // 清空数据表
                this.clearData(this.dgvData);

                // 录单合格率分析
                if (rdoRecordPercentOfPass.Checked)
                {
                    // The three analysis buttons share one panel, so only one display method runs
                    // per search.
                    displayRecordPercentOfPass();
                }

                // 质检合格率分析
                if (rdoQCResultAna.Checked)
                {
                    displayQCResult();
                }

                // 按质检标准分析
                if (rdoQCStandardAna.Checked)
                {
                    displayQCStandard();
                }
            }
            catch (Exception ex)
            {
                showMessage(ex.Message, "错误", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }

        }

        // 筛选项目
        private void rdoOtherSelection_CheckedChanged(object sender, EventArgs e)
        {
            // The grouping buttons are only enabled for the standard analysis. Both of the other
            // analysis buttons route here.
            this.pnlSubSelection.Enabled = false;
        }
        private void rdoQCStandardAna_CheckedChanged(object sender, EventArgs e)
        {
            this.pnlSubSelection.Enabled = true;
        }



        /// <summary>
        /// 确保起始时间不大于结束时间 》》from
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void dtpFrom_ValueChanged(object sender, EventArgs e)
        {
            // Handles both pickers. If the end is moved earlier than the start, the start is
            // pulled back to equal the end, so from never exceeds to.
            if (dtpFrom.Value > dtpTo.Value)
                dtpFrom.Value = dtpTo.Value;
        }


        /// <summary>
        /// others
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void tsmiSelector_Click(object sender, EventArgs e)
        {
            // With CheckOnClick, the menu's Checked state has already flipped when this runs, so
            // it directly decides whether to widen or narrow the selector area.
            if (this.tsmiSelector.Checked == true)
                this.expand();
            else
                this.collapse();
        }

        /// <summary>
        /// A root node toggles the visibility of the column whose index is in its Tag. A child node
        /// toggles every row whose cell in the parent's Tag column equals the node's text. A null
        /// sender skips the column toggle.
        /// </summary>
        private void tvSelector_AfterCheck(object sender, TreeViewEventArgs e)
        {
            // 隐藏列
            if (e.Node.Level == 0 && sender != null)
                this.dgvData.Columns[(int)e.Node.Tag].Visible = e.Node.Checked;

            // 节点显示
            if (e.Node.Level == 1)
            {
                // Binding is suspended around each change because a DataGridView cannot hide the
                // row at the currency manager's current position while binding is active.
                System.Windows.Forms.CurrencyManager cm = (CurrencyManager)this.BindingContext[this.dgvData.DataSource];
                foreach (DataGridViewRow row in this.dgvData.Rows)
                {
                    if (row.Cells[(int)e.Node.Parent.Tag].Value.ToString() == e.Node.Text)
                    {
                        cm.SuspendBinding();
                        row.Visible = e.Node.Checked;
                        cm.ResumeBinding();
                    }
                }
            }
        }

        //生成表格
        private void btnExport_Click(object sender, EventArgs e)
        {
            try
            {
                // An empty grid only triggers a notice. Otherwise the status bar shows progress
                // and then the outcome.
                if (this.dgvData.Rows.Count > 0)
                {
                    this.ssInfo.Items[0].Text = "正在导出...";

                    //copy to datatable
                    System.Data.DataTable dt = new System.Data.DataTable();
                    foreach (DataGridViewColumn c in this.dgvData.Columns)
                    {
                        // Header texts become the table's column names. Every grid column is
                        // copied, including columns hidden through the selector tree.
                        dt.Columns.Add(c.HeaderText);
                    }
                    foreach (DataGridViewRow r in this.dgvData.Rows)
                    {
                        System.Data.DataRow dr = dt.NewRow();
                        for (int i = 0; i < r.Cells.Count; i++)
                        {
                            // Each cell is copied as a string into the same position. Rows hidden
                            // by the selector are copied too, since the loop covers all rows.
                            dr[i] = r.Cells[i].Value.ToString();
                        }
                        dt.Rows.Add(dr);
                    }

                    //生成excel
                    new Export().toExcel(dt);

                    this.ssInfo.Items[0].Text = "导出成功";
                }
                else
                {
                    showMessage("没有数据可以导出");
                }
            }
            catch (Exception ex)
            {
                this.ssInfo.Items[0].Text = "导出失败";
                showMessage(ex.Message);
            }
        }

        //退出
        private void btnClose_Click(object sender, EventArgs e)
        {
            // Closing this form goes through the Dispose override in the designer part, which
            // releases components.
            this.Close();
        }
    }
}
