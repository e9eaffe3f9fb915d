/*
 * Data classes for cost auditing: a HIS search row, a local order, the order audit record that
 * extends it with operator, time and amount paid, a per-item confirmation record, and the two
 * event-argument types raised by FrmQueryInterface.
 */
using System;
using System.Collections.Generic;

namespace QueryInterface.Model
{
    /// <summary>
    /// 费用审核中搜索到的患者（JB02出参的一行）
    /// </summary>
    public class OrderCostCheckHisPatient
    {
        public int SerialNumber { get; set; }
        /// <summary>
        /// Key used both to fetch the full HIS patient and to look up local item records when
        /// filtering by audit state.
        /// </summary>
        public string Patid { get; set; }
        public string Hospital { get; set; }
        public string Doctor { get; set; }
        public string Patient { get; set; }
        /// <summary>
        /// Age, Sex and Phone are filled in by FrmOrderCostCheck only after the row is selected.
        /// </summary>
        public string Age { get; set; }
        public string Sex { get; set; }
        public string Phone { get; set; }
        public DataSourceName DataSourceName { get; set; }
    }

    /// <summary>
    /// 本地订单（Mechanic）中患者的医嘱
    /// </summary>
    public class OrderCostCheckPatient
    {
        public int OrderId { get; set; }
        public string OrderCode { get; set; }
        public string PatientName { get; set; }
        /// <summary>
        /// Holds the card number; FrmOrderCostCheck lists orders whose code matches Patient.CardID.
        /// </summary>
        public string PatientCode { get; set; }
        public string HospitalName { get; set; }
        public string DoctorName { get; set; }
    }

    /// <summary>
    /// 费用审核记录（表 OrderCostCheckRecord）
    /// </summary>
    public class OrderCostCheckRecord : OrderCostCheckPatient
    {
        public int OperatorId { get; set; }
        public DateTime OperatorTime { get; set; }
        /// <summary>
        /// Amount written with the audit record; in the tests it is 1600 for one item and 3100 once
        /// both items are charged.
        /// </summary>
        public decimal Paied { get; set; }
    }

    /// <summary>
    /// 费用审核项目记录（表 OrderCostCheckItemsRecord）
    /// </summary>
    public class OrderCostCheckItemsRecord
    {
        /// <summary>
        /// HIS patient id; PatientItemGrid.Load and the audit-state filter look records up by this
        /// value.
        /// </summary>
        public string HisPatientId { get; set; }
        public string HisPatientCardNo { get; set; }
        public string ItemCode { get; set; }
        public string ItemName { get; set; }
        public string MeasureUnit { get; set; }
        /// <summary>
        /// Number and UnitPrice are decimal here, unlike the string fields of PatientItem; in the
        /// tests 1600 = UnitPrice × Number for the first item.
        /// </summary>
        public decimal Number { get; set; }
        public decimal UnitPrice { get; set; }
        public string DoctorName { get; set; }
        public string DoctorDeptName { get; set; }
        public string Advise { get; set; }
        public string Status { get; set; }
        /// <summary>
        /// The tests expect 已确认收费 here after a confirmation through FrmQueryInterface.
        /// </summary>
        public string AuditingStatus { get; set; }
    }

    /// <summary>
    /// FrmQueryInterface 载入患者后的事件参数
    /// </summary>
    public class QueryInterfacePatientEventArgs : EventArgs
    {
        public QueryInterfacePatientEventArgs(List<Patient> patients)
        {
            // The list is stored as given and not copied.
            Patients = patients;
        }

        public List<Patient> Patients { get; private set; }
    }

    /// <summary>
    /// FrmQueryInterface 在HIS确认收费后的预检事件参数：已确认的项目
    /// </summary>
    public class QueryInterfacePrecheckEventArgs : EventArgs
    {
        public QueryInterfacePrecheckEventArgs(List<OrderCostCheckItemsRecord> itemRecords)
        {
            // The list is stored as given, so it holds exactly the records the form inserted.
            ItemRecords = itemRecords;
        }

        public List<OrderCostCheckItemsRecord> ItemRecords { get; private set; }
    }
}
