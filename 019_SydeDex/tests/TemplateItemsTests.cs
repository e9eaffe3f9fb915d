/*
 * Builds a database from the Heng9Data.sql script, adds a 210×140 paper and a template named 送货单
 * that uses it, and passes the server, the sa login and the database name to ClassSQL.CreateXml
 * for regedit.xml. The test then opens FrmPrint twice. The first time it adds five field labels, a
 * page-number label and a horizontal line, then saves. The second time it checks that the reopened
 * canvas holds exactly those seven label texts.
 */
using System;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using SydeDex;
using Xunit;

/// <summary>
/// A template laid out with the items of the shipped catalogue (004's Heng9Data.sql: tb_xm), saved and opened again.
/// </summary>
public class TemplateItemsTests : IDisposable
{
    /// <summary>
    /// Placed in the application startup folder. Dispose deletes it, so the file does not outlive
    /// the test.
    /// </summary>
    readonly string regedit = Application.StartupPath + "/regedit.xml";
    readonly Db db = new Db();

    public TemplateItemsTests()
    {
        string data = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Heng9Data.sql"));
        // GO separates batches and is not itself T-SQL, so the script is split on lines holding
        // only GO. The match ignores case, and Multiline makes ^ and $ match at each line.
        foreach (string batch in Regex.Split(data, @"^\s*GO\s*$", RegexOptions.Multiline | RegexOptions.IgnoreCase))
        {
            // Blank pieces, such as the text after the last GO, are skipped rather than executed.
            if (batch.Trim() != "") db.Scalar(batch);
        }
        // The returned id links the 送货单 template inserted next to this paper.
        int zzid = db.Insert("insert into tb_paper (zzname,zsizew,zsizeh) values ('送货单纸>140*210',210,140)");
        db.Insert("insert into tb_mb (mbname,zzid,rowpicth,pricelx) values ('送货单',@p0,1.5,'实价')", zzid);
        new ClassSQL().CreateXml(regedit, Db.Server, "sa", "sa", db.Name);
        XMLRead.SQLconn_str = ClassSQL.M_str_sqlcon = "";
    }

    public void Dispose()
    {
        File.Delete(regedit);
        db.Dispose();
    }

    static FrmPrint Open()
    {
        var form = new FrmPrint();
        form.Show();
        // Selects the template created in the constructor, so both passes of the test work on the
        // same template.
        Ui.Get<ComboBox>(form, "cmb_mb").SelectedItem = "送货单";
        return form;
    }

    /// <summary>Clicks the item named text in the canvas menu's field submenu (基本信息, 订单信息 …).</summary>
    static void Field(FrmPrint form, string submenu, string text)
    {
        ToolStripMenuItem menu = Ui.Get<ToolStripMenuItem>(form, submenu);
        ToolStripItem item = menu.DropDownItems.Cast<ToolStripItem>().First(i => i.Text == text);
        // Calls the non-public OnDropDownItemClicked, which raises the menu's DropDownItemClicked
        // event as a real click would, without opening the dropdown.
        typeof(ToolStripDropDownItem).GetMethod("OnDropDownItemClicked", BindingFlags.NonPublic | BindingFlags.Instance)
            .Invoke(menu, new object[] { new ToolStripItemClickedEventArgs(item) });
    }

    [Fact]
    public void ItemsLaidOutOnATemplate_ComeBackWithTheirNamesWhenItIsOpenedAgain()
    {
        using (FrmPrint form = Open())
        {
            Field(form, "companyitem", "公司名称");
            Field(form, "QRDitem", "订单编号");
            Field(form, "Hospitalitem", "医院名称");
            Field(form, "REDOitem", "内返原因");
            Field(form, "WFDitem", "外返原因");
            Ui.Get<ToolStripMenuItem>(form, "页码ToolStripMenuItem").PerformClick();
            Ui.Get<ToolStripMenuItem>(form, "添加水平直线ToolStripMenuItem").PerformClick();
            var texts = Ui.Answer(() => Ui.Get<Button>(form, "btn_save").PerformClick(), f => f.Close(), "Yes");
            // Only the last collected text is checked, and it must be the save-success message
            // 保存成功.
            Assert.Equal("保存成功", texts.Last());
        }
        using (FrmPrint form = Open())
        {
            // Both sides are sorted ordinally, so the check ignores the order of the panel's
            // controls. The page number comes back as 页码 and the straight line as "line".
            var labels = Ui.Get<Panel>(form, "panel").Controls.OfType<Label>().Select(l => l.Text).OrderBy(t => t, StringComparer.Ordinal);
            Assert.Equal(new[] { "line", "公司名称", "内返原因", "医院名称", "外返原因", "订单编号", "页码" }.OrderBy(t => t, StringComparer.Ordinal), labels);
        }
    }
}
