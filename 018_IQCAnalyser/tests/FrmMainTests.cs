/*
 * Each test makes its own database, inserts QC and lookup rows, and opens FrmMain as an MDI child
 * of a throwaway main form. It then drives the form through its private fields with Ui.Get. Every
 * click runs inside Ui.Answer, which collects the text of any message box. An empty result means
 * the click showed none. The tests cover the default per-recorder analysis, the per-inspector
 * QC-result analysis, the by-standard analysis with its selector tree, export, and error
 * reporting.
 */
using System;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using IQCAnalyser;
using NPOI.HSSF.UserModel;
using Xunit;

/// <summary>入厂质检分析 (004 mnuInComeAnl) over QC rows each test inserts.</summary>
public class FrmMainTests
{
    // As 004 opens it: an MDI child of the main window; Load runs the default analysis for yesterday and today.
    static FrmMain Open(Form main)
    {
        // A form can only take main as MdiParent once main is an MDI container.
        main.IsMdiContainer = true;
        main.Show();
        var form = new FrmMain { MdiParent = main, StartPosition = FormStartPosition.CenterScreen };
        // Show runs Load. The empty list shows that Load's analysis raised no message box.
        Assert.Empty(Ui.Answer(form.Show));
        return form;
    }

    static string[] Row(DataGridView grid, int r, params string[] cols)
    {
        // Invariant culture keeps rates such as 66.67 written with a dot whatever the machine
        // culture. A null cell gives "".
        return cols.Select(c => Convert.ToString(grid.Rows[r].Cells[c].Value, CultureInfo.InvariantCulture)).ToArray();
    }

    /// <summary>
    /// QCtime is the current time, so the row falls inside the form's default range. The returned
    /// identity serves as INQCID for detail rows.
    /// </summary>
    static int QC(Db db, int mid, int result = 0, int op = 0, int isUpdate = 0, int firstInput = 0)
    {
        return db.Insert("insert into TB_IncomingQC(MID,QCtime,QCResult,OperatorID,IsUpdate,FirstInputID) values(@p0,@p1,@p2,@p3,@p4,@p5)",
            mid, DateTime.Now, result, op, isUpdate, firstInput);
    }

    static void Search(FrmMain form)
    {
        Assert.Empty(Ui.Answer(Ui.Get<Button>(form, "btnSearch").PerformClick));
    }

    [Fact]
    public void RecordPercentOfPassPerRecorderAndIgnoreHidesFullPasses()
    {
        using (var db = new Db())
        using (var main = new Form())
        {
            // Both recorders are in one department. Only their names and entries tell the two grid
            // rows apart.
            int zhang = db.Insert("insert into Employ(OtherName,Dept) values(@p0,@p1)", "张三", "录单部");
            int li = db.Insert("insert into Employ(OtherName,Dept) values(@p0,@p1)", "李四", "录单部");
            // 张三 gets three entries, one of them with IsUpdate 1. 李四 gets one entry with none.
            foreach (int upd in new[] { 0, 1, 0 }) QC(db, 1, isUpdate: upd, firstInput: zhang);
            QC(db, 2, firstInput: li);

            FrmMain form = Open(main);
            var grid = Ui.Get<DataGridView>(form, "dgvData");
            Assert.Equal("数据库已连接", Ui.Get<StatusStrip>(form, "ssInfo").Items[0].Text);
            Assert.Equal(2, grid.Rows.Count);
            string[] cols = { "colDept", "colName", "colTotal", "colIncorrect", "colRate" };
            // For 张三 the rate is (3 - 1) / 3 = 66.67, so an entry with IsUpdate 1 counts as
            // incorrect.
            Assert.Equal(new[] { "录单部", "张三", "3", "1", "66.67" }, Row(grid, 0, cols));
            Assert.Equal(new[] { "录单部", "李四", "1", "0", "100" }, Row(grid, 1, cols));

            // After the new search only 张三 remains, so the 100 percent row for 李四 is hidden.
            Ui.Get<CheckBox>(form, "chkIsIgnore").Checked = true;
            Search(form);
            Assert.Equal(1, grid.Rows.Count);
            Assert.Equal("张三", Row(grid, 0, "colName")[0]);
        }
    }

