/*
 * Exercises the rework-reason form end to end. Each test opens it through Access inside an MDI
 * main form and drives it by setting grid cells and tree selections and by calling handlers named
 * by string. It then checks the status-bar text and the rows in ReasonClass, ReasonReDo and
 * ReasonProcedure. Tests that need procedures or reasons insert them before Open, and every test
 * closes the form in a finally block.
 */
using System;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using ReworkManage;
using Xunit;

/// <summary>返工原因定义 (004 mnuDefReason, through ReworkManage.Access).</summary>
public class FrmReworkTests
{
    // As 004 opens it; the test then turns dialogs off (不显示对话框) so messages go to the status bar.
    static FrmRework Open(Form main)
    {
        // The main form must be an MDI container before showMainForm assigns it as MdiParent.
        main.IsMdiContainer = true;
        main.Show();
        Access access = Access.getInstance();
        Assert.Empty(Ui.Answer(() => access.showMainForm(main, 1020, 721, FormWindowState.Normal, FormStartPosition.WindowsDefaultLocation)));
        access.setLocation(access.getMainFormInstance(), 9, 19);
        access.ActivateMainForm();
        FrmRework form = access.getMainFormInstance();
        // setLocation takes top then left, so (9, 19) must end up as Point(19, 9).
        Assert.Equal(new Point(19, 9), form.Location);
        Ui.Get<ToolStripMenuItem>(form, "tsmiNoDialog").Checked = true;
        return form;
    }

    /// <summary>
    /// Reads the first item of ssInfo; every status check below compares its text.
    /// </summary>
    static string Status(Form form) { return Ui.Get<StatusStrip>(form, "ssInfo").Items[0].Text; }

