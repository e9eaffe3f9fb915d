/*
 * Manages rework reasons against a database through one business-layer object: a class tree on the
 * left, a reason grid in the middle, and two procedure trees on the right. On load the form checks
 * the database, builds the class tree and the all-procedures tree. Clicking a class node fills the
 * grid. Selecting fully saved rows fills the bound-procedures tree, and editing a cell saves that
 * row at once. Each grid row's Tag holds its ReworkReason once saved, and a null Tag marks an
 * unsaved row; save, delete, bind and unbind all branch on that. Context menus, the Delete key and
 * the button column lead to bind, unbind and delete.
 */
using BLL;
using Model;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;


namespace ReworkManage
{
    public partial class FrmRework : Form
    {
        /// <summary>
        /// Shared by getStaticInstance and clearStaticInstance; FrmRework_FormClosed resets it, so
        /// the next getStaticInstance call builds a fresh form instead of returning a disposed one.
        /// </summary>
        private static FrmRework instance = null;
        /// <summary>
        /// Every database read and write in this form goes through this one object; the handlers
        /// call it directly on the UI thread.
        /// </summary>
        BLL.ReworkManage rm = new BLL.ReworkManage();
        #region 初始化
        /// <summary>
        /// Private, so forms can only be obtained through getStaticInstance or getNewInstance.
        /// </summary>
        private FrmRework()
        {
            InitializeComponent();
        }
        /// <summary>
        /// 静态实例，用于保持窗体单例，推荐调用
        /// </summary>
        /// <returns>该窗体的静态实例</returns>
        public static FrmRework getStaticInstance()
        {
            // Created on the first call; later calls return the same form until
            // clearStaticInstance sets the field back to null.
            if (instance == null)
            {
                instance = new FrmRework();
            }
            return instance;
        }
        /// <summary>
        /// 返回一个新实例
        /// </summary>
        /// <returns>该窗体的新实例</returns>
        public static FrmRework getNewInstance()
        {
            // The form made here is not stored in the static field, but closing it still runs
            // FrmRework_FormClosed, which clears that field.
            return new FrmRework();
        }
        /// <summary>
        /// 清除静态实例
        /// 清除后，getStaticInstance()将返回一个新实例
        /// </summary>
        public static void clearStaticInstance()
        {
            instance = null;
        }

