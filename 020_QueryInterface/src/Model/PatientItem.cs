/*
 * HIS row types: a cost item with every HIS field kept as a string plus a local HasConfirmed flag,
 * and the department and employee lookup entries. FrmOrderCostCheck fills its department filter
 * with Department values.
 */
using System;

namespace QueryInterface.Model
{
    /// <summary>
    /// 患者费用明细（JB03出参的一行）；HasConfirmed 标记本地已确认收费的项目
    /// </summary>
    [Serializable]
    public class PatientItem
    {
        public int SerialNumber { get; set; }
        public string Blh { get; set; }
        public string Brlb { get; set; }
        public string Patid { get; set; }
        public string ItemType { get; set; }
        public string DeptName { get; set; }
        public string DoctorName { get; set; }
        public string DoctorCode { get; set; }
        public string ItemCode { get; set; }
        public string ItemName { get; set; }
        /// <summary>
        /// UnitPrice and Number stay strings as received from the HIS and are shown without
        /// conversion.
        /// </summary>
        public string UnitPrice { get; set; }
        public string MeasureUnit { get; set; }
        public string Number { get; set; }
        public string LogNo { get; set; }
        /// <summary>
        /// The tests show the HIS refusing a charge when this is set to a value it does not know.
        /// </summary>
        public string Qqmxxh { get; set; }
        public string Qqxh { get; set; }
        public string Syxh { get; set; }
        /// <summary>
        /// Shown in the grid; PatientItemGrid.Load overwrites it with 已确认收费 for confirmed items.
        /// </summary>
        public string Status { get; set; }
        /// <summary>
        /// Never comes from the HIS; PatientItemGrid.Load sets it by matching local item records on
        /// item code.
        /// </summary>
        public bool HasConfirmed { get; set; }
    }

    /// <summary>
    /// 科室（YY01）
    /// </summary>
    [Serializable]
    public class Department
    {
        /// <summary>
        /// The "(全部)" entry added by FrmOrderCostCheck uses an empty ID.
        /// </summary>
        public string ID { get; set; }
        public string Name { get; set; }
        public string Py { get; set; }
        public string Wb { get; set; }
    }

    /// <summary>
    /// 职员（YY02）
    /// </summary>
    [Serializable]
    public class Employ
    {
        public string ID { get; set; }
        public string Name { get; set; }
        public string Py { get; set; }
        public string Wb { get; set; }
    }
}
