/*
 * Drives the SQL client windows Fm_Login and Fm_Search against the server the StandIn class
 * fixture provides. The tests cover logging in, browsing databases, running batches, and detaching
 * and attaching database files. Tests that need a database create one through NewDb and work on it
 * by name, and checks read both the windows' controls and the server through sql.Scalar. Login
 * points the window at a per-test XML file so remembered credentials do not carry between tests,
 * and Dispose deletes that file.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using SQLCode;
using Xunit;

public class SQLCodeTests : IClassFixture<StandIn>, IDisposable
{
    readonly StandIn sql;
    /// <summary>
    /// xUnit builds a new class instance for each test, so each test gets its own file name.
    /// </summary>
    readonly string xml = Path.Combine(Path.GetTempPath(), "Regedit-" + Guid.NewGuid().ToString("N") + ".xml");

    public SQLCodeTests(StandIn sql) { this.sql = sql; }

    /// <summary>
    /// File.Delete does not throw when the file was never written, as after a failed login.
    /// </summary>
    public void Dispose() { File.Delete(xml); }

    Fm_Login Login(string password)
    {
        var f = new Fm_Login();
        // Set before Show, so whatever the window loads when shown comes from this test's file.
        Ui.Set(f, "XMLPath", xml);
        f.Show();
        Ui.Get<TextBox>(f, "txb_serverID").Text = sql.Server;
        Ui.Get<TextBox>(f, "txb_username").Text = "sa";
        Ui.Get<TextBox>(f, "txb_password").Text = password;
        return f;
    }

    Fm_Search Search()
    {
        // Opens the query window directly with the fixture's sa credentials, without going through
        // the login window.
        var f = new Fm_Search(sql.Server, "sa", StandIn.Password, 0);
        f.Show();
        return f;
    }

    /// <summary>
    /// The first child of the server root node holds the database nodes.
    /// </summary>
    static TreeNode Databases(Fm_Search f) { return Ui.Get<TreeView>(f, "trv_dbshow").Nodes[0].Nodes[0]; }

    /// <summary>Adds the data file of db (in the stand-in's C:) on the attach window through its file picker, which shows no message.</summary>
    static void Pick(Form add, string db)
    {
        // btn_add_Click opens the file picker, where the inner step expands the C: node, selects
        // db.mdf and confirms.
        Assert.Empty(Ui.Answer(() => Ui.Call(add, "btn_add_Click", null, EventArgs.Empty), file => Assert.Empty(Ui.Answer(() =>
        {
            var tree = Ui.Get<TreeView>(file, "tvw_showfile");
            TreeNode c = Ui.Node(tree.Nodes, "C:");
            c.Expand();
            tree.SelectedNode = Ui.Node(c.Nodes, db + ".mdf");
            Ui.Call(file, "btn_true_Click", null, EventArgs.Empty);
        }))));
    }

    /// <summary>Opens the attach window from the tree's menu and runs step on it.</summary>
    static List<string> Attach(Fm_Search f, Action<Form> step)
    {
        var menu = Ui.Get<ContextMenuStrip>(f, "CMS_Add");
        // The first item of CMS_Add is the one that opens the attach window.
        return Ui.Answer(() => Ui.Call(f, "CMS_Add_ItemClicked", menu, new ToolStripItemClickedEventArgs(menu.Items[0])), step);
    }

    [Fact]
    public void ConnectOpensTheQueryWindowAndRemembersThePassword()
    {
        string server = null;
        using (var login = Login(StandIn.Password))
        {
            // The server root node's text is captured from the window that the connect click
            // opens.
            var texts = Ui.Answer(() => Ui.Call(login, "btn_conn_Click", null, EventArgs.Empty),
                f => server = Ui.Get<TreeView>(f, "trv_dbshow").Nodes[0].Text);
            Assert.Empty(texts);
        }
        Assert.Equal(sql.Server + "(SQL Server 8.00.2039 - sa)", server);
        // A fresh login window fills in server and password from the file that the successful
        // connect wrote.
        using (var again = new Fm_Login())
        {
            Ui.Set(again, "XMLPath", xml);
            again.Show();
            Assert.Equal(StandIn.Password, Ui.Get<TextBox>(again, "txb_password").Text);
            Assert.Equal(sql.Server, Ui.Get<TextBox>(again, "txb_serverID").Text);
        }
    }

    [Fact]
    public void WrongPasswordIsRefused()
    {
        using (var login = Login("wrong"))
        {
            var texts = Ui.Answer(() => Ui.Call(login, "btn_conn_Click", null, EventArgs.Empty));
            Assert.Equal(1, texts.Count);
            // The single failure text starts with the server name in 【】 and carries the server's
            // own Login failed message.
            Assert.StartsWith("【" + sql.Server + "】连接失败。", texts[0]);
            Assert.Contains("Login failed", texts[0]);
            Assert.True(login.Visible);
        }
        // A failed connect writes no credentials file.
        Assert.False(File.Exists(xml));
    }

    [Fact]
    public void TreeListsSystemAndUserDatabasesAndATablesOnExpand()
    {
        string db = sql.NewDb();
        using (var f = Search())
        {
            TreeNode dbs = Databases(f);
            // System databases appear under their own folder node, in this order.
            Assert.Equal(new[] { "master", "model", "msdb", "tempdb" }, Ui.Node(dbs.Nodes, "系统数据库").Nodes.Cast<TreeNode>().Select(n => n.Text));
            TreeNode node = Ui.Node(dbs.Nodes, db);
            // Expanding a user database lists its tables; NewDb's database has one, goods.
            node.Expand();
            Assert.Equal(new[] { "goods" }, node.Nodes.Cast<TreeNode>().Select(n => n.Text));
            Ui.Quit(f);
        }
    }

    [Fact]
    public void SelectShowsEachResultSetInATab()
    {
        string db = sql.NewDb();
        using (var f = Search())
        {
            Ui.Get<ComboBox>(f, "cmb_selectdb").SelectedItem = db;
            // Two statements with no separator run as one batch, and each result set gets a tab,
            // named 表1 and 表2 in order.
            Ui.Get<TextBox>(f, "txt_WritrSQl").Text = "select name from goods order by id select count(*) from goods";
            Ui.Call(f, "pcb_run_Click", null, EventArgs.Empty);
            var tabs = Ui.Get<TabControl>(f, "tc_db").TabPages.Cast<TabPage>().ToList();
            Assert.Equal(new[] { "表1", "表2" }, tabs.Select(t => t.Text));
            var grid = (DataGridView)tabs[0].Controls[0];
            // order by id puts pen before ink, and the second tab holds count(*) = 2.
            Assert.Equal(new[] { "pen", "ink" }, ((System.Data.DataTable)grid.DataSource).Rows.Cast<System.Data.DataRow>().Select(r => r[0]));
            Assert.Equal(2, ((System.Data.DataTable)((DataGridView)tabs[1].Controls[0]).DataSource).Rows[0][0]);
            Ui.Quit(f);
        }
    }

    [Fact]
    public void UpdateReportsTheRowsAffected()
    {
        string db = sql.NewDb();
        using (var f = Search())
        {
            Ui.Get<ComboBox>(f, "cmb_selectdb").SelectedItem = db;
            Ui.Get<TextBox>(f, "txt_WritrSQl").Text = "update goods set name = 'pencil' where id = 1";
            Ui.Call(f, "pcb_run_Click", null, EventArgs.Empty);
            // A statement without rows reports the affected count in lbl_message instead of
            // opening a tab.
            Assert.Equal("1行受影响", Ui.Get<Label>(f, "lbl_message").Text);
            Assert.Equal("pencil", sql.Scalar(db, "select name from goods where id = 1"));

            Ui.Get<TextBox>(f, "txt_WritrSQl").Text = "update nosuch set name = 'x'";
            Ui.Call(f, "pcb_run_Click", null, EventArgs.Empty);
            // A failing statement puts the server's error, which names the missing table, in the
            // same label.
            Assert.Contains("nosuch", Ui.Get<Label>(f, "lbl_message").Text);
            Ui.Quit(f);
        }
    }

    [Fact]
    public void AStatementRunsOnceWithOrWithoutRows()
    {
        string db = sql.NewDb();
        using (var f = Search())
        {
            Ui.Get<ComboBox>(f, "cmb_selectdb").SelectedItem = db;
            Ui.Get<TextBox>(f, "txt_WritrSQl").Text = "update goods set id = id + 10";
            Ui.Call(f, "pcb_run_Click", null, EventArgs.Empty);
            Assert.Equal("2行受影响", Ui.Get<Label>(f, "lbl_message").Text);
            // goods starts with ids 1 and 2, so one run gives 11 + 12 = 23; a second run would
            // have given 43.
            Assert.Equal(23, sql.Scalar(db, "select sum(id) from goods"));

            Ui.Get<TextBox>(f, "txt_WritrSQl").Text = "update goods set id = id + 10 select id from goods order by id";
            Ui.Call(f, "pcb_run_Click", null, EventArgs.Empty);
            var grid = (DataGridView)Ui.Get<TabControl>(f, "tc_db").TabPages[0].Controls[0];
            // The batch adds 10 again and returns 21 and 22. Had it run twice, once for the rows
            // and once for the count, the ids would be 31 and 32.
            Assert.Equal(new object[] { 21, 22 }, ((System.Data.DataTable)grid.DataSource).Rows.Cast<System.Data.DataRow>().Select(r => r[0]));
            Ui.Quit(f);
        }
    }

    [Fact]
    public void MessagesShowAfterAResultGridAndAfterAFailedStatement()
    {
        string db = sql.NewDb();
        using (var f = Search())
        {
            var label = Ui.Get<Label>(f, "lbl_message");
            Ui.Get<ComboBox>(f, "cmb_selectdb").SelectedItem = db;
            Ui.Get<TextBox>(f, "txt_WritrSQl").Text = "select name from goods";
            // A select runs first so that a result grid is showing when the messages below appear.
            Ui.Call(f, "pcb_run_Click", null, EventArgs.Empty);
            foreach (string text in new[] { "update nosuch set name = 'x'", "update goods set name = 'pen' where id = 1" })
            {
                Ui.Get<TextBox>(f, "txt_WritrSQl").Text = text;
                Assert.Empty(Ui.Answer(() => Ui.Call(f, "pcb_run_Click", null, EventArgs.Empty)));
                var need = label.PreferredSize;
                // The label must be visible, non-empty and at least as large as its PreferredSize,
                // so that the text is not cut off.
                Assert.True(label.Visible && label.Text != "" && need.Width <= label.Width && need.Height <= label.Height, label.Text + " in " + label.Size);
            }
            // The loop ends with the successful update, so its count is the final text.
            Assert.Equal("1行受影响", label.Text);
            Ui.Quit(f);
        }
    }

    [Fact]
    public void DetachThenAttachTheDatabaseFile()
    {
        string db = sql.NewDb();
        using (var f = Search())
        {
            TreeNode dbs = Databases(f);
            Ui.Get<TreeView>(f, "trv_dbshow").SelectedNode = Ui.Node(dbs.Nodes, db);
            var menu = Ui.Get<ContextMenuStrip>(f, "CMS_Del");
            // The first CMS_Del item detaches the selected database: its node goes, sysdatabases
            // loses it, and its .mdf stays in the data folder.
            Ui.Call(f, "CMS_Del_ItemClicked", menu, new ToolStripItemClickedEventArgs(menu.Items[0]));
            Assert.Null(Ui.Node(dbs.Nodes, db));
            Assert.Equal(0, sql.Scalar("master", "select count(*) from sysdatabases where name = @p0", db));
            Assert.True(File.Exists(Path.Combine(sql.DataDir, db + ".mdf")));

            var texts = Attach(f, add =>
            {
                Pick(add, db);
                // The picked file's database name shows in the second cell of the first dgv_D row.
                Assert.Equal(db, Ui.Get<DataGridView>(add, "dgv_D").Rows[0].Cells[1].Value);
                Assert.Empty(Ui.Answer(() => Ui.Call(add, "btn_T_Click", null, EventArgs.Empty)));
            });
            Assert.Empty(texts);
            Assert.NotNull(Ui.Node(dbs.Nodes, db));
            Assert.Equal(2, sql.Scalar(db, "select count(*) from goods"));
            Ui.Quit(f);
        }
    }

    [Fact]
    public void ConfirmAttachesTheSelectedDatabaseWithItsOwnLogFile()
    {
        string a = sql.NewDb(), b = sql.NewDb();
        // Both databases are detached, and only a gets an empty _log.LDF file beside its .mdf.
        foreach (string db in new[] { a, b }) sql.Scalar("master", "EXEC sp_detach_db @p0", db);
        File.WriteAllText(Path.Combine(sql.DataDir, a + "_log.LDF"), "");
        using (var f = Search())
        {
            var texts = Attach(f, add =>
            {
                Pick(add, a);
                Pick(add, b);
                var dgvD = Ui.Get<DataGridView>(add, "dgv_D");
                // Moving the current row to b and back to a makes dgv_F show a's files, the .mdf
                // and the log file.
                dgvD.CurrentCell = dgvD.Rows[1].Cells[0];
                dgvD.CurrentCell = dgvD.Rows[0].Cells[0];
                var files = Ui.Get<DataGridView>(add, "dgv_F").Rows.Cast<DataGridViewRow>().Select(r => (string)r.Cells[0].Value);
                Assert.Equal(new[] { a + ".mdf", a + "_log.LDF" }, files);
                Assert.Empty(Ui.Answer(() => Ui.Call(add, "btn_T_Click", null, EventArgs.Empty)));
            });
            // Confirming attaches only the current database: a is listed and readable, and b stays
            // detached.
            Assert.Empty(texts);
            Assert.NotNull(Ui.Node(Databases(f).Nodes, a));
            Assert.Null(Ui.Node(Databases(f).Nodes, b));
            Assert.Equal(2, sql.Scalar(a, "select count(*) from goods"));
            Assert.Equal(0, sql.Scalar("master", "select count(*) from sysdatabases where name = @p0", b));
            Ui.Quit(f);
        }
    }

    [Fact]
    public void RightClickOpensTheMenuOfTheClickedDatabase()
    {
        string a = sql.NewDb(), b = sql.NewDb();
        using (var f = Search())
        {
            var tree = Ui.Get<TreeView>(f, "trv_dbshow");
            TreeNode dbs = Databases(f), nodeB = Ui.Node(dbs.Nodes, b);
            tree.SelectedNode = Ui.Node(dbs.Nodes, a);
            // Right-clicking b while a is selected gives b the CMS_Del menu, and the detach then
            // acts on b, not a.
            Ui.Call(f, "trv_dbshow_MouseUp", tree, new MouseEventArgs(MouseButtons.Right, 1, nodeB.Bounds.X + 2, nodeB.Bounds.Y + 2, 0));
            var menu = Ui.Get<ContextMenuStrip>(f, "CMS_Del");
            Assert.Same(menu, nodeB.ContextMenuStrip);
            Ui.Call(f, "CMS_Del_ItemClicked", menu, new ToolStripItemClickedEventArgs(menu.Items[0]));
            Assert.Equal(0, sql.Scalar("master", "select count(*) from sysdatabases where name = @p0", b));
            Assert.Equal(1, sql.Scalar("master", "select count(*) from sysdatabases where name = @p0", a));

            tree.SelectedNode = null;
            // A right-click near the tree's bottom edge leaves no node selected.
            Ui.Call(f, "trv_dbshow_MouseUp", tree, new MouseEventArgs(MouseButtons.Right, 1, 2, tree.ClientSize.Height - 2, 0));
            Assert.Null(tree.SelectedNode);
            Ui.Quit(f);
        }
    }

    [Fact]
    public void ARemovedLogFileIsNotAttached()
    {
        string db = sql.NewDb();
        sql.Scalar("master", "EXEC sp_detach_db @p0", db);
        File.WriteAllText(Path.Combine(sql.DataDir, db + "_log.LDF"), "");
        using (var f = Search())
        {
            var texts = Attach(f, add =>
            {
                Pick(add, db);
                var dgvF = Ui.Get<DataGridView>(add, "dgv_F");
                // Row 1 of dgv_F is the log file; selecting it enables btn_M, which removes it.
                dgvF.CurrentCell = dgvF.Rows[1].Cells[0];
                Assert.True(Ui.Get<Button>(add, "btn_M").Enabled);
                Ui.Call(add, "btn_M_Click", null, EventArgs.Empty);
                Assert.Equal(1, dgvF.Rows.Count);
                // With the log row removed, ldfPath is null and the attach still succeeds, leaving
                // goods readable with its 2 rows.
                Assert.Null(Ui.Get<string>(add, "ldfPath"));
                Assert.Empty(Ui.Answer(() => Ui.Call(add, "btn_T_Click", null, EventArgs.Empty)));
            });
            Assert.Empty(texts);
            Assert.Equal(2, sql.Scalar(db, "select count(*) from goods"));
            Ui.Quit(f);
        }
    }

    [Fact]
    public void DeletingTheLastDatabaseLeavesAnEmptyFileListQuietly()
    {
        string db = sql.NewDb();
        using (var f = Search())
        {
            Assert.Empty(Attach(f, add =>
            {
                Pick(add, db);
                var dgvF = Ui.Get<DataGridView>(add, "dgv_F");
                // Deleting the only file row gives no message and leaves dgv_F empty.
                Assert.Empty(Ui.Answer(() => Ui.Call(add, "btn_del_Click", null, EventArgs.Empty)));
                Assert.Equal(0, dgvF.Rows.Count);
                // .NET raises SelectionChanged once the rows are cleared; Mono raises it before.
                Assert.Empty(Ui.Answer(() => Ui.Call(add, "dgv_F_SelectionChanged", dgvF, EventArgs.Empty)));
            }));
            Ui.Quit(f);
        }
    }

    [Fact]
    public void ACancelledOrFailedStepLeavesNoTraceInTheNext()
    {
        string a = sql.NewDb(), b = sql.NewDb();
        foreach (string db in new[] { a, b }) sql.Scalar("master", "EXEC sp_detach_db @p0", db);
        using (var f = Search())
        {
            Assert.Empty(Attach(f, add =>
            {
                Pick(add, a);
                // Opening the file picker again and leaving it without a choice adds nothing, so
                // dgv_D keeps one row.
                Assert.Empty(Ui.Answer(() => Ui.Call(add, "btn_add_Click", null, EventArgs.Empty), file => { }));
                Assert.Equal(1, Ui.Get<DataGridView>(add, "dgv_D").Rows.Count);
                Assert.Empty(Ui.Answer(() => Ui.Call(add, "btn_T_Click", null, EventArgs.Empty)));
            }));
            // An attach window opened and left without any step attaches nothing more, and a still
            // appears once.
            Assert.Empty(Attach(f, add => { }));
            Assert.Equal(1, Databases(f).Nodes.Cast<TreeNode>().Count(n => n.Text == a));

            foreach (string db in new[] { a, b })
                Assert.Empty(Attach(f, add =>
                {
                    Pick(add, db);
                    // Picking a again, though it is already attached, makes confirm report one
                    // message; b attaches with none.
                    Assert.Equal(db == a ? 1 : 0, Ui.Answer(() => Ui.Call(add, "btn_T_Click", null, EventArgs.Empty)).Count);
                }));
            // Neither the failed attach of a nor the earlier windows duplicated its node, and b is
            // now listed.
            Assert.Equal(1, Databases(f).Nodes.Cast<TreeNode>().Count(n => n.Text == a));
            Assert.NotNull(Ui.Node(Databases(f).Nodes, b));
            Ui.Quit(f);
        }
    }
}
