/*
 * Checks the order-judgement view and the news publishing form, each opened as an MDI child
 * through Show. The judgement tests seed orders, products, employees and judgements. They then
 * read the overview grid, the good-rate label and the per-product, per-kind, per-customer and
 * per-employee grids that the search fills, and one test closes the form mid-search. The news test
 * saves one item through PublishNewsControl, updates it, reloads it from the catalogue tree and
 * deletes it.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using ReworkManage;
using Xunit;

/// <summary>订单评价 (004 mneOrderJudge) and 资讯发布 (004 mnePublishNews), opened as MDI children as 004 does.</summary>
public class NewsAndJudgeTests
{
    static T Show<T>(Form main, T form) where T : Form
    {
        // MdiParent may only be set once main is an MDI container, so that step comes first.
        main.IsMdiContainer = true;
        main.Show();
        form.MdiParent = main;
        Assert.Empty(Ui.Answer(form.Show));
        return form;
    }

    [Fact]
    public void JudgementsShowAsOverviewAndPerProductCustomerAndEmployee()
    {
        using (var db = new Db())
        using (var main = new Form())
        {
            string order = "insert into Mechanic(FactureNo,HName,DName,FontColor) values(@p0,@p1,@p2,@p3)";
            int m1 = db.Insert(order, "F001", "医院甲", "王医生", "1001");
            db.Insert(order, "F002", "医院乙", "李医生", "1002");
            db.Insert("insert into MDetail(MID,ToothKind) values(@p0,@p1)", m1, "全瓷冠");
            db.Insert("insert into Product(Name,Kind) values(@p0,@p1)", "全瓷冠", "瓷类");
            int e = db.Insert("insert into Employ(OtherName,Dept) values(@p0,@p1)", "张三", "车瓷");
            db.Insert("insert into MDDetail(MID,EID,EName) values(@p0,@p1,@p2)", m1, e, "张三");
            string judge = "insert into OrderJudge(OrderId,JudgeType,JudgeTime,CustomJudgeContent,EvaluationContent) values(@p0,@p1,@p2,@p3,@p4)";
            // Judgements link to orders through FontColor: OrderId 1001 shows on order F001, whose
            // FontColor is "1001".
            db.Insert(judge, 1001, 1, DateTime.Now, "很好", "边缘密合");
            db.Insert(judge, 1002, 2, DateTime.Now, "颜色偏暗", "");

            FrmNetOrderJudgeView form = Show(main, FrmNetOrderJudgeView.GetStaticInstance());
            try
            {
                // JudgeType 1 reads as 好评 and 2 as 差评, so one good judgement out of two gives 50%.
                Assert.Equal("好评率：50%", Ui.Get<Label>(form, "lbGoodJudge").Text);
                var total = Ui.Get<DataGridView>(form, "dgvTotal");
                Func<int, string[]> row = r => new[] { "clnCode", "clnHospitalName", "clnDName", "clnJudge", "clnContent" }
                    .Select(c => Convert.ToString(total.Rows[r].Cells[c].Value)).ToArray();
                Assert.Equal(new[] { "F002", "医院乙", "李医生", "差评", "颜色偏暗" }, row(0));
                Assert.Equal(new[] { "F001", "医院甲", "王医生", "好评", "很好" }, row(1));

                Ui.Get<CheckBox>(form, "chkTime").Checked = true;
                Ui.Get<Button>(form, "btnSearch").PerformClick();
                var tabs = Ui.Get<TabControl>(form, "tcInfo");
                Ui.Pump(() => tabs.TabPages.Count == 5);
                Assert.Equal(5, tabs.TabPages.Count);
                Assert.Equal(DateTime.Today.ToString("yyyy-MM-dd") + " 到 " + DateTime.Today.ToString("yyyy-MM-dd"), Ui.Get<Label>(form, "lbTime").Text);
                // Joins every cell of a grid row with "|", so a row reads as one string.
                Func<string, int, string> cells = (grid, r) => string.Join("|", Ui.Get<DataGridView>(form, grid).Rows[r].Cells.Cast<DataGridViewCell>().Select(c => Convert.ToString(c.Value)));
                // Only F001 has a product, 全瓷冠 of kind 瓷类, and its one judgement is good, hence
                // 100% good and 0% bad.
                Assert.Equal("1|瓷类|全瓷冠|100%|0%", cells("dgvProduct", 0));
                Assert.Equal("1|瓷类|100%|0%", cells("dgvProductKind", 0));
                // Substring(2) drops the leading two characters, such as "1|", and both sides are
                // sorted. The check therefore ignores the grid's row order and that first cell.
                Assert.Equal(new[] { "医院甲|100%|0%", "医院乙|0%|100%" }.OrderBy(s => s, StringComparer.Ordinal),
                    Enumerable.Range(0, 2).Select(r => cells("dgvHospital", r).Substring(2)).OrderBy(s => s, StringComparer.Ordinal));
                // The employee row comes from MDDetail, which links 张三 to order F001.
                Assert.Equal("1|车瓷|张三|100%|0%", cells("dgvEmploy", 0));
            }
            finally { form.Close(); }
        }
    }

    [Fact]
    public void JudgementWithoutTypeShowsAsUnspecified()
    {
        using (var db = new Db())
        using (var main = new Form())
        {
            // JudgeType is inserted as null and no EvaluationContent is given; the null type reads
            // as 未指定.
            db.Insert("insert into OrderJudge(OrderId,JudgeType,JudgeTime,CustomJudgeContent) values(@p0,@p1,@p2,@p3)", 1001, null, DateTime.Now, "一般");
            FrmNetOrderJudgeView form = Show(main, FrmNetOrderJudgeView.GetStaticInstance());
            try
            {
                var total = Ui.Get<DataGridView>(form, "dgvTotal");
                Assert.Equal(new[] { "未指定", "一般" }, new[] { "clnJudge", "clnContent" }.Select(c => Convert.ToString(total.Rows[0].Cells[c].Value)));
            }
            finally { form.Close(); }
        }
    }

    [Fact]
    public void ClosingWhileTheSearchRunsLeavesTheProgramRunning()
    {
        using (var db = new Db())
        using (var main = new Form())
        {
            FrmNetOrderJudgeView form = Show(main, FrmNetOrderJudgeView.GetStaticInstance());
            Ui.Get<Button>(form, "btnSearch").PerformClick();
            form.Close();
            // The three search workers finish against the closed form; an exception there would end the process.
            DateTime until = DateTime.Now.AddSeconds(1.5);
            Ui.Pump(() => DateTime.Now > until);
            Assert.True(form.IsDisposed);
        }
    }

    static byte[] Png(int size)
    {
        using (var bmp = new Bitmap(size, size))
        using (var ms = new MemoryStream())
        {
            bmp.Save(ms, ImageFormat.Png);
            return ms.ToArray();
        }
    }

    [Fact]
    public void NewsIsPublishedEditedReadBackAndDeleted()
    {
        using (var db = new Db())
        using (var main = new Form())
        {
            // The argument 7 is what the saved row carries as OperateId.
            FrmPublishNews form = Show(main, FrmPublishNews.GetStaticInstance(7));
            try
            {
                var editor = Ui.Get<PublishNewsControl>(form, "pubNews");
                Button save = Ui.Get<Button>(editor, "btnSave");
                TextBox title = Ui.Get<TextBox>(editor, "txtTitle");

                // A news item needs a title.
                Ui.Get<ComboBox>(editor, "cboType").Text = "通知";
                // With a type but no title, the save is refused with the title message and no row
                // is written.
                Assert.Equal(new[] { "标题不能为空" }, Ui.Answer(save.PerformClick));
                Assert.Equal(0, Convert.ToInt32(db.Scalar("select count(*) from PublishNews")));

                var images = new List<byte[]> { Png(4), Png(5) };
                // Markers {0} and {1} in the body match the two images in order.
                editor.DataSource = new NewsMessage { NewsType = "通知", NewsTitle = "放假通知", NewsContent = "五一{0}放假{1}", Images = images };
                Assert.Equal(new[] { "保存成功" }, Ui.Answer(save.PerformClick));
                DataTable news = db.Query("select n.ID, t.Name, n.Title, n.Content, n.OperateId from PublishNews n join PublishNewsType t on t.ID=n.TypeId");
                Assert.Equal(new object[] { "通知", "放假通知", "五一{0}放假{1}", 7 }, news.Rows[0].ItemArray.Skip(1).ToArray());
                int id = Convert.ToInt32(news.Rows[0]["ID"]);
                // Each image is stored as its own row, with its marker in Placeholder, in the same
                // order as the list.
                DataTable data = db.Query("select Data, Placeholder from PublishNewsHyperTextData where PublishNewsId=@p0 order by ID", id);
                Assert.Equal(images, data.Rows.Cast<DataRow>().Select(r => (byte[])r["Data"]));
                Assert.Equal(new[] { "{0}", "{1}" }, data.Rows.Cast<DataRow>().Select(r => (string)r["Placeholder"]));

                // A second save of the item shown updates it.
                title.Text = "五一放假通知";
                // The second save changes the title of the same row, and the count stays 1.
                Assert.Equal(new[] { "保存成功" }, Ui.Answer(save.PerformClick));
                Assert.Equal("五一放假通知", db.Scalar("select Title from PublishNews where ID=@p0", id));
                Assert.Equal(1, Convert.ToInt32(db.Scalar("select count(*) from PublishNews")));

                // The catalogue tree (全部 / year / month / title) reads it back into the editor.
                var tree = Ui.Get<TreeView>(form, "tvNews");
                // The title node sits four levels down: root, year, month, then title.
                TreeNode leaf = tree.Nodes[0].Nodes[0].Nodes[0].Nodes[0];
                Assert.Equal("五一放假通知", leaf.Text);
                // Clearing first shows that the values asserted next come from the tree click, not
                // from what was left in the editor.
                editor.Clear();
                Ui.Call(form, "tvNews_NodeMouseClick", tree, new TreeNodeMouseClickEventArgs(leaf, MouseButtons.Left, 1, 0, 0));
                Assert.Equal(id, editor.DataSource.Id);
                Assert.Equal("五一{0}放假{1}", Ui.Get<RichTextBox>(editor, "rtbContent").Text);
                Assert.Equal(images, editor.DataSource.Images);

                tree.SelectedNode = leaf;
                // Deleting asks for confirmation, then removes the row, empties the tree and
                // clears the editor.
                Assert.Equal(new[] { "您确定要删除吗？" }, Ui.Answer(Ui.Get<ToolStripMenuItem>(form, "tsmiDelete").PerformClick));
                Assert.Equal(0, Convert.ToInt32(db.Scalar("select count(*) from PublishNews")));
                Assert.Equal(0, tree.Nodes.Count);
                Assert.Null(editor.DataSource);
            }
            finally { form.Close(); }
        }
    }
}
