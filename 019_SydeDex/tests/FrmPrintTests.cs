/*
 * Tests drive FrmPrint through reflection-raised mouse, click, key and dialog events against a
 * test database. The constructor seeds one paper, one print item, the template 发货单 with a single
 * element, and regedit.xml pointing at that database, then shows the form. Dispose tears all of it
 * down. Dialogs raised during an action go through Ui.Answer, whose returned texts the tests
 * compare with expected messages. Several tests count database sessions before and after an action
 * to check that no connection stays open.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Drawing.Printing;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using DentalLibrary;
using SydeDex;
using Xunit;

public class FrmPrintTests : IDisposable
{
    readonly string regedit = Application.StartupPath + "/regedit.xml";
    readonly Db db = new Db();
    readonly FrmPrint form;
    readonly int mbid;

    public FrmPrintTests()
    {
        // The name reads name>height*width and matches zsizeh 100, zsizew 150; a paper in another
        // form is rejected in a test below.
        int zzid = db.Insert("insert into tb_paper (zzname,zsizew,zsizeh) values ('小票>100*150',150,100)");
        db.Insert("insert into tb_xm (xmid,xmname,xmdata,lxid,xmnum) values (1,'医院名称','Mechanic.HName',1,1)");
        mbid = db.Insert("insert into tb_mb (mbname,zzid,rowpicth,pricelx) values ('发货单',@p0,1.5,'实价')", zzid);
        // Element on item 1 at x 10, y 20, height 5, width 30, bold, with othername 元素; later
        // asserts read these values back.
        db.Insert("insert into tb_xmys (mbid,xmid,x,y,xmsizeh,xmsizew,ztid,size,underline,bold,othername,isnewline,timeLX) " +
                  "values (@p0,1,10,20,5,30,'宋体',9,0,1,'元素',0,'')", mbid);
        new ClassSQL().CreateXml(regedit, Db.Server, "sa", "sa", db.Name);
        // Static fields outlive a test, so values left by an earlier test are blanked before the
        // form is created.
        XMLRead.SQLconn_str = ClassSQL.M_str_sqlcon = "";
        form = new FrmPrint();
        form.Show();
    }

    public void Dispose()
    {
        form.Dispose();
        File.Delete(regedit);
        db.Dispose();
    }

    static void Mouse(Control c, string ev, int x, int y)
    {
        // Calls the protected On<ev> method so the control raises its event as for a real
        // left-button press, with one click at (x, y) in the control's own coordinates.
        typeof(Control).GetMethod("On" + ev, BindingFlags.NonPublic | BindingFlags.Instance)
            .Invoke(c, new object[] { new MouseEventArgs(MouseButtons.Left, 1, x, y, 0) });
    }

    /// <summary>Presses the left button at (5, 5), drags by (dx, dy), lets the control report where it stands, releases.</summary>
    static void Drag(Control c, int dx, int dy)
    {
        Mouse(c, "MouseDown", 5, 5);
        Mouse(c, "MouseMove", 5 + dx, 5 + dy);
        // After the first move has shifted the control by (dx, dy), (5, 5) in its own coordinates
        // is the same screen point; handlers that work from that point leave the control where it
        // is.
        Mouse(c, "MouseMove", 5, 5);
        Mouse(c, "MouseUp", 5, 5);
    }

    /// <summary>Clicks the element (which selects it), then drags it 10 mm right and 5 mm down.</summary>
    static void Move(Label element)
    {
        Mouse(element, "MouseDown", 5, 5);
        Mouse(element, "MouseUp", 5, 5);
        Drag(element, 38, 19);
    }

    /// <summary>The database's sessions once the pools have let go of their idle connections: those a reader still holds.</summary>
    int Sessions()
    {
        // Closing idle pooled connections leaves only connections some code still holds; the
        // query's own connection counts each time, so before and after stay comparable.
        System.Data.SqlClient.SqlConnection.ClearAllPools();
        return db.Query("select spid from sysprocesses where dbid = db_id()").Rows.Count;
    }

    Label Element()
    {
        // Choosing the template loads its elements onto the panel; the element named "1" belongs
        // to item xmid 1, and Single fails unless exactly one exists.
        Ui.Get<ComboBox>(form, "cmb_mb").SelectedItem = "发货单";
        Panel canvas = Ui.Get<Panel>(form, "panel");
        return canvas.Controls.OfType<Label>().Single(l => l.Name == "1");
    }

    [Fact]
    public void AnElementMovedAndResizedOnTheTemplateIsSavedAndReadBack()
    {
        Label element = Element();
        // Per this assert, y 20 mm gives Left 76, x 10 gives Top 38, width 30 gives 113 and height
        // 5 gives 19.
        Assert.Equal(new System.Drawing.Rectangle(76, 38, 113, 19), element.Bounds);

        Move(element);
        // Index 4 is the bottom-right handle; sharing the element's parent shows the handles were
        // placed beside it.
        Label corner = Ui.Get<Label[]>(Ui.Get<PickBoxTest.PickBox>(form, "pb"), "boxes")[4];
        Assert.Same(element.Parent, corner.Parent);
        Drag(corner, 38, 19);
        // "Yes" answers the overwrite question for the existing template.
        var texts = Ui.Answer(() => Ui.Get<Button>(form, "btn_save").PerformClick(), f => f.Close(), "Yes");

        Assert.Equal(new[] { "模板[发货单]已存在,是否更改并保存此模板？\r点击【是】修改此模板并保存,【否】则取消保存", "保存成功" }, texts);
        DataTable saved = db.Query("select xmid,x,y,xmsizeh,xmsizew,bold from tb_xmys where mbid=@p0", mbid);
        // Moving 10 mm right and 5 mm down turns y 20 into 30 and x 10 into 15; the corner drag
        // adds 10 mm width and 5 mm height; bold reads back as a bool.
        Assert.Equal(new object[] { 1, 15.0, 30.0, 10.0, 40.0, true }, saved.Rows.Cast<DataRow>().Single().ItemArray);
        // Reloading converts the stored millimetres again: 30 → 113, 15 → 57, 40 → 151, 10 → 38.
        Assert.Equal(new System.Drawing.Rectangle(113, 57, 151, 38), Element().Bounds);
    }

    [Fact]
    public void ZoomingTheCanvasKeepsAnElementsWidthAndHeight()
    {
        Label element = Element();
        Ui.Get<ComboBox>(form, "cmb_bl").SelectedItem = "150%";

        // 170 × 28 is the 113 × 19 element at one and a half times its size.
        Assert.Equal(new System.Drawing.Size(170, 28), element.Size);
    }

    [Fact]
    public void ACustomTextAfterTheFirstElementIsRenamedOnEnter()
    {
        Label element = Element();
        Ui.Get<ToolStripMenuItem>(form, "自定义项目ToolStripMenuItem").PerformClick();
        Label custom = Ui.Get<Panel>(form, "panel").Controls.OfType<Label>().Single(l => l.AccessibleName == "自定义");
        Mouse(custom, "MouseDown", 5, 5);
        Mouse(custom, "MouseUp", 5, 5);
        TextBox name = Ui.Get<TextBox>(form, "txb_othername");
        name.Text = "加急";
        // Enter as a key press on the name box applies the text to the selected label only.
        typeof(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(name, new object[] { new KeyPressEventArgs('\r') });

        Assert.Equal("加急", custom.Text);
        // The seeded element keeps its own othername.
        Assert.Equal("元素", element.AccessibleName);
    }

    [Fact]
    public void APaperNotWrittenAsNameHeightWidthIsNotSaved()
    {
        Move(Element());
        Ui.Get<TextBox>(form, "txb_zz").Text = "小票>100";

        var texts = Ui.Answer(() => Ui.Get<Button>(form, "btn_save").PerformClick(), f => f.Close());

        Assert.Equal(new[] { "请选择正确的纸张" }, texts);
        // The move was made but the rejected save left the seeded x and y in the table.
        Assert.Equal(new object[] { 10.0, 20.0 }, db.Query("select x,y from tb_xmys where mbid=@p0", mbid).Rows[0].ItemArray);
    }

    [Fact]
    public void PapersImportedFromTheShippedListServeATemplate()
    {
        Label import = Ui.Get<Label>(form, "lab_dr");
        string cwd = Environment.CurrentDirectory;
        Environment.CurrentDirectory = Application.StartupPath; // as 004's run.sh starts the program
        var texts = Ui.Answer(() => typeof(Control).GetMethod("OnClick", BindingFlags.NonPublic | BindingFlags.Instance)
                                        .Invoke(import, new object[] { EventArgs.Empty }), f => f.Close());
        Environment.CurrentDirectory = cwd;

        Assert.Empty(texts);
        ComboBox papers = Ui.Get<ComboBox>(form, "cmd_zz");
        // The seeded paper comes first, followed by the five imported from the list.
        Assert.Equal(new[] { "小票>100*150", "A4>297*210", "A5>210*148", "B5>250*176", "16K>270*195", "TEST>10*10" }, papers.Items.Cast<string>());
        Assert.False(import.Visible);
        Element();
        papers.SelectedItem = "A4>297*210";
        texts = Ui.Answer(() => Ui.Get<Button>(form, "btn_save").PerformClick(), f => f.Close(), "Yes");

        Assert.Equal("保存成功", texts.Last());
        // Decimal sizes are formatted without scale so the stored height 297 and width 210 compare
        // as text.
        Assert.Equal("A4>297*210 297 210", string.Join(" ", db.Query("select zzname,zsizeh,zsizew from tb_paper where zzid=(select zzid from tb_mb where mbid=@p0)", mbid)
                                                              .Rows[0].ItemArray.Select(v => v is decimal ? ((decimal)v).ToString("0") : v)));
    }

    [Fact]
    public void CheckingForUpdatesPullsThePrintItemsFromTheUpdateServer()
    {
        using (var server = new Db())
        {
            server.Insert("insert into tb_xm (xmid,xmname,xmdata,lxid,xmnum) values (1,'医院名称','Mechanic.HName',1,1)");
            server.Insert("insert into tb_xm (xmid,xmname,xmdata,lxid,xmnum) values (67,'条码号','Mechanic.FactureNo',1,2)");
            // Setting the indexer changes UpdateServer in memory for this run, pointing it at the
            // second database.
            SydeDex.Properties.Settings.Default["UpdateServer"] = server.ConnStr;

            Label update = Ui.Get<Label>(form, "lab_update");
            var texts = Ui.Answer(() => typeof(Control).GetMethod("OnClick", BindingFlags.NonPublic | BindingFlags.Instance)
                                            .Invoke(update, new object[] { EventArgs.Empty }), f => f.Close());

            Assert.Equal(new[] { "系统数据已经更新，是否进行数据更新？", "恭喜您更新成功！请重新进入窗体" }, texts);
            // Row 67 now exists locally, copied from the update server.
            Assert.Equal(new[] { "1 医院名称 Mechanic.HName 1", "67 条码号 Mechanic.FactureNo 1" },
                         db.Query("select xmid,xmname,xmdata,lxid from tb_xm order by xmid").Rows.Cast<DataRow>().Select(r => string.Join(" ", r.ItemArray)));
            Assert.False(form.Visible);
        }
    }

    [Fact]
    public void ImportingATemplateLeavesNoConnectionOpen()
    {
        // The database name in the file name keeps each test database's file apart.
        string file = Path.Combine(Path.GetTempPath(), "019-template-" + db.Name + ".txt");
        // Paper line, the //// separator, the template line and one element line, all
        // pipe-separated.
        File.WriteAllText(file, "小票>100*150\n////\n发货单|0|1.5||实价|0|0\n////\n1|宋体|9|0|10|20|1|5|30|元素\n");
        int before = Sessions();
        OpenFileDialog dialog = Ui.Get<OpenFileDialog>(form, "openFileDialog1");
        dialog.FileName = file;

        var texts = Ui.Answer(() => typeof(FileDialog).GetMethod("OnFileOk", BindingFlags.NonPublic | BindingFlags.Instance)
                                        .Invoke(dialog, new object[] { new System.ComponentModel.CancelEventArgs() }), f => f.Close());
        File.Delete(file);

        Assert.Equal(new[] { "导入成功，请重新进入窗体" }, texts);
        Assert.Equal(1, db.Query("select * from tb_xmys where mbid = (select mbid from tb_mb where mbname = 'x_发货单')").Rows.Count);
        // An equal session count shows the import closed every connection it opened.
        Assert.Equal(before, Sessions());
    }

    [Fact]
    public void OnlyASavedTemplateIsExported()
    {
        string file = Path.Combine(Path.GetTempPath(), "019-export-" + db.Name + ".hj");
        SaveFileDialog dialog = Ui.Get<SaveFileDialog>(form, "saveFileDialog1");
        dialog.FileName = file;
        Func<List<string>> export = () => Ui.Answer(() => typeof(FileDialog).GetMethod("OnFileOk", BindingFlags.NonPublic | BindingFlags.Instance)
                                                               .Invoke(dialog, new object[] { new System.ComponentModel.CancelEventArgs() }), f => f.Close());

        Ui.Get<TextBox>(form, "txb_mbName").Text = "新模板";
        // A template name not yet saved is refused before any file is written.
        Assert.Equal(new[] { "请先保存模板！" }, export());
        Assert.False(File.Exists(file));

        Element();
        // Selecting the saved template makes export succeed without a message.
        Assert.Empty(export());
        string[] lines = File.ReadAllLines(file);
        File.Delete(file);
        // The stored line spacing 1.5 is written with four decimals.
        Assert.Equal(new[] { "小票>100*150", "////", "发货单|0|1.5000||实价|0|0", "////", "1|宋体|9|0|10|20|1|5|30|元素" }, lines);
    }

    [Fact]
    public void MovingTheMouseOverTheRightMarginButtonAddsNoDragHandler()
    {
        Button right = Ui.Get<Button>(form, "btnRight");
        // Reads the button's MouseMove subscriber list through the static event key and the
        // protected Events property.
        object key = typeof(Control).GetField("MouseMoveEvent", BindingFlags.NonPublic | BindingFlags.Static).GetValue(null);
        var events = (System.ComponentModel.EventHandlerList)typeof(System.ComponentModel.Component)
            .GetProperty("Events", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(right);
        Func<int> handlers = () => events[key].GetInvocationList().Length;
        int before = handlers();

        for (int x = 1; x < 4; x++)
        {
            typeof(Control).GetMethod("OnMouseMove", BindingFlags.NonPublic | BindingFlags.Instance)
                .Invoke(right, new object[] { new MouseEventArgs(MouseButtons.None, 0, x, 5, 0) });
        }
        Drag(right, 3, 0);

        // Hovering and dragging must not keep subscribing extra MouseMove handlers.
        Assert.Equal(before, handlers());
    }

    [Fact]
    public void ChoosingACardInTheCodeDialogLeavesNoConnectionOpen()
    {
        int zzid = db.Insert("insert into tb_paper (zzname,zsizew,zsizeh) values ('卡>54*90',90,54)");
        // A card-type template (mblx 1) on a 54 × 90 paper for the code dialog to offer.
        db.Insert("insert into tb_mb (mbname,zzid,mblx) values ('卡片',@p0,1)", zzid);
        Element();
        int before = Sessions();

        var texts = Ui.Answer(() => Ui.Get<ToolStripMenuItem>(form, "tsmiCode").PerformClick(), f =>
        {
            Ui.Get<ComboBox>(f, "cboCode").Text = "卡片";
            Ui.Get<TextBox>(f, "txtMustCount").Text = "2";
            Ui.Get<TextBox>(f, "txtOneRowNum").Text = "2";
            Ui.Get<Button>(f, "btnSure").PerformClick();
        });

        Assert.Empty(texts);
        // The two requested codes appear as two PictureBoxes on the canvas.
        Assert.Equal(2, Ui.Get<Panel>(form, "panel").Controls.OfType<PictureBox>().Count());
        Assert.Equal(before, Sessions());
    }

    [Fact]
    public void AnUpdateThatFailsPartwayKeepsThePrintItems()
    {
        using (var server = new Db())
        {
            // A null xmnum makes the update fail while it reads this row.
            server.Insert("insert into tb_xm (xmid,xmname,xmdata,lxid,xmnum) values (67,'条码号','Mechanic.FactureNo',1,NULL)");
            SydeDex.Properties.Settings.Default["UpdateServer"] = server.ConnStr;

            Label update = Ui.Get<Label>(form, "lab_update");
            var texts = Ui.Answer(() => typeof(Control).GetMethod("OnClick", BindingFlags.NonPublic | BindingFlags.Instance)
                                            .Invoke(update, new object[] { EventArgs.Empty }), f => f.Close());
            // Removes the tb_xm.txt left in the working directory by the failed update.
            File.Delete("tb_xm.txt");

            // The failure surfaces as the number-parsing message after the confirmation.
            Assert.Equal(new[] { "系统数据已经更新，是否进行数据更新？", "Input string was not in a correct format." }, texts);
            // Only the original local row remains, so the failure did not empty the table.
            Assert.Equal(new[] { "1 医院名称 Mechanic.HName 1" },
                         db.Query("select xmid,xmname,xmdata,lxid from tb_xm order by xmid").Rows.Cast<DataRow>().Select(r => string.Join(" ", r.ItemArray)));
        }
    }

    [Fact]
    public void PrintingTheListGivesEachOrderItsOwnPage()
    {
        // The handler reads the order numbers from the suite's default database, which it names.
        db.Scalar("create database drarolio");
        try
        {
            db.Scalar("use drarolio create table Mechanic (id int identity primary key, factureno varchar(20))");
            int a = db.Insert("use drarolio insert into Mechanic (factureno) values ('D-1')");
            int b = db.Insert("use drarolio insert into Mechanic (factureno) values ('D-2')");
            // Two order ids for the print handler to walk through, one per page.
            ClassAddControl.MidList = new List<string> { a.ToString(), b.ToString() };
            var pages = new List<string>();

            var texts = Ui.Answer(() =>
            {
                bool more = true;
                // At most three pages, stopping once the handler reports no more pages.
                for (int n = 0; more && n < 3; n++)
                {
                    // A page drawn on a bitmap, as no printer exists here.
                    using (var bmp = new Bitmap(100, 100))
                    using (Graphics g = Graphics.FromImage(bmp))
                    {
                        var e = new PrintPageEventArgs(g, new Rectangle(0, 0, 100, 100), new Rectangle(0, 0, 100, 100), new PageSettings());
                        // Raises the form's PrintDocument PrintPage handler without a print job.
                        typeof(PrintDocument).GetMethod("OnPrintPage", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(form.PrintD, new object[] { e });
                        more = e.HasMorePages;
                        pages.Add(ClassAddControl.orderID + " " + ClassAddControl.MID + " " + more);
                    }
                }
            }, f => f.Close());

            Assert.Empty(texts);
            // Each page shows one order, and only the first asks for another page.
            Assert.Equal(new[] { "D-1 " + a + " True", "D-2 " + b + " False" }, pages);
        }
        finally
        {
            // Pooled connections into drarolio would keep it in use and block the drop; a failing
            // drop is ignored.
            System.Data.SqlClient.SqlConnection.ClearAllPools();
            try { db.Scalar("drop database drarolio"); } catch (System.Data.SqlClient.SqlException) { }
        }
    }
}