    [Fact]
    public void EntriesOfAnUnknownRecorderShareOneRow()
    {
        using (var db = new Db())
        using (var main = new Form())
        {
            // Recorder 99 has no Employ row. Both entries fall into one 无数据 row: 2 entries, 1
            // incorrect, rate 50.
            foreach (int upd in new[] { 0, 1 }) QC(db, 1, isUpdate: upd, firstInput: 99);

            var grid = Ui.Get<DataGridView>(Open(main), "dgvData");
            Assert.Equal(1, grid.Rows.Count);
            Assert.Equal(new[] { "（无数据）", "2", "1", "50" }, Row(grid, 0, "colName", "colTotal", "colIncorrect", "colRate"));
        }
    }

    [Fact]
    public void QCResultRatesPerInspector()
    {
        using (var db = new Db())
        using (var main = new Form())
        {
            int wang = db.Insert("insert into Employ(OtherName,Dept) values(@p0,@p1)", "王五", "质检部");
            // The two departments differ only in ISQC. The ask on MID 12 comes from the ISQC 0
            // step and the ask on MID 13 from the ISQC 1 step.
            int notQC = db.Insert("insert into Dept(Name,IsExist,DOrder,ISQC) values(@p0,0,1,0)", "车瓷");
            int isQC = db.Insert("insert into Dept(Name,IsExist,DOrder,ISQC) values(@p0,0,2,1)", "质检");
            // Inspector 王五 records results 0, 2 and 3 for orders 11, 12 and 13.
            QC(db, 11, 0, wang); QC(db, 12, 2, wang); QC(db, 13, 3, wang);
            db.Insert("insert into InternalRedo(OrderID) values(@p0)", 11);
            db.Insert("insert into AskQues(MID,ComeProcedureID) values(@p0,@p1)", 12, notQC);
            db.Insert("insert into AskQues(MID,ComeProcedureID) values(@p0,@p1)", 13, isQC);

            FrmMain form = Open(main);
            Ui.Get<RadioButton>(form, "rdoQCResultAna").Checked = true;
            Search(form);
            var grid = Ui.Get<DataGridView>(form, "dgvData");
            Assert.Equal(1, grid.Rows.Count);
            // 2 of 3 passed (QCResult 0-2) gives 66, truncated; one inner redo, two asks of which one from a non-QC step.
            Assert.Equal(new[] { "质检部", "王五", "3", "2", "66", "1", "33.33", "66.67", "33.33" },
                Row(grid, 0, "colDept", "colQCName", "colTotal", "colPassed", "colRate", "colInnerNum", "colInnerRate", "colAskQueRate", "colAskQueReturnRate"));
        }
    }

    [Fact]
    public void StandardAnalysisBySalesmanAndSelectorHidesRowsAndColumns()
    {
        using (var db = new Db())
        using (var main = new Form())
        {
            string ins = "insert into Mechanic(FactureNo,HName,Area,SendMan) values(@p0,@p1,@p2,@p3)";
            // Two mechanics belong to 小刘 and one to 小陈, which gives two salesmen in the grouping.
            int m1 = db.Insert(ins, "A1", "医院甲", "华东", "小刘");
            int m2 = db.Insert(ins, "A2", "医院乙", "华东", "小刘");
            int m3 = db.Insert(ins, "A3", "医院丙", "华南", "小陈");
            int fit = db.Insert("insert into StanderKindContent(Content) values(@p0)", "边缘密合");
            int shade = db.Insert("insert into StanderKindContent(Content) values(@p0)", "颜色");
            string det = "insert into TB_IncomingQCDetail(INQCID,QCContent,IsQualified) values(@p0,@p1,@p2)";
            int q1 = QC(db, m1), q2 = QC(db, m2), q3 = QC(db, m3);
            // Order q1 passes 边缘密合 and fails 颜色, q2 passes 边缘密合 and q3 fails it. So 小刘 has 2 of 2
            // on 边缘密合.
            db.Insert(det, q1, fit, 1); db.Insert(det, q1, shade, 0); db.Insert(det, q2, fit, 1); db.Insert(det, q3, fit, 0);

            FrmMain form = Open(main);
            Ui.Get<RadioButton>(form, "rdoQCStandardAna").Checked = true;
            Ui.Get<RadioButton>(form, "rdoEmploy").Checked = true;
            Search(form);
            var grid = Ui.Get<DataGridView>(form, "dgvData");
            string[] cols = { "colBusinessMan", "colContent", "colTotal", "colPassedNum" };
            // Rows are joined and sorted so the check does not depend on the order of the grid.
            var rows = Enumerable.Range(0, grid.Rows.Count).Select(r => string.Join("|", Row(grid, r, cols))).OrderBy(s => s).ToArray();
            Assert.Equal(new[] { "小刘|边缘密合|2|2", "小刘|颜色|1|0", "小陈|边缘密合|1|0" }.OrderBy(s => s), rows);

            // The selector tree: one root per column (业务员, 标准内容); unchecking a value hides its rows, a root its column.
            var tree = Ui.Get<TreeView>(form, "tvSelector");
            Assert.Equal(2, tree.Nodes.Count);
            // (Mono refuses to hide the row at the binding's position, even with binding suspended: the salesman unchecked is
            // the one whose rows do not hold it.)
            var cm = (CurrencyManager)form.BindingContext[grid.DataSource];
            string hide = (string)grid.Rows[cm.Position].Cells["colBusinessMan"].Value == "小陈" ? "小刘" : "小陈";
            tree.Nodes[0].Nodes.Cast<TreeNode>().First(n => n.Text == hide).Checked = false;
            // Hiding 小陈 leaves both 小刘 rows visible. Hiding 小刘 leaves only the 小陈 row.
            Assert.Equal(hide == "小陈" ? new[] { "小刘", "小刘" } : new[] { "小陈" },
                grid.Rows.Cast<DataGridViewRow>().Where(r => r.Visible).Select(r => (string)r.Cells["colBusinessMan"].Value));
            // Unchecking the second root hides the 标准内容 column.
            tree.Nodes[1].Checked = false;
            Assert.False(grid.Columns["colContent"].Visible);
        }
    }

