/*
 * Cost audit: the form finds HIS patients for a date range and department, optionally keeping only
 * those that do or do not have local item records, and lets the operator confirm checked cost
 * items against one local order. Selecting a patient row sets the shared patient field from the
 * HIS, fills in the row's age, sex and phone, lists local orders whose patient code is the
 * patient's card number, and loads the item grid. Confirming needs that field and a chosen order.
 * It hands both, the checked items and the operator id to OrderCostCheckManage.ConfirmCharge, then
 * reloads the items.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using QueryInterface.Adapter;
using QueryInterface.BLL;
using QueryInterface.DAL;
using QueryInterface.Model;

namespace QueryInterface
{
    /// <summary>
    /// 费用审核：按日期、执行科室、审核状态搜索HIS患者，选中患者后列出其费用明细与本地订单，
    /// 勾选项目后确认收费并记入审核记录
    /// </summary>
    public partial class FrmOrderCostCheck : Form
    {
        /// <summary>
        /// HIS adapter shared by every handler; it stays null when its constructor throws, and each
        /// later call then fails inside a try and only sets the status text.
        /// </summary>
        HisInterfaceAdapter hia;
        OrderCostCheckService service = new OrderCostCheckService();
        /// <summary>
        /// Passed unchanged to ConfirmCharge for each confirmation.
        /// </summary>
        int operatorId;
        /// <summary>
        /// HIS patient behind the selected row; null until a selection resolves, and
        /// btnConfirm_Click refuses to run without it.
        /// </summary>
        Patient patient;

        /// <summary>
        /// HIS接口是否可用（HisInterface.dll 载入且初始化成功）
        /// </summary>
        public bool HisInterfaceAvaliable { get; private set; }

        public FrmOrderCostCheck(int operatorId)
        {
            InitializeComponent();
            this.operatorId = operatorId;
            // Without this the grid would add a column for every OrderCostCheckHisPatient
            // property; only the columns below are shown, bound by property name.
            dgvPatient.AutoGenerateColumns = false;
            PatientItemGrid.AddColumn(dgvPatient, "SerialNumber", "序号");
            PatientItemGrid.AddColumn(dgvPatient, "Patient", "患者");
            PatientItemGrid.AddColumn(dgvPatient, "Sex", "性别");
            PatientItemGrid.AddColumn(dgvPatient, "Age", "年龄");
            PatientItemGrid.AddColumn(dgvPatient, "Phone", "电话");
            PatientItemGrid.AddColumn(dgvPatient, "Hospital", "申请科室");
            PatientItemGrid.AddColumn(dgvPatient, "Doctor", "医生");
            PatientItemGrid.Setup(dgvItems);
            // Items are the enum values in declaration order, so index 0 selects whichever state
            // is declared first.
            foreach (var state in Enum.GetValues(typeof(OrderCostCheckAuditingState)))
                cboState.Items.Add(state);
            cboState.SelectedIndex = 0;
            // Both pickers start on today, so the default search covers just the current day.
            dtpFrom.Value = DateTime.Today;
            dtpTo.Value = DateTime.Today;
            // When the adapter cannot be created, the department list stays empty and
            // HisInterfaceAvaliable stays false.
            try
            {
                hia = new HisInterfaceAdapter();
                HisInterfaceAvaliable = true;
                // The "(全部)" entry carries an empty ID and comes first, so index 0 searches every
                // department.
                cboDept.Items.Add(new Department() { ID = "", Name = "(全部)" });
                // A null department list from the HIS is treated as empty, leaving only "(全部)".
                cboDept.Items.AddRange((hia.GetDepartments() ?? new List<Department>()).ToArray());
                cboDept.SelectedIndex = 0;
            }
            catch (Exception ex)
            {
                lblStatus.Text = ex.Message;
            }
        }

        /// <summary>
        /// 已审核：本地有该HIS患者的确认记录；未审核：没有
        /// </summary>
        private void btnSearch_Click(object sender, EventArgs e)
        {
            try
            {
                var dept = cboDept.SelectedItem as Department;
                // The end bound is the To date plus one day minus one second: a To date at
                // midnight becomes 23:59:59 on that day, so the whole last day is included. With
                // no department selected an empty ID is sent.
                var list = hia.SearchPatientList(dtpFrom.Value.Date, dtpTo.Value.Date.AddDays(1).AddSeconds(-1), dept == null ? "" : dept.ID)
                    ?? new List<OrderCostCheckHisPatient>();
                // A null selection counts as 未选择, which skips the filter below.
                var state = cboState.SelectedItem == null ? OrderCostCheckAuditingState.未选择 : (OrderCostCheckAuditingState)cboState.SelectedItem;
                if (state != OrderCostCheckAuditingState.未选择)
                    list = list.Where(p => (service.SelectOrderCostCheckItemsRecord(p.Patid).Count > 0) == (state == OrderCostCheckAuditingState.已审核)).ToList();
                dgvPatient.DataSource = list;
                lblStatus.Text = "共 " + list.Count + " 位患者";
            }
            catch (Exception ex)
            {
                lblStatus.Text = ex.Message;
            }
        }

        /// <summary>
        /// 选中的患者从HIS补全年龄、性别、电话，并列出其本地订单（患者编号即就诊卡号）与费用明细
        /// </summary>
        private void dgvPatient_SelectionChanged(object sender, EventArgs e)
        {
            // Clears the previous patient, orders and items first, so nothing stale is left when
            // the new row is empty, unknown to the HIS or fails to load.
            patient = null;
            cboOrder.Items.Clear();
            dgvItems.DataSource = null;
            var his = dgvPatient.CurrentRow == null ? null : dgvPatient.CurrentRow.DataBoundItem as OrderCostCheckHisPatient;
            if (his == null) return;
            try
            {
                // Only the first HIS match for the Patid is used.
                patient = hia.GetPatientByPatid(his.Patid).FirstOrDefault();
                if (patient == null)
                {
                    lblStatus.Text = "HIS中未找到该患者";
                    return;
                }
                // Age and unit are joined as text, e.g. Age "42" with unit "岁" shows "42岁".
                his.Age = patient.Age + patient.AgeUnit;
                his.Sex = patient.Sex;
                his.Phone = patient.Phone;
                // The bound List raises no change notifications, so the grid is repainted to show
                // the values just written into the row object.
                dgvPatient.Invalidate();
                // Local orders are matched on the HIS card number, and the first one is
                // preselected so confirming can proceed without picking one.
                cboOrder.Items.AddRange(service.SelectOrderCostCheckPatient(patient.CardID).ToArray());
                if (cboOrder.Items.Count > 0) cboOrder.SelectedIndex = 0;
                PatientItemGrid.Load(dgvItems, hia, patient);
            }
            catch (Exception ex)
            {
                lblStatus.Text = ex.Message;
            }
        }

        private void btnConfirm_Click(object sender, EventArgs e)
        {
            var order = cboOrder.SelectedItem as OrderCostCheckPatient;
            var items = PatientItemGrid.CheckedItems(dgvItems);
            if (patient == null || order == null)
            {
                lblStatus.Text = "请选择患者及其订单";
                return;
            }
            // Checked items include rows already confirmed, because their check cells are preset
            // and locked; at least one unconfirmed checked row is required, but the full checked
            // list is passed on.
            if (!items.Exists(x => !x.HasConfirmed))
            {
                lblStatus.Text = "请勾选要确认收费的项目";
                return;
            }
            try
            {
                // A false result is reported as a HIS refusal; on success the grid is reloaded so
                // newly confirmed rows show their status and become read-only.
                if (new OrderCostCheckManage().ConfirmCharge(order, hia, items, patient, operatorId))
                {
                    lblStatus.Text = "确认收费成功";
                    PatientItemGrid.Load(dgvItems, hia, patient);
                }
                else
                {
                    lblStatus.Text = "HIS确认收费失败";
                }
            }
            catch (Exception ex)
            {
                lblStatus.Text = ex.Message;
            }
        }
    }
}
