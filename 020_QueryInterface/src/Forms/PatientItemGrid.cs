/*
 * Grid helpers shared by both forms. Setup must run before Load, because Load writes to the
 * "colCheck" cells that Setup creates. Load fetches the patient's items from the HIS, marks as
 * confirmed those whose item code appears in the local item records for the patient's HIS id,
 * binds them, and then sets each row's check cell. CheckedItems commits any pending edit and
 * returns the bound items whose check cell is true.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using QueryInterface.Adapter;
using QueryInterface.DAL;
using QueryInterface.Model;

namespace QueryInterface
{
    /// <summary>
    /// 两个窗体共用的表格：患者费用明细（勾选列“确认”，已确认收费的项目勾选且不可改）
    /// </summary>
    internal static class PatientItemGrid
    {
        public static void AddColumn(DataGridView dgv, string property, string header)
        {
            // Name equals the property name, so cells can be addressed as Cells["ItemCode"] and
            // similar.
            dgv.Columns.Add(new DataGridViewTextBoxColumn() { Name = property, DataPropertyName = property, HeaderText = header, ReadOnly = true });
        }

        public static void Setup(DataGridView dgv)
        {
            dgv.AutoGenerateColumns = false;
            // The check column has no data property, so its values live only in the cells;
            // rebinding clears them, which is why Load sets them after each bind.
            dgv.Columns.Add(new DataGridViewCheckBoxColumn() { Name = "colCheck", HeaderText = "确认", Width = 40 });
            AddColumn(dgv, "SerialNumber", "序号");
            AddColumn(dgv, "ItemCode", "项目编码");
            AddColumn(dgv, "ItemName", "项目名称");
            AddColumn(dgv, "UnitPrice", "单价");
            AddColumn(dgv, "Number", "数量");
            AddColumn(dgv, "MeasureUnit", "单位");
            AddColumn(dgv, "DeptName", "申请科室");
            AddColumn(dgv, "DoctorName", "医生");
            AddColumn(dgv, "Status", "状态");
        }

        /// <summary>
        /// 患者在HIS中的费用明细；本地已有确认记录（同一HIS患者、同一项目编码）的项目为已确认
        /// </summary>
        public static void Load(DataGridView dgv, HisInterfaceAdapter hia, Patient patient)
        {
            var items = hia.GetPatientDetailByPatient(patient);
            // Records are looked up by the HIS patient id, not the card number.
            var confirmed = new OrderCostCheckService().SelectOrderCostCheckItemsRecord(patient.ID);
            foreach (var item in items)
            {
                // The match is on item code alone, so one record marks every item of this patient
                // that shares that code.
                item.HasConfirmed = confirmed.Exists(x => x.ItemCode == item.ItemCode);
                if (item.HasConfirmed) item.Status = "已确认收费";
            }
            // Rows exist only after binding, so the check cells can be set only from here on.
            dgv.DataSource = items;
            foreach (DataGridViewRow row in dgv.Rows)
            {
                var item = (PatientItem)row.DataBoundItem;
                row.Cells["colCheck"].Value = item.HasConfirmed;
                // Confirmed rows stay checked and cannot be unchecked, so CheckedItems always
                // includes them.
                row.Cells["colCheck"].ReadOnly = item.HasConfirmed;
            }
        }

        public static List<PatientItem> CheckedItems(DataGridView dgv)
        {
            // Commits a check box the user is still editing; otherwise the last click might not
            // yet be in the cell's Value.
            dgv.EndEdit();
            // Cells never set hold null, and Convert.ToBoolean turns null into false, so they
            // count as unchecked.
            return dgv.Rows.Cast<DataGridViewRow>()
                .Where(r => Convert.ToBoolean(r.Cells["colCheck"].Value))
                .Select(r => (PatientItem)r.DataBoundItem).ToList();
        }
    }
}