    [Fact]
    public void ExportWritesTheGridToAWorkbook()
    {
        using (var db = new Db())
        using (var main = new Form())
        {
            int zhang = db.Insert("insert into Employ(OtherName,Dept) values(@p0,@p1)", "张三", "录单部");
            QC(db, 1, firstInput: zhang);
            QC(db, 2, isUpdate: 1, firstInput: zhang);
            FrmMain form = Open(main);
            // The file is named after the unique database name so concurrent runs do not clash.
            // The finally block removes it.
            string file = Path.Combine(Path.GetTempPath(), db.Name + ".xls");
            try
            {
                // Answer types the path into the save dialog and records the name it proposed.
                var asked = Ui.Answer(Ui.Get<Button>(form, "btnExport").PerformClick, file);
                // Only the proposed file name was recorded, so no message box appeared.
                Assert.Single(asked);
                Assert.Equal("导出成功", Ui.Get<StatusStrip>(form, "ssInfo").Items[0].Text);
                using (var fs = File.OpenRead(file))
                {
                    var sheet = new HSSFWorkbook(fs).GetSheetAt(0);
                    // The workbook's header row takes the grid's column header texts.
                    Assert.Equal(new[] { "部门", "录单员", "总单数", "错误单数", "合格率(%)" }, sheet.GetRow(0).Cells.Select(c => c.StringCellValue));
                    Assert.Equal("张三", sheet.GetRow(1).GetCell(1).StringCellValue);
                    // The total comes back as a number because the writer stores any text that
                    // parses as a double as a numeric cell.
                    Assert.Equal(2, sheet.GetRow(1).GetCell(2).NumericCellValue);
                    // One of the two entries has IsUpdate 1, which gives a rate of 50.
                    Assert.Equal(50, sheet.GetRow(1).GetCell(4).NumericCellValue);
                }
            }
            finally { File.Delete(file); }
        }
    }

    [Fact]
    public void NothingToExportAndNoDatabaseAreReported()
    {
        using (var db = new Db())
        using (var main = new Form())
        {
            FrmMain form = Open(main);
            // With no QC rows the grid is empty, and export shows only this message.
            Assert.Equal(new[] { "没有数据可以导出" }, Ui.Answer(Ui.Get<Button>(form, "btnExport").PerformClick));

            // Port 1 with a one-second timeout makes the next search fail to connect quickly.
            DAL.SQLHelper.ConnectionString = "Data Source=127.0.0.1,1;Initial Catalog=" + db.Name + ";User Id=sa;Password=sa;Connect Timeout=1";
            Assert.Equal(new[] { "查询失败\n\n原因：没有连接数据库" }, Ui.Answer(Ui.Get<Button>(form, "btnSearch").PerformClick));
            Assert.Equal("没有数据库连接", Ui.Get<StatusStrip>(form, "ssInfo").Items[0].Text);
        }
    }
}