        #region 窗体上使用的方法
        /// <summary>
        /// 窗体加载时，对窗体上显示控制
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void ReworkManage_Load(object sender, EventArgs e)
        {
            // The database check comes first; on failure only the status text is set and nothing
            // is loaded, leaving all trees and the grid empty.
            if (rm.dataBaseCheck())
            {
                ssInfo.Items[0].Text = "数据库已连接";
            }
            else
            {
                ssInfo.Items[0].Text = "未连接数据库";
                return;
            }
            // The class tree is rebuilt before the procedure tree; both read from rm, so they
            // reflect the database state at load time.
            createReasonClassTree();
            tvAllprocedure.Nodes.Clear();
            // createProcedureTree returns a detached root; only its department nodes are moved
            // into the view, so the placeholder "root" node itself never appears.
            TreeNode procedureTree = createProcedureTree(rm.getAllProcedure());
            if (procedureTree.Nodes.Count > 0)
            {
                foreach (TreeNode node in procedureTree.Nodes)
                {
                    tvAllprocedure.Nodes.Add(node);
                }
            }
            // Re-evaluated each time this handler runs, including the rerun after a successful
            // import.
            tsmiImportFromOldDB.Enabled = rm.isImportable();
        }
        /// <summary>
        /// 对话框封装
        /// </summary>
        /// <param name="text">对话框提示内容</param>
        /// <param name="title">提示标题，默认为"提示"</param>
        /// <param name="button">提示按钮，默认为MessageBoxButtons.OK</param>
        /// <param name="icon">提示图标，默认为MessageBoxIcon.Asterisk</param>
        /// <returns>对话框状态：是否Yes·ok·Retry等</returns>
        private DialogResult showMessageBox(string text, string title = "提示", MessageBoxButtons button = MessageBoxButtons.OK, MessageBoxIcon icon = MessageBoxIcon.Asterisk)
        {
            // In no-dialog mode every call returns OK, whatever buttons were asked for. Callers
            // that test for No or Retry therefore go ahead: deleteReason deletes without
            // confirmation, and the retry loops stop after one failure.
            if (tsmiNoDialog.Checked)
            {
                ssInfo.Items[0].Text = "对话框消息(" + title + "):" + text;
                return DialogResult.OK;
            }
            // The hint about hiding dialogs is appended to every message that is actually shown.
            return MessageBox.Show(text + "\n\n" + "提示：在菜单中可以设置隐藏对话框", title, button, icon);
        }
        /// <summary>
        /// 构建返工原因分类Tree
        /// </summary>
        private void createReasonClassTree()
        {
            // BeginUpdate and EndUpdate suppress repainting while all nodes are replaced.
            tvReasonClass.BeginUpdate();
            tvReasonClass.Nodes.Clear();
            List<ReasonClass> data = rm.getAllReasonClass();
            // The tree always has "全部" at level 0 and the classes at level 1. The click and
            // right-click handlers use exactly these levels, and each class node's Tag carries its
            // class ID.
            TreeNode all = new TreeNode("全部");
            tvReasonClass.Nodes.Add(all);
            // A null result is treated as an empty list, so the placeholder below is still added.
            if (data == null)
            {
                data = new List<ReasonClass>();
            }
            foreach (ReasonClass reasonclass in data)
            {
                TreeNode tn = new TreeNode();
                tn.Name = reasonclass.ReasonClassName;
                tn.Text = reasonclass.ReasonClassName;
                tn.Tag = reasonclass.ID;
                tvReasonClass.Nodes[0].Nodes.Add(tn);
            }
            // The placeholder has no Tag; Convert.ToInt32(null) yields 0, so clicking it loads
            // reasons for class ID 0.
            if (tvReasonClass.Nodes[0].Nodes.Count == 0)
            {
                tvReasonClass.Nodes[0].Nodes.Add("(空)");
            }
            tvReasonClass.Nodes[0].ExpandAll();
            tvReasonClass.EndUpdate();
        }
        /// <summary>
        /// 构建带部门类型的工序树
        /// </summary>
        /// <param name="data">来自工序清单的list</param>
        /// <returns>构建完成的工序tree的root节点</returns>
        /// <remarks>
        /// 直接将返回的root.Nodes添加为目标的TreeView的节点，以避免遗留的子节点和对tag的冲突
        /// </remarks>
        private TreeNode createProcedureTree(List<Procedure> data)
        {
            // The result is two levels under this throwaway root: department nodes named by DID,
            // each holding procedure nodes named by PID.
            TreeNode root = new TreeNode("root");//构建空白tree root
            if (data != null)
            {
                foreach (Procedure procedure in data)
                {
                    TreeNode tn = new TreeNode();//构建工序树节点
                    tn.Name = procedure.PID.ToString();//key为ID
                    tn.Text = procedure.PName;
                    // Find searches only the root's direct children by Name, i.e. departments.
                    // Example: procedures (PID 5, DID 1), (PID 7, DID 2), (PID 9, DID 1) give
                    // department 1 holding 5 and 9, then department 2 holding 7, in order of first
                    // appearance.
                    TreeNode[] foundtn = root.Nodes.Find(procedure.DID.ToString(), false);//查找是否有这个部门的节点，无法进行完整性校验，在调用处校验
                    if(foundtn.GetLength(0) > 0)//该部门存在
                    {
                        foundtn[0].Nodes.Add(tn);
                    }
                    else                        //不存在这个部门
                    {
                        TreeNode dtn = new TreeNode();
                        dtn.Name = procedure.DID.ToString();
                        dtn.Text = procedure.DName;
                        dtn.Nodes.Add(tn);
                        root.Nodes.Add(dtn);
                    }
                }
            }
            return root;
        }
        /// <summary>
        /// 装载数据到DataGridView
        /// </summary>
        /// <param name="data">反工原因清单</param>
        private void loadDgvReason(List<ReworkReason> data)
        {
            // The autofill handler is detached during the bulk load so adding rows here does not
            // rewrite class cells; it is attached again after the loop.
            dgvReason.RowsAdded -= dgvReason_RowsAdded;
            dgvReason.Rows.Clear();
            if (data == null)
            {
                return;
            }
            foreach (ReworkReason reason in data)
            {
                DataGridViewRow tmpRow = new DataGridViewRow();
                // Values go in column order: class, reason, inner, outer. The delete button cell
                // shows the column text. The Tag holds the reason object, marking the row as
                // saved.
                tmpRow.CreateCells(dgvReason, reason.ReasonClass, reason.Reason, reason.Inner, reason.outer);
                tmpRow.Tag = reason;
                dgvReason.Rows.Add(tmpRow);
            }
            dgvReason.RowsAdded += dgvReason_RowsAdded;
        }
        /// <summary>
        /// 装载已绑定的工序树
        /// </summary>
        private void loadTvSelectedProcedure()
        {
            // The bound tree is rebuilt from scratch each time, so stale procedure nodes never
            // remain.
            tvSelectedprocedure.Nodes.Clear();
            TreeNode root = new TreeNode("工序");
            if (dgvReason.SelectedRows.Count > 0)
            {
                // Reads each selected row's Tag; dgvReason_SelectionChanged only calls this after
                // check() has confirmed every selected row has a Tag.
                List<ReworkReason> reasons = new List<ReworkReason>();
                foreach (DataGridViewRow reasonrow in dgvReason.SelectedRows)
                {
                    reasons.Add((ReworkReason)reasonrow.Tag);
                }
                List<Procedure> data = rm.getProcedureByReasonID(reasons);
                TreeNode treeprocedure = createProcedureTree(data);
                if (treeprocedure.Nodes.Count > 0)
                {
                    foreach (TreeNode node in treeprocedure.Nodes)
                    {
                        // Flattens the result: department nodes are dropped and each procedure
                        // goes straight under "工序". A PID already present is skipped, so a
                        // procedure bound to several selected reasons appears once. Procedures
                        // thus sit at level 1, which the unbind menu and tsmiDeBind_Click require.
                        foreach (TreeNode node2 in node.Nodes)
                        {
                            if (root.Nodes.Find(node2.Name, false).GetLength(0) == 0)
                            {
                                root.Nodes.Add(node2);
                            }
                        }
                    }
                }
            }
            // An empty result shows a placeholder so the tree never looks blank.
            if (root.Nodes.Count == 0)
            {
                root.Nodes.Add("(空)");
            }
            root.Expand();
            tvSelectedprocedure.Nodes.Add(root);
        }
        /// <summary>
        /// 从一个datagridview row里构造一个返工原因反工原因类（无Tag版）
        /// </summary>
        /// <param name="row"></param>
        /// <returns></returns>
        private ReworkReason reasonBuilder(DataGridViewRow row)
        {
            // Returns null unless the row belongs to this grid and both text cells are filled. ID
            // -1 marks a reason not yet stored, which deleteReason later treats as "delete by
            // name".
            if (row.DataGridView == dgvReason && checkNoTag(row))
            {
                return new ReworkReason()
                {
                    ID = -1,
                    ReasonClass = row.Cells["colClass"].Value.ToString(),
                    Reason = row.Cells["colReason"].Value.ToString(),
                    Inner = Convert.ToInt32(row.Cells["colchkInner"].Value),
                    outer = Convert.ToInt32(row.Cells["colchkOuter"].Value)
                };
            }
            return null;
        }
        /// <summary>
        /// 更新返工原因
        /// Tag存在时为直接更新
        /// 不存在时调用isSameName防止同名
        /// 不同返回信息，相同不返回信息，外部处理
        /// </summary>
        /// <param name="row"></param>
        /// <returns></returns>
        private bool updateReason(DataGridViewRow row)
        {
            // r takes the row count reported by rm.updateReason; only exactly 1 counts as success,
            // and 0 stays on the duplicate-name path.
            int r = 0;//0时标记为更新失败
            ReworkReason reason;
            if (row.Tag != null)//直接更新
            {
                // A saved row edits its existing reason object in place, keeping its ID, and
                // writes it back.
                reason = (ReworkReason)row.Tag;
                reason.ReasonClass = row.Cells["colClass"].Value.ToString();
                reason.Reason = row.Cells["colReason"].Value.ToString();
                reason.Inner = Convert.ToInt32(row.Cells["colchkInner"].Value);
                reason.outer = Convert.ToInt32(row.Cells["colchkOuter"].Value);
                row.Tag = reason;
                r = rm.updateReason(reason);
            }
            else                //检查新建名称
            {
                // dgvReason_CellValueChanged only gets here after checkNoTag passed, so the
                // builder returns a reason rather than null. After saving, the ID is read back by
                // name and the reason becomes the Tag, so later edits of this row take the
                // direct-update branch.
                reason = reasonBuilder(row);
                if (!rm.isSameReason(reason))
                {
                    r = rm.updateReason(reason);
                    reason.ID = rm.getReasonIDByName(reason.Reason);
                    row.Tag = reason;
                }
                else
                {
                    // On a duplicate nothing is written and r stays 0, so the caller marks the row
                    // "该行未保存" and its Tag stays null.
                    showMessageBox("返工原因：【" + reason.Reason + "】已存在，无法保存");
                }
            }
            // The class tree is rebuilt after every save attempt, which collapses any user
            // selection in it to the rebuilt state.
            createReasonClassTree();
            if (r == 1)//更新一条记录
            {
                return true;
            }
            return false;
        }
        /// <summary>
        /// 删除返工原因
        /// </summary>
        private void deleteReason()
        {
            // Acts on all selected rows; with no selection it does nothing and shows no message.
            if (dgvReason.SelectedRows.Count > 0)
            {
                int selectedCount = dgvReason.SelectedRows.Count;
                // In no-dialog mode this returns OK, which is not No, so deletion proceeds without
                // asking.
                DialogResult dresult = showMessageBox("确认删除" + selectedCount + "条记录？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question);
                if (dresult == DialogResult.No)
                {
                    return;
                }
                int sucCount = 0;//成功计数
                foreach (DataGridViewRow selectrow in dgvReason.SelectedRows)
                {
                    // Each row gets its own retry loop; Retry repeats only that row's delete.
                    bool retry = false;
                    do
                    {
                        // A row with no Tag and a non-empty ErrorText was never saved. It is only
                        // removed from the grid, with no database call.
                        if (selectrow.Tag == null && selectrow.ErrorText != null && selectrow.ErrorText != string.Empty)
                        {
                            dgvReason.Rows.Remove(selectrow);//删除未保存记录
                            sucCount++;
                        }
                        else if (selectrow.Tag != null)
                        {
                            ReworkReason row = (ReworkReason)selectrow.Tag;
                            bool result;
                            // A reason saved in this session may still carry ID -1 if its ID
                            // lookup returned that, so such rows are deleted by name instead.
                            if (row.ID != -1)
                            {
                                result = rm.deleteReasonByID(row.ID);//有ID的用ID删
                            }
                            else
                            {
                                result = rm.deleteReasonByName(row.Reason);//没有ID的用名称删
                            }
                            if (result)
                            {
                                dgvReason.Rows.Remove(selectrow);
                                sucCount++;
                            }
                            else
                            {
                                // Cancel leaves the row in the grid and moves on to the next
                                // selected row.
                                DialogResult bresult = showMessageBox("返工原因：【" + row.Reason + "】删除失败", "错误", MessageBoxButtons.RetryCancel, MessageBoxIcon.Error);
                                if (bresult == DialogResult.Retry)
                                {
                                    retry = true;//Do...while 循环调整，在放弃重试的时候就是false
                                }
                                else
                                {
                                    retry = false;
                                }
                            }
                        }
                    } while (retry);
                }
                // A row with no Tag and no ErrorText matches neither branch: it stays and counts
                // as not deleted. Example: 3 selected, 2 removed gives the partial message and
                // "共计删除2条记录".
                if (sucCount < selectedCount)
                {
                    showMessageBox("部分记录没有删除");
                }
                ssInfo.Items[0].Text = "共计删除" + sucCount + "条记录";
            }
        }
        /// <summary>
        /// 数据存在空行检查，用于选中的行
        /// </summary>
        /// <param name="rows"></param>
        /// <returns></returns>
        private bool check(DataGridViewRow[] rows)
        {
            // True only when the array is non-empty and every row has both text cells filled and a
            // Tag, i.e. every row is saved.
            bool ok = true;
            if (rows == null || rows.GetLength(0) < 1)
            {
                return false;
            }
            foreach (DataGridViewRow row in rows)
            {
                if (row.Cells["colClass"].Value == null
                    || row.Cells["colReason"].Value == null
                    || row.Cells["colClass"].Value.ToString() == string.Empty
                    || row.Cells["colReason"].Value.ToString() == string.Empty
                    || row.Tag == null)
                {
                    ok = false;
                }
            }
            return ok;
        }
        /// <summary>
        /// 数据存在空行检查，用于选中的行
        /// </summary>
        /// <param name="rows"></param>
        /// <returns></returns>
        private bool check(DataGridViewSelectedRowCollection rows)
        {
            // Same rule as the array overload, for a selected-row collection; an empty selection
            // gives false.
            bool ok = true;
            if (rows == null || rows.Count < 1)
            {
                return false;
            }
            foreach (DataGridViewRow row in rows)
            {
                if (row.Cells["colClass"].Value == null
                    || row.Cells["colReason"].Value == null
                    || row.Cells["colClass"].Value.ToString() == string.Empty
                    || row.Cells["colReason"].Value.ToString() == string.Empty
                    || row.Tag == null)
                {
                    ok = false;
                }
            }
            return ok;
        }
        /// <summary>
        /// 数据存在空行检查，用于没有Tag的行
        /// </summary>
        /// <param name="row"></param>
        /// <returns></returns>
        private bool checkNoTag(DataGridViewRow row)
        {
            // Only the two text cells are checked. Empty checkbox cells pass, and Convert.ToInt32
            // on a null value gives 0 in the callers.
            bool ok = true;
            if (row == null)
            {
                return false;
            }
            if (row.Cells["colClass"].Value == null
                || row.Cells["colReason"].Value == null
                || row.Cells["colClass"].Value.ToString() == string.Empty
                || row.Cells["colReason"].Value.ToString() == string.Empty)
            {
                ok = false;
            }
            return ok;
        }
        /// <summary>
        /// 双击返工原因分栏，构建返工原因清单
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void tvReasonClass_NodeMouseDoubleClick(object sender, TreeNodeMouseClickEventArgs e)
        {
            // The designer wires this handler to both NodeMouseClick and NodeMouseDoubleClick of
            // tvReasonClass, so a single click already loads the grid.
            TreeView tv = (TreeView)sender;
            //由于曾经直接赋值SelectNode，NodeMouseClick无法再判断点击位置，因此补充自行判断，纯程序处理也行不通
            TreeNode selectedNode = tv.GetNodeAt(e.X, e.Y);
            tv.SelectedNode = selectedNode;
            // A level-1 node is a class; its Tag is the class ID used to load its reasons.
            if (tv.SelectedNode != null && tv.SelectedNode.Level == 1)//只选中小类进行操作，hard code
            {
                loadDgvReason(rm.getReasonByClassID(Convert.ToInt32(tv.SelectedNode.Tag)));
            }
            // Level 0 is "全部": all reasons are loaded and the tree is expanded again.
            if (tv.SelectedNode != null && tv.SelectedNode.Level < 1)//选中全部，hard code
            {
                loadDgvReason(rm.getAllReason());
                tv.Nodes[0].ExpandAll();
            }
        }
        /// <summary>
        /// 绑定返工原因到工序树选中节点
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void tsmiBind_Click(object sender, EventArgs e)
        {
            // Needs at least one selected reason row and a selected procedure node; otherwise only
            // the hint dialog appears.
            if (dgvReason.SelectedRows.Count > 0 && tvAllprocedure.SelectedNode != null)
            {
                int sucCount = 0;//成功绑定计数
                foreach (DataGridViewRow selectedRow in dgvReason.SelectedRows)
                {
                    // Rows without a Tag (unsaved) are skipped and add nothing to the count.
                    if (selectedRow.Tag != null)
                    {
                        ReasonProcedure rp = new ReasonProcedure();
                        rp.ReasonID = ((ReworkReason)selectedRow.Tag).ID;
                        // The node's Name is parsed as a procedure ID. The menu is attached only
                        // when a level-1 node is right-clicked, and the double-click route checks
                        // level 1, so department nodes do not reach this.
                        rp.ProcedureID = Convert.ToInt32(tvAllprocedure.SelectedNode.Name);
                        sucCount += rm.bindReasonProcedure(rp);
                    }
                }
                // The count is the sum of what bindReasonProcedure returns per row; zero over all
                // rows is reported as failure.
                if (sucCount > 0)
                {
                    ssInfo.Items[0].Text = "绑定成功，新增" + sucCount + "条绑定记录。";
                }
                else
                {
                    showMessageBox("绑定失败。", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
                // The bound-procedures tree is refreshed so new bindings show immediately.
                loadTvSelectedProcedure();
            }
            else
            {
                showMessageBox("请先选择要绑定的返工原因");
            }
        }
        /// <summary>
        /// 用于返工原因与全部工序树的右键菜单
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void tvAllprocedure_MouseDown(object sender, MouseEventArgs e)
        {
            // Shared by all three trees. A right-click first selects the node under the cursor, so
            // menu actions apply to that node, then picks the menu by tree Name and node level.
            if (e.Button == MouseButtons.Right)
            {
                Point p = new Point(e.X, e.Y);
                TreeView tv = (TreeView)sender;
                TreeNode node = tv.GetNodeAt(p);
                if (node != null)
                {
                    tv.SelectedNode = node;
                    // In both procedure trees level 1 means a procedure node. Departments (level
                    // 0) and the "工序" root get no menu.
                    if (node.Level == 1)
                    {
                        if (tv.Name == "tvAllprocedure")
                        {
                            tv.ContextMenuStrip = cmsAllProcedure;
                        }
                        if (tv.Name == "tvSelectedprocedure")
                        {
                            tv.ContextMenuStrip = cmsSelectedProcedure;
                        }
                    }
                    else
                    {
                        tv.ContextMenuStrip = null;
                    }
                    // For the class tree this block overrides the result above: it always attaches
                    // cmsReasonTree and hides delete on the "全部" root. Add, edit and move are
                    // hidden by the designer.
                    if (tv.Name == "tvReasonClass")
                    {
                        if (node.Level < 1)//选中全部，hard code
                        {
                            cmsReasonTree.Items["tsmiDelete"].Visible = false;
                        }
                        else
                        {
                            cmsReasonTree.Items["tsmiDelete"].Visible = true;
                        }
                        tv.ContextMenuStrip = cmsReasonTree;
                    }
                }
                else
                {
                    // A right-click on empty space clears the menu, so no stale menu opens there.
                    tv.ContextMenuStrip = null;
                }
            }
        }
        /// <summary>
        /// 返工原因清单选中变化，装载工序树
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void dgvReason_SelectionChanged(object sender, EventArgs e)
        {
            // Cleared on every selection change and reloaded only when all selected rows are saved
            // and filled. Selecting an unsaved row therefore leaves the tree empty.
            tvSelectedprocedure.Nodes.Clear();
            if (dgvReason.SelectedRows.Count > 0 && check(dgvReason.SelectedRows))//未保存记录不检查
            {
                loadTvSelectedProcedure();
            }

        }
        /// <summary>
        /// 用于返工原因清单的更新与新建
        /// 新建当该行的Tag为空
        /// 原行数据更新进信息
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void dgvReason_CellValueChanged(object sender, DataGridViewCellEventArgs e)
        {
            try
            {
                // Header cells report a negative row index and are ignored.
                if (e.RowIndex >= 0 && dgvReason.RowCount > 0)
                {
                    DataGridViewRow row = dgvReason.Rows[e.RowIndex];
                    // Only a row with both text cells filled is saved. Otherwise ErrorText is set,
                    // and deleteReason relies on that text to drop an untagged row without a
                    // database call.
                    if (checkNoTag(row))//检查委托在更新方法里，在之前进行防止重复检查
                    {
                        if (updateReason(row))
                        {
                            // Clearing ErrorText marks the row as saved to the user; a row saved
                            // for the first time also has its Tag set by updateReason.
                            dgvReason.Rows[e.RowIndex].ErrorText = null;
                            ssInfo.Items[0].Text = string.Format("第{0}行保存成功", e.RowIndex + 1);
                        }
                        else
                        {
                            dgvReason.Rows[e.RowIndex].ErrorText = "该行未保存";
                            ssInfo.Items[0].Text = string.Format("第{0}行未保存", e.RowIndex + 1);
                        }
                    }
                    else
                    {
                        dgvReason.Rows[e.RowIndex].ErrorText = "该行有空单元格，无法保存，补全数据后自动保存";
                        ssInfo.Items[0].Text = string.Format("第{0}行有空单元格，无法保存，补全数据后自动保存", e.RowIndex + 1);
                    }
                }
            }
            catch (Exception ex)
            {
                // Exceptions from value conversion or from rm are shown or written to the status
                // bar instead of propagating out of the grid event.
                showMessageBox(ex.Message, "错误", MessageBoxButtons.OK, MessageBoxIcon.Error);
                return;
            }
        }
        /// <summary>
        /// 右键菜单调用的删除返工原因
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void tsmiDeleteReason_Click(object sender, EventArgs e)
        {
            deleteReason();
        }
        /// <summary>
        /// 右键菜单调用的删除返工原因分类
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void tsmiDelete_Click(object sender, EventArgs e)
        {
            if (tvReasonClass.SelectedNode != null)
            {
                // A class that still has reasons is refused. The Tag gives the class ID, and the
                // menu hides delete on the root node.
                if (rm.getReasonByClassID(Convert.ToInt32(tvReasonClass.SelectedNode.Tag)).Count != 0)
                {
                    showMessageBox("必须先删除该类下所有返工原因", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error);
                    return;
                }
                string name = tvReasonClass.SelectedNode.Text;
                DialogResult dresult = showMessageBox("确认删除？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question);
                if (dresult == DialogResult.No)
                {
                    return;
                }
                // Loops until deletion succeeds or the user cancels. On success retry stays false
                // and the tree is rebuilt without the deleted class.
                bool retry = false;
                do
                {
                    bool result = rm.deleteReasonClassByID(Convert.ToInt32(tvReasonClass.SelectedNode.Tag));
                    if (result)
                    {
                        ssInfo.Items[0].Text = "大类【" + name + "】已删除";
                        tvReasonClass.Nodes.Clear();
                        createReasonClassTree();
                    }
                    else
                    {
                        ssInfo.Items[0].Text = string.Empty;//清除提示
                        DialogResult bresult = showMessageBox("删除失败", "错误", MessageBoxButtons.RetryCancel, MessageBoxIcon.Error);
                        if (bresult == DialogResult.Retry)
                        {
                            retry = true;
                        }
                        else
                        {
                            retry = false;
                        }
                    }
                } while (retry);
            }
        }
        /// <summary>
        /// 解绑DGV选中行的返工原因和工序树选中工序
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void tsmiDeBind_Click(object sender, EventArgs e)
        {
            // Requires selected reason rows and a procedure node (level 1) in the bound tree; that
            // node's Name is the procedure ID.
            if (dgvReason.SelectedRows.Count > 0 && tvSelectedprocedure.SelectedNode != null && tvSelectedprocedure.SelectedNode.Level == 1)
            {
                DialogResult dresult = showMessageBox("确认解除绑定？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question);
                if (dresult == DialogResult.No)
                {
                    return;
                }
                int sucCount = 0;//成功计数
                // Each selected reason is unbound from the same procedure; the row Tags are cast
                // without a null check.
                foreach (DataGridViewRow row in dgvReason.SelectedRows)//依次选择反工原因逐行解绑
                {
                    ReworkReason reason = (ReworkReason)row.Tag;
                    bool result = rm.deleteReasonProcedure(reason.ID, Convert.ToInt32(tvSelectedprocedure.SelectedNode.Name));
                    if (result)
                    {
                        sucCount++;
                    }
                }
                // Example with 3 selected rows: 0 successes shows failure, 2 show the partial
                // message, 3 show success. The status bar reports the count in every case.
                if (sucCount == 0)
                {
                    showMessageBox("解除绑定失败", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
                else if (sucCount < dgvReason.SelectedRows.Count)
                {
                    showMessageBox("部分返工原因解除绑定失败", "提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                }
                if (sucCount == dgvReason.SelectedRows.Count)
                {
                    showMessageBox("解除绑定成功", "提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                }
                ssInfo.Items[0].Text = sucCount + "条记录受影响";
                // Reloads the bound tree, so the unbound procedure disappears if no remaining
                // selected reason uses it.
                loadTvSelectedProcedure();
            }
        }
        /// <summary>
        /// 删除按钮事件
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void dgvReason_CellClick(object sender, DataGridViewCellEventArgs e)
        {
            // Clicks on row or column headers carry index -1 and are ignored.
            if (e.ColumnIndex < 0 || e.RowIndex < 0)
            {
                return;
            }
            DataGridViewRow row = dgvReason.Rows[e.RowIndex];
            // Only a button cell deletes. All other rows are deselected first so deleteReason
            // removes just the clicked row.
            if (row.Cells[e.ColumnIndex] is DataGridViewButtonCell)
            {
                foreach (DataGridViewRow selected in dgvReason.Rows)
                {
                    selected.Selected = false;
                }
                row.Selected = true;
                deleteReason();
            }
        }
        /// <summary>
        /// 自动补全新增项目并导入数据
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void dgvReason_RowsAdded(object sender, DataGridViewRowsAddedEventArgs e)
        {
            // Fires when the grid adds rows outside loadDgvReason, such as the new-row placeholder
            // appearing once the user starts typing. The row at e.RowIndex - 1 is the one being
            // edited.
            TreeNode node = tvReasonClass.SelectedNode;
            if (node != null && node.Text != null && node.Text != string.Empty && node.Level == 2)
            {
                dgvReason.Rows[e.RowIndex - 1].Cells["colClass"].Value = node.Text;
            }
            // Copies the class from the row above. Example: rows 0 and 1 exist, typing in row 2
            // adds placeholder 3, so row 2 gets row 1's class. Setting the value raises
            // CellValueChanged, which tries to save.
            if (e.RowIndex > 1)
            {
                dgvReason.Rows[e.RowIndex - 1].Cells["colClass"].Value = dgvReason.Rows[e.RowIndex - 2].Cells["colClass"].Value;
            }
        }
        /// <summary>
        /// 全部工序树双击绑定
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void tvAllprocedure_NodeMouseDoubleClick(object sender, TreeNodeMouseClickEventArgs e)
        {
            // Double-clicking a procedure node runs the same bind as the context menu.
            if (tvAllprocedure.GetNodeAt(e.X, e.Y).Level == 1)
            {
                tsmiBind_Click(tvAllprocedure, null);
            }
        }
        /// <summary>
        /// 工序全部展开
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void tsmiAPExpandAll_Click(object sender, EventArgs e)
        {
            // Expands each department node and everything below it.
            foreach (TreeNode tn in tvAllprocedure.Nodes)
            {
                tn.ExpandAll();
            }
        }
        /// <summary>
        /// 工序全部收起
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void tsmiAPCollpse_Click(object sender, EventArgs e)
        {
            // Collapses each top-level department node.
            foreach (TreeNode tn in tvAllprocedure.Nodes)
            {
                tn.Collapse();
            }
        }

        /// <summary>
        /// 数据导入
        /// 导入后重新加载
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void tsmiImportFromOldDB_Click(object sender, EventArgs e)
        {
            // After a successful import the load handler reruns with null arguments, which it
            // never reads, rebuilding both trees and re-checking importability.
            if (rm.ImportFromOldDB())
            {
                showMessageBox("导入完成");
                ReworkManage_Load(null, null);
            }
            else
            {
                showMessageBox("导入失败");
            }
        }

        /// <summary>
        /// 窗体关闭时清除窗口静态实例
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void FrmRework_FormClosed(object sender, FormClosedEventArgs e)
        {
            // Resets the static field whenever any instance closes, so getStaticInstance creates a
            // new form next time.
            clearStaticInstance();
        }
        /// <summary>
        /// DGV内快捷键
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void dgvReason_KeyDown(object sender, KeyEventArgs e)
        {
            // Handled stops the grid from also processing Delete, so only deleteReason removes
            // rows.
            if (e.KeyCode == Keys.Delete)
            {
                e.Handled = true;
                deleteReason();
            }
        }
        #endregion
        #endregion
    }
}
