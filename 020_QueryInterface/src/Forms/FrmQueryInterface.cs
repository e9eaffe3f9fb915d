/*
 * Looks up HIS patients by card number, shows the current patient's cost items, and confirms
 * checked items in the HIS. LoadPatient binds the patients, raises PatientLoad (also with an empty
 * list) and loads items for the current row; changing the row reloads the items. Confirmation runs
 * in two steps: the HIS call first, and only after it succeeds the checked items become
 * OrderCostCheckItemsRecord rows, are inserted locally one by one and are passed out through
 * Preconfirmed. A host can keep those event args and later write the order's audit record with
 * them, as the tests do.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using QueryInterface.Adapter;
using QueryInterface.BLL;
using QueryInterface.DAL;
using QueryInterface.Model;

namespace QueryInterface
{
    /// <summary>
    /// 按就诊卡号从HIS查询患者（PatientLoad），列出其费用明细，勾选后在HIS确认收费（Preconfirmed）
    /// </summary>
    public partial class FrmQueryInterface : Form
    {
        HisInterfaceAdapter hia;
        /// <summary>
        /// Replaced by each load; it is also the grid's data source, so rows are always the
        /// patients from the last lookup.
        /// </summary>
        List<Patient> patients = new List<Patient>();

        /// <summary>
        /// Raised after binding on each successful lookup, with the list that was bound.
        /// </summary>
        public event EventHandler<QueryInterfacePatientEventArgs> PatientLoad;
        /// <summary>
        /// Carries the item records that were just inserted, after the HIS has accepted the charge.
        /// </summary>
        public event EventHandler<QueryInterfacePrecheckEventArgs> Preconfirmed;

        /// <summary>
        /// HIS接口是否可用（HisInterface.dll 载入且初始化成功）
        /// </summary>
        public bool HisInterfaceAvaliable { get; private set; }

        public FrmQueryInterface()
        {
            InitializeComponent();
            dgvPatient.AutoGenerateColumns = false;
            PatientItemGrid.AddColumn(dgvPatient, "Name", "姓名");
            PatientItemGrid.AddColumn(dgvPatient, "Sex", "性别");
            PatientItemGrid.AddColumn(dgvPatient, "Age", "年龄");
            PatientItemGrid.AddColumn(dgvPatient, "CardID", "就诊卡号");
            PatientItemGrid.AddColumn(dgvPatient, "HospitalNo", "病历号");
            PatientItemGrid.AddColumn(dgvPatient, "DoctorDept", "科室");
            PatientItemGrid.AddColumn(dgvPatient, "Doctor", "医生");
            PatientItemGrid.AddColumn(dgvPatient, "Phone", "电话");
            PatientItemGrid.Setup(dgvItems);
            // On failure hia stays null and HisInterfaceAvaliable false; the message is shown
            // instead of throwing from the constructor.
            try
            {
                hia = new HisInterfaceAdapter();
                HisInterfaceAvaliable = true;
            }
            catch (Exception ex)
            {
                lblStatus.Text = ex.Message;
            }
        }

        /// <summary>
        /// 按就诊卡号载入患者，触发 PatientLoad（未找到时患者列表为空），并列出第一位患者的费用明细
        /// </summary>
        public void LoadPatient(string cardId)
        {
            // Shown in the text box so a call from a host leaves the form showing the card that
            // was searched.
            txtCardNo.Text = cardId;
            try
            {
                patients = hia.GetPatientByCardId(cardId);
                dgvPatient.DataSource = patients;
                // An empty string clears any earlier message when patients are found.
                lblStatus.Text = patients.Count > 0 ? "" : "未找到患者";
                if (PatientLoad != null) PatientLoad(this, new QueryInterfacePatientEventArgs(patients));
                // Binding makes the first row current, so items load for the first patient; with
                // no rows, the items grid is cleared.
                LoadItems();
            }
            catch (Exception ex)
            {
                lblStatus.Text = ex.Message;
            }
        }

        Patient CurrentPatient()
        {
            // Null when there is no current row or it is not bound to a Patient.
            return dgvPatient.CurrentRow == null ? null : dgvPatient.CurrentRow.DataBoundItem as Patient;
        }

        void LoadItems()
        {
            var patient = CurrentPatient();
            if (patient == null)
                dgvItems.DataSource = null;
            else
                PatientItemGrid.Load(dgvItems, hia, patient);
        }

        private void btnQuery_Click(object sender, EventArgs e)
        {
            LoadPatient(txtCardNo.Text.Trim());
        }

        private void dgvPatient_SelectionChanged(object sender, EventArgs e)
        {
            try
            {
                LoadItems();
            }
            catch (Exception ex)
            {
                lblStatus.Text = ex.Message;
            }
        }

        /// <summary>
        /// 勾选的项目在HIS确认收费；成功后记下新确认的项目并触发 Preconfirmed
        /// </summary>
        private void btnConfirm_Click(object sender, EventArgs e)
        {
            var patient = CurrentPatient();
            var items = PatientItemGrid.CheckedItems(dgvItems);
            // A missing patient and a selection with no unconfirmed checked item both show the
            // same message.
            if (patient == null || !items.Exists(x => !x.HasConfirmed))
            {
                lblStatus.Text = "请勾选要确认收费的项目";
                return;
            }
            try
            {
                // The HIS is asked first, so a refused charge writes no local record and raises no
                // event.
                if (!hia.ConfirmPatientCharge(patient, items))
                {
                    lblStatus.Text = "HIS确认收费失败";
                    return;
                }
                var records = new OrderCostCheckManage().ConvertPatientItemToOrderCostCheckItemsRecord(items, patient);
                var service = new OrderCostCheckService();
                records.ForEach(x => service.InsertOrderCostCheckItemsRecord(x));
                lblStatus.Text = "确认收费成功";
                if (Preconfirmed != null) Preconfirmed(this, new QueryInterfacePrecheckEventArgs(records));
                // Reloading matches the new records by item code, so the confirmed rows turn to
                // 已确认收费 and are locked.
                LoadItems();
            }
            catch (Exception ex)
            {
                lblStatus.Text = ex.Message;
            }
        }
    }
}