    // A double-click on a node: its mouse-down selects the node, then the handler runs.
    static void Click(Form form, string handler, TreeView tree, TreeNode node)
    {
        // The event point lies 2 px inside the node's bounds, so bounds at (40, 18) give (42, 20),
        // and the click count is 2.
        tree.SelectedNode = node;
        Rectangle b = node.Bounds;
        Ui.Call(form, handler, tree, new TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 2, b.X + 2, b.Y + 2));
    }

    static int Reason(Db db, string cls, string reason, int inner)
    {
        // The value returned by this insert becomes the ClassID of the reason row, so each call
        // creates a new class even when cls repeats.
        int classId = db.Insert("insert into ReasonClass(ReasonClass,Remark,IsDelete) values(@p0,'',0)", cls);
        // The reason row is seeded with [out] 0, inter set from inner and IsDelete 0. The returned
        // value is what the tests compare with ReasonProcedure.ReasonID.
        return db.Insert("insert into ReasonReDo(ClassID,Reason,[out],inter,IsDelete) values(@p0,@p1,0,@p2,0)", classId, reason, inner);
    }

    [Fact]
    public void ReasonTypedInTheGridIsSavedUnderItsClassOnceComplete()
    {
        using (var db = new Db())
        using (var main = new Form())
        {
            FrmRework form = Open(main);
            try
            {
                Assert.Equal("数据库已连接", Status(form));
                var grid = Ui.Get<DataGridView>(form, "dgvReason");
                // Rows.Add gives an empty row, and its cells are then filled one by one as a user
                // would type them.
                int r = grid.Rows.Add();
                grid.Rows[r].Cells["colClass"].Value = "修型";
                // Class and inner flag alone leave the reason cell empty, so the row shows the
                // incomplete-row error and nothing is written yet.
                grid.Rows[r].Cells["colchkInner"].Value = "1";
                Assert.Equal("该行有空单元格，无法保存，补全数据后自动保存", grid.Rows[r].ErrorText);
                Assert.Equal(0, Convert.ToInt32(db.Scalar("select count(*) from ReasonReDo")));

                grid.Rows[r].Cells["colReason"].Value = "边缘不密合";
                // Filling the last empty cell saves the row without a separate step. The status
                // numbers rows from one, so grid row 0 reports row 1.
                Assert.Equal("第1行保存成功", Status(form));
                DataTable saved = db.Query("select c.ReasonClass, r.Reason, r.inter, r.[out] from ReasonReDo r join ReasonClass c on c.ID=r.ClassID");
                // The inner checkbox value "1" is stored as inter 1, while [out] stays 0.
                Assert.Equal(new object[] { "修型", "边缘不密合", 1, 0 }, saved.Rows.Cast<DataRow>().Single().ItemArray);
                Assert.Equal("修型", Ui.Get<TreeView>(form, "tvReasonClass").Nodes[0].Nodes[0].Text);

                // The same reason again is refused.
                int r2 = grid.Rows.Add();
                grid.Rows[r2].Cells["colClass"].Value = "修型";
                grid.Rows[r2].Cells["colReason"].Value = "边缘不密合";
                // A complete duplicate row gets a different error text from an incomplete row, and
                // the count stays at 1.
                Assert.Equal("该行未保存", grid.Rows[r2].ErrorText);
                Assert.Equal(1, Convert.ToInt32(db.Scalar("select count(*) from ReasonReDo")));
            }
            finally { form.Close(); }
        }
    }

    [Fact]
    public void ReasonIsBoundToAProcedureAndUnbound()
    {
        using (var db = new Db())
        using (var main = new Form())
        {
            // Dept supplies the procedure, NewDept the department and NewDeptProcedure links them,
            // so the procedure is listed under its department.
            int pid = db.Insert("insert into Dept(Name,IsExist,DOrder,ISQC) values(@p0,0,1,0)", "车瓷");
            int did = db.Insert("insert into NewDept(DName) values(@p0)", "瓷部");
            db.Insert("insert into NewDeptProcedure(PID,NewDID) values(@p0,@p1)", pid, did);
            int reasonId = Reason(db, "修型", "崩瓷", 1);
            FrmRework form = Open(main);
            try
            {
                var all = Ui.Get<TreeView>(form, "tvAllprocedure");
                // Expanding first puts the procedure node on screen, so Click gets real bounds for
                // it.
                Ui.Call(form, "tsmiAPExpandAll_Click", null, EventArgs.Empty);
                TreeNode procedure = all.Nodes[0].Nodes[0];
                Assert.Equal(new[] { "瓷部", "车瓷" }, new[] { all.Nodes[0].Text, procedure.Text });

                // Binding with no reason listed is refused.
                Click(form, "tvAllprocedure_NodeMouseDoubleClick", all, procedure);
                Assert.Equal("对话框消息(提示):请先选择要绑定的返工原因", Status(form));

                var classes = Ui.Get<TreeView>(form, "tvReasonClass");
                // Double-clicking the root class node lists the seeded reason in the grid.
                Click(form, "tvReasonClass_NodeMouseDoubleClick", classes, classes.Nodes[0]);
                var grid = Ui.Get<DataGridView>(form, "dgvReason");
                // ClearSelection followed by selecting row 0 leaves exactly one selected reason
                // before the bind.
                grid.ClearSelection();
                grid.Rows[0].Selected = true;
                Assert.Equal("崩瓷", grid.Rows[0].Cells["colReason"].Value);

                Click(form, "tvAllprocedure_NodeMouseDoubleClick", all, procedure);
                Assert.Equal("绑定成功，新增1条绑定记录。", Status(form));
                // The binding row stores the Dept id as ProcedureID against the reason id returned
                // by Reason.
                Assert.Equal(pid, Convert.ToInt32(db.Scalar("select ProcedureID from ReasonProcedure where ReasonID=@p0", reasonId)));
                var bound = Ui.Get<TreeView>(form, "tvSelectedprocedure");
                Assert.Equal("车瓷", bound.Nodes[0].Nodes[0].Text);

                // The procedure node in the bound tree is selected before the unbind handler is
                // called; one row is removed and none remains.
                bound.SelectedNode = bound.Nodes[0].Nodes[0];
                Ui.Call(form, "tsmiDeBind_Click", null, EventArgs.Empty);
                Assert.Equal("1条记录受影响", Status(form));
                Assert.Equal(0, Convert.ToInt32(db.Scalar("select count(*) from ReasonProcedure")));
            }
            finally { form.Close(); }
        }
    }

    [Fact]
    public void ClassIsDeletedOnlyOnceItsReasonsAreGone()
    {
        using (var db = new Db())
        using (var main = new Form())
        {
            Reason(db, "修型", "崩瓷", 0);
            FrmRework form = Open(main);
            try
            {
                var classes = Ui.Get<TreeView>(form, "tvReasonClass");
                Click(form, "tvReasonClass_NodeMouseDoubleClick", classes, classes.Nodes[0].Nodes[0]);
                Ui.Call(form, "tsmiDelete_Click", null, EventArgs.Empty);
                Assert.Equal("对话框消息(提示):必须先删除该类下所有返工原因", Status(form));

                // The row's delete button.
                var grid = Ui.Get<DataGridView>(form, "dgvReason");
                // The delete column is found as the first button column rather than by a fixed
                // index.
                int button = grid.Columns.Cast<DataGridViewColumn>().First(c => c is DataGridViewButtonColumn).Index;
                Ui.Call(form, "dgvReason_CellClick", grid, new DataGridViewCellEventArgs(button, 0));
                Assert.Equal("共计删除1条记录", Status(form));
                Assert.Equal(0, Convert.ToInt32(db.Scalar("select count(*) from ReasonReDo")));

                Ui.Call(form, "tsmiDelete_Click", null, EventArgs.Empty);
                Assert.Equal("大类【修型】已删除", Status(form));
                // Once the only class is gone, the tree shows a (空) node in its place.
                Assert.Equal("(空)", classes.Nodes[0].Nodes[0].Text);
            }
            finally { form.Close(); }
        }
    }

    [Fact]
    public void SavedRowLeftWithAnEmptyCellIsDeletedFromTheDatabase()
    {
        using (var db = new Db())
        using (var main = new Form())
        {
            Reason(db, "修型", "崩瓷", 0);
            FrmRework form = Open(main);
            try
            {
                var classes = Ui.Get<TreeView>(form, "tvReasonClass");
                Click(form, "tvReasonClass_NodeMouseDoubleClick", classes, classes.Nodes[0].Nodes[0]);
                var grid = Ui.Get<DataGridView>(form, "dgvReason");
                // Blanking a saved row's reason gives the same incomplete-row error as a new row
                // does.
                grid.Rows[0].Cells["colReason"].Value = "";
                Assert.Equal("该行有空单元格，无法保存，补全数据后自动保存", grid.Rows[0].ErrorText);

                int button = grid.Columns.Cast<DataGridViewColumn>().First(c => c is DataGridViewButtonColumn).Index;
                // The delete button removes the stored record even though the row now shows an
                // empty cell.
                Ui.Call(form, "dgvReason_CellClick", grid, new DataGridViewCellEventArgs(button, 0));
                Assert.Equal("共计删除1条记录", Status(form));
                Assert.Equal(0, Convert.ToInt32(db.Scalar("select count(*) from ReasonReDo")));
            }
            finally { form.Close(); }
        }
    }

    [Fact]
    public void RightClickOnADepartmentOffersNoBind()
    {
        using (var db = new Db())
        using (var main = new Form())
        {
            int pid = db.Insert("insert into Dept(Name,IsExist,DOrder,ISQC) values(@p0,0,1,0)", "车瓷");
            int did = db.Insert("insert into NewDept(DName) values(@p0)", "瓷部");
            db.Insert("insert into NewDeptProcedure(PID,NewDID) values(@p0,@p1)", pid, did);
            FrmRework form = Open(main);
            try
            {
                var all = Ui.Get<TreeView>(form, "tvAllprocedure");
                Ui.Call(form, "tsmiAPExpandAll_Click", null, EventArgs.Empty);
                // Right-clicks the procedure first and the department last; the assertions check
                // the state the department click leaves.
                foreach (TreeNode node in new[] { all.Nodes[0].Nodes[0], all.Nodes[0] })
                {
                    Rectangle b = node.Bounds;
                    Ui.Call(form, "tvAllprocedure_MouseDown", all, new MouseEventArgs(MouseButtons.Right, 1, b.X + 2, b.Y + 2, 0));
                }
                // A right-click selects the node under the pointer, and on a department no context
                // menu is attached to the tree.
                Assert.Same(all.Nodes[0], all.SelectedNode);
                Assert.Null(all.ContextMenuStrip);
            }
            finally { form.Close(); }
        }
    }

    [Fact]
    public void OldReasonsAreImportedOnce()
    {
        using (var db = new Db())
        using (var main = new Form())
        {
            int pid = db.Insert("insert into Dept(Name,IsExist,DOrder,ISQC) values(@p0,0,1,0)", "车瓷");
            string old = "insert into InterOuterReason(ReasonKind,ReasonDept,Reason,IsExit) values(@p0,@p1,@p2,@p3)";
            db.Insert(old, "外返", "车瓷", "崩瓷", 0);
            db.Insert(old, "内返", "车瓷", "崩瓷", 0);
            db.Insert(old, "内返", "车瓷", "已停用", 1);
            FrmRework form = Open(main);
            try
            {
                var import = Ui.Get<ToolStripMenuItem>(form, "tsmiImportFromOldDB");
                Assert.True(import.Enabled);
                // With dialogs on: the form reloads after the import, and that reload would overwrite a status-bar message.
                Ui.Get<ToolStripMenuItem>(form, "tsmiNoDialog").Checked = false;
                Assert.Equal(new[] { "导入完成\n\n提示：在菜单中可以设置隐藏对话框" }, Ui.Answer(() => Ui.Call(form, "tsmiImportFromOldDB_Click", null, EventArgs.Empty)));
                // Import is enabled before the first run and disabled after it, so it can run only
                // once from this form.
                Assert.False(import.Enabled);
                DataTable reasons = db.Query("select r.Reason, r.[out], r.inter, c.ReasonClass from ReasonReDo r join ReasonClass c on c.ID=r.ClassID");
                // The outer and inner entries for the same reason and department merge into one
                // ReasonReDo row with [out] 1 and inter 1. The entry with IsExit 1 adds no row.
                Assert.Equal(new object[] { "崩瓷", 1, 1, "旧原因大类" }, reasons.Rows.Cast<DataRow>().Single().ItemArray);
                // The reason is bound to the Dept row whose Name equals the old ReasonDept text.
                Assert.Equal(pid, Convert.ToInt32(db.Scalar("select top 1 ProcedureID from ReasonProcedure")));
            }
            finally { form.Close(); }
        }
    }
}
