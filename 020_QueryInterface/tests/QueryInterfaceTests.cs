/*
 * Integration tests that drive the forms and business classes against a real SQL Server database
 * and fixed HIS data. Each test instance creates its own database, points the static
 * SQLHelper.ConnStr at it, and runs the schema script batch by batch. Forms are shown and then
 * operated through controls found by name, with state set in code rather than by clicks, except
 * where a button's PerformClick is used.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.IO;
using System.Linq;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using QueryInterface;
using QueryInterface.Adapter;
using QueryInterface.BLL;
using QueryInterface.DAL;
using QueryInterface.Model;
using Xunit;

// Each test gets a database of its own made from 004's Heng9.sql on the SQL Server stand-in; the HIS is the
// HisInterface stand-in (libHisInterface.so and his-data.txt beside this dll).
public class QueryInterfaceTests
{
    /// <summary>
    /// The port comes from SQLSERVER_PORT, falling back to 1433.
    /// </summary>
    static readonly string Server = "127.0.0.1," + (Environment.GetEnvironmentVariable("SQLSERVER_PORT") ?? "1433");
    /// <summary>
    /// A new twelve-character GUID suffix per instance, so no two tests share a database.
    /// </summary>
    readonly string db = "qi" + Guid.NewGuid().ToString("N").Substring(0, 12);

    public QueryInterfaceTests()
    {
        Exec("master", "CREATE DATABASE " + db);
        // The connection string is static, so every BLL and DAL call from this point on uses this
        // test's database.
        SQLHelper.ConnStr = "Data Source=" + Server + ";Initial Catalog=" + db + ";User Id=sa;Password=sa";
        var dir = AppDomain.CurrentDomain.BaseDirectory;
        while (!File.Exists(Path.Combine(dir, "Enterprise.sln"))) dir = Path.GetDirectoryName(dir.TrimEnd('/'));
        var script = File.ReadAllText(Path.Combine(dir, "004_OBVATOR/src/Heng9.sql"));
        // Splits on lines holding only GO, case-insensitive, because GO is a batch separator and
        // not T-SQL; blank pieces are skipped.
        foreach (var batch in Regex.Split(script, @"^\s*GO\s*$", RegexOptions.Multiline | RegexOptions.IgnoreCase))
            if (batch.Trim() != "") Exec(db, batch);
    }

    static object Exec(string database, string sql, params SqlParameter[] ps)
    {
        using (var con = new SqlConnection("Data Source=" + Server + ";Initial Catalog=" + database + ";User Id=sa;Password=sa"))
        using (var cmd = new SqlCommand(sql, con))
        {
            cmd.Parameters.AddRange(ps);
            con.Open();
            // ExecuteScalar returns the first column of the first row, or null when there are no
            // rows.
            return cmd.ExecuteScalar();
        }
    }

    object Scalar(string sql, params SqlParameter[] ps) { return Exec(db, sql, ps); }

    int InsertOrder(string factureNo, string patientName, string patientCode)
    {
        // SCOPE_IDENTITY returns the new Mechanic id as a decimal, converted here to int.
        return Convert.ToInt32(Scalar("insert into Mechanic(FactureNo,PName,PNameNo,HName,DName) values(@f,@p,@c,@h,@d); select SCOPE_IDENTITY()",
            new SqlParameter("@f", factureNo), new SqlParameter("@p", patientName), new SqlParameter("@c", patientCode),
            new SqlParameter("@h", "康美口腔门诊"), new SqlParameter("@d", "李华")));
    }

    /// <summary>
    /// Searches the whole control tree and takes the first match; an unknown name throws.
    /// </summary>
    static T Ctl<T>(Form form, string name) where T : Control { return (T)form.Controls.Find(name, true)[0]; }

    [Fact]
    public void EnterOnThePatientNumberLoadsTheHisPatientAndItsItems()
    {
        var q = new FrmQueryInterface();
        Assert.True(q.HisInterfaceAvaliable);
        QueryInterfacePatientEventArgs loaded = null;
        q.PatientLoad += (s, e) => loaded = e;
        // Shown so the controls are created and binding actually produces rows.
        q.Show();
        q.LoadPatient("C88001");

        // Single also asserts that the card matches exactly one patient.
        var p = loaded.Patients.Single();
        Assert.Equal(new[] { "张明", "男", "42", "P1001" }, new[] { p.Name, p.Sex, p.Age, p.ID });
        var items = Ctl<DataGridView>(q, "dgvItems");
        Assert.Equal(new[] { "XM0101", "XM0102" }, items.Rows.Cast<DataGridViewRow>().Select(r => r.Cells["ItemCode"].Value.ToString()));

        // An unknown card must give an empty event list, an empty item grid and the 未找到患者 message.
        q.LoadPatient("C00000");
        Assert.Empty(loaded.Patients);
        Assert.Equal(0, items.Rows.Count);
        Assert.Equal("未找到患者", Ctl<Label>(q, "lblStatus").Text);
        q.Close();
    }

    [Fact]
    public void PreconfirmedChargeIsRecordedAndAuditedWhenTheOrderIsSaved()
    {
        var q = new FrmQueryInterface();
        QueryInterfacePrecheckEventArgs prechecked = null;
        q.Preconfirmed += (s, e) => prechecked = e;
        q.Show();
        q.LoadPatient("C88001");
        var items = Ctl<DataGridView>(q, "dgvItems");
        // Setting the cell value directly stands in for a click; the EndEdit call in CheckedItems
        // has nothing pending to commit.
        items.Rows[0].Cells["colCheck"].Value = true;
        Ctl<Button>(q, "btnConfirm").PerformClick();

        var rec = prechecked.ItemRecords.Single();
        Assert.Equal("XM0101", rec.ItemCode);
        // 1600 is the first item's unit price times its number.
        Assert.Equal(1600m, rec.UnitPrice * rec.Number);
        Assert.Equal(1, Convert.ToInt32(Scalar("select count(*) from OrderCostCheckItemsRecord where HisPatientId='P1001' and HisPatientCardNo='C88001' and ItemCode='XM0101' and AuditingStatus=N'已确认收费'")));
        Assert.Equal("已确认收费", items.Rows[0].Cells["Status"].Value);
        Assert.True(items.Rows[0].Cells["colCheck"].ReadOnly);
        q.Close();

        // 004 saves the order, then writes the audit record from the kept arguments.
        int mid = InsertOrder("F2405001", "张明", "C88001");
        // The order is created only after the form closes, and the kept event args supply the
        // amount: Paied 1600 with operator 7.
        new OrderCostCheckManage().SaveOrderCostCheckRecordByMIDAndEventArgs(mid, prechecked, 7);
        using (var r = new SQLHelper().ExecuteReader("select OrderCode,PatientName,PatientCode,OperatorId,Paied from OrderCostCheckRecord where OrderId=@id", new SqlParameter("@id", mid)))
        {
            Assert.True(r.Read());
            Assert.Equal("F2405001|张明|C88001|7|1600", string.Join("|", r["OrderCode"], r["PatientName"], r["PatientCode"], r["OperatorId"], Convert.ToDecimal(r["Paied"]).ToString("0.##")));
        }
    }

    [Fact]
    public void CostAuditFindsPatientsByDayDepartmentAndAuditState()
    {
        var f = new FrmOrderCostCheck(7);
        Assert.True(f.HisInterfaceAvaliable);
        f.Show();
        Ctl<DateTimePicker>(f, "dtpFrom").Value = new DateTime(2024, 5, 6);
        Ctl<DateTimePicker>(f, "dtpTo").Value = new DateTime(2024, 5, 6);
        var dept = Ctl<ComboBox>(f, "cboDept");
        var state = Ctl<ComboBox>(f, "cboState");
        var patients = Ctl<DataGridView>(f, "dgvPatient");
        // Clicks search and returns the displayed patient names joined by commas.
        Func<string> search = () =>
        {
            Ctl<Button>(f, "btnSearch").PerformClick();
            return string.Join(",", patients.Rows.Cast<DataGridViewRow>().Select(r => r.Cells["Patient"].Value));
        };
        // With "(全部)" selected the day has two patients; choosing department K01 narrows the
        // result to one.
        Assert.Equal("张明,王芳", search());
        dept.SelectedItem = dept.Items.Cast<Department>().Single(d => d.ID == "K01");
        Assert.Equal("张明", search());
        Assert.Equal("42岁|男|13800000001", string.Join("|", new[] { "Age", "Sex", "Phone" }.Select(c => patients.Rows[0].Cells[c].Value)));

        state.SelectedItem = OrderCostCheckAuditingState.已审核;
        Assert.Equal("", search());
        // A record holding only HisPatientId and ItemCode is enough to flip the filter, since it
        // only tests whether any record exists for the Patid.
        new OrderCostCheckService().InsertOrderCostCheckItemsRecord(new OrderCostCheckItemsRecord() { HisPatientId = "P1001", ItemCode = "XM0101" });
        Assert.Equal("张明", search());
        state.SelectedItem = OrderCostCheckAuditingState.未审核;
        Assert.Equal("", search());
        f.Close();
    }

    [Fact]
    public void CostAuditConfirmsCheckedItemsAgainstTheLocalOrder()
    {
        int mid = InsertOrder("F2405002", "张明", "C88001");
        var f = new FrmOrderCostCheck(9);
        f.Show();
        Ctl<DateTimePicker>(f, "dtpFrom").Value = new DateTime(2024, 5, 6);
        Ctl<DateTimePicker>(f, "dtpTo").Value = new DateTime(2024, 5, 7);
        Ctl<Button>(f, "btnSearch").PerformClick();
        var patients = Ctl<DataGridView>(f, "dgvPatient");
        // Setting CurrentCell raises SelectionChanged, which loads the order combo and the item
        // grid.
        patients.CurrentCell = patients.Rows.Cast<DataGridViewRow>().Single(r => (string)r.Cells["Patient"].Value == "张明").Cells[0];
        Assert.Equal("F2405002", ((OrderCostCheckPatient)Ctl<ComboBox>(f, "cboOrder").SelectedItem).OrderCode);
        var items = Ctl<DataGridView>(f, "dgvItems");
        Func<int, string> confirm = row =>
        {
            items.Rows[row].Cells["colCheck"].Value = true;
            Ctl<Button>(f, "btnConfirm").PerformClick();
            return Ctl<Label>(f, "lblStatus").Text;
        };
        Assert.Equal("确认收费成功", confirm(0));
        Assert.Equal("已确认收费", items.Rows[0].Cells["Status"].Value);
        // The second confirmation pays both items again but records only the new one.
        Assert.Equal("确认收费成功", confirm(1));
        var paied = new List<string>();
        using (var r = new SQLHelper().ExecuteReader("select OrderId,OperatorId,PatientName,Paied from OrderCostCheckRecord order by ID"))
            while (r.Read()) paied.Add(string.Join("|", r["OrderId"], r["OperatorId"], r["PatientName"], Convert.ToDecimal(r["Paied"]).ToString("0.##")));
        // Two audit rows: 1600 for the first item, then 3100 because the second call charges both
        // checked items (3100 − 1600 = 1500 for the second), while the item records grow only to
        // two.
        Assert.Equal(new[] { mid + "|9|张明|1600", mid + "|9|张明|3100" }, paied);
        Assert.Equal(2, Convert.ToInt32(Scalar("select count(*) from OrderCostCheckItemsRecord where HisPatientId='P1001'")));
        f.Close();
    }

    [Fact]
    public void ChargeForAnItemTheHisDoesNotKnowIsRefusedAndNothingIsRecorded()
    {
        var hia = new HisInterfaceAdapter();
        var patient = hia.GetPatientByCardId("C88003").Single();
        var items = hia.GetPatientDetailByPatient(patient);
        // An item value the HIS does not know makes ConfirmCharge return false.
        items[0].Qqmxxh = "9999";
        var order = new OrderCostCheckPatient() { OrderId = InsertOrder("F2405003", "陈刚", "C88003"), OrderCode = "F2405003" };

        Assert.False(new OrderCostCheckManage().ConfirmCharge(order, hia, items, patient, 7));
        // The sum of both counts is zero only when neither table received a row.
        Assert.Equal(0, Convert.ToInt32(Scalar("select count(*) from OrderCostCheckRecord")) + Convert.ToInt32(Scalar("select count(*) from OrderCostCheckItemsRecord")));
    }
}
