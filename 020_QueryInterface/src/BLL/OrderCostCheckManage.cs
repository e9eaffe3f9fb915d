/*
 * Writes charge-confirmation records to the local store through OrderCostCheckService.
 * ConfirmCharge first asks the HIS to confirm the items through ConfirmPatientCharge. Only when
 * that returns true does it insert one header record and then one item record per item not yet
 * confirmed, and a false result writes nothing. SaveOrderCostCheckRecordByMIDAndEventArgs instead
 * reads header data from the Mechanic table by ID. It then writes a header record whose total
 * comes from the event's item records.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using QueryInterface.Adapter;
using QueryInterface.DAL;
using QueryInterface.Model;

namespace QueryInterface.BLL
{
    public class OrderCostCheckManage
    {
        /// <summary>
        /// 用户点击确认收费按钮后执行
        /// </summary>
        /// <param name="patientOrder">患者医嘱</param>
        /// <param name="hia">HisInterfaceAdapter适配器</param>
        /// <param name="confirmItems">已经收费确认的项目（confirm相当于check）</param>
        /// <param name="operatorId">操作人Id</param>
        /// <returns></returns>
        public bool ConfirmCharge(OrderCostCheckPatient patientOrder, 
            HisInterfaceAdapter hia, 
            List<PatientItem> confirmItems, 
            Patient patient, int operatorId)
        {
            // The optional confirmCharge argument is left at true, so every row is sent with
            // sfflag "1".
            var result = hia.ConfirmPatientCharge(patient, confirmItems);
            if (result)
            {
                var service = new OrderCostCheckService();
                // Paied sums price times quantity over all confirmItems, including those already
                // confirmed, and text that does not parse counts as 0. For example, price "12.5"
                // with quantity "2" plus an item priced "abc" gives 25.
                service.InsertOrderCostCheckRecord(new OrderCostCheckRecord()
                {
                    DoctorName = patientOrder.DoctorName,
                    HospitalName = patientOrder.HospitalName,
                    OperatorId = operatorId,
                    OperatorTime = DateTime.Now,
                    OrderCode = patientOrder.OrderCode,
                    OrderId = patientOrder.OrderId,
                    Paied=confirmItems.Sum(x => ParseDecimalOrZero(x.UnitPrice) * ParseDecimalOrZero(x.Number)),
                    PatientCode = patientOrder.PatientCode,
                    PatientName = patientOrder.PatientName
                });
                // Items with HasConfirmed set are dropped here, so fewer item records than
                // confirmItems may be inserted.
                var orderItems = ConvertPatientItemToOrderCostCheckItemsRecord(confirmItems, patient);
                orderItems.ForEach(x =>
                {
                    service.InsertOrderCostCheckItemsRecord(x);
                });
            }
            return result;
        }

        private static decimal ParseDecimalOrZero(string text)
        {
            decimal value;
            // decimal.TryParse uses the current culture and returns false on null, empty or
            // malformed text, which gives 0 here.
            return decimal.TryParse(text, out value) ? value : 0;
        }

        /// <summary>
        /// 将病人的HIS数据结构修改成自己的数据结构
        /// </summary>
        /// <param name="confirmItems"></param>
        /// <param name="patient"></param>
        /// <returns></returns>
        public List<OrderCostCheckItemsRecord> ConvertPatientItemToOrderCostCheckItemsRecord(List<PatientItem> confirmItems, Patient patient)
        {
            var list = new List<OrderCostCheckItemsRecord>();
            //只转换尚未确认的项目；不能转换为decimal数值的，数量与单价取0；
            foreach (var item in confirmItems)
            {
                // Items already confirmed are skipped, so an all-confirmed list yields an empty
                // result.
                if (!item.HasConfirmed)//跳过已经确认过的项目
                {
                    decimal number = 0;
                    // TryParse sets its out value to 0 on failure, so number and price are 0 for
                    // unparsable text. For price that default is what is stored.
                    bool result = decimal.TryParse(item.Number, out number);
                    decimal price = 0;
                    decimal.TryParse(item.UnitPrice, out price);
                    // AuditingStatus is fixed. Advise takes LogNo, which GetPatientDetailByPatient
                    // sets to an empty string.
                    list.Add(new OrderCostCheckItemsRecord()
                    {
                        Advise = item.LogNo,
                        AuditingStatus = "已确认收费",
                        DoctorDeptName = item.DeptName,
                        DoctorName = item.DoctorName,
                        HisPatientCardNo = patient.CardID,
                        HisPatientId = patient.ID,
                        ItemCode = item.ItemCode,
                        ItemName = item.ItemName,
                        MeasureUnit = item.MeasureUnit,
                        Number = result ? number : 0,
                        Status = item.Status,
                        UnitPrice = price
                    });
                }
            }
            return list;
        }

        /// <summary>
        /// HisPacs数据
        /// </summary>
        /// <param name="mid"></param>
        /// <param name="e"></param>
        /// <returns></returns>
        public void SaveOrderCostCheckRecordByMIDAndEventArgs(int mid, QueryInterfacePrecheckEventArgs e,int operatorId)
        {
            // The Now column comes from GETDATE(), so OperatorTime here follows the database
            // server clock, while ConfirmCharge uses the local DateTime.Now.
            string sql = string.Format(@"
select FactureNo,GETDATE() 'Now',PName,PNameNo,HName,DName from Mechanic where ID={0}", mid);

            SQLHelper sqlhelper = new SQLHelper();
            using (IDataReader reader = sqlhelper.ExecuteReader(sql))
            {
                // Only the first returned row is used. When no Mechanic row has that ID, nothing
                // is inserted and no error is raised.
                if (reader.Read())
                {
                    var service = new OrderCostCheckService();

                    // Paied is the sum of UnitPrice times Number over e.ItemRecords, taken as
                    // numbers with no parsing.
                    service.InsertOrderCostCheckRecord(new OrderCostCheckRecord()
                    {
                        DoctorName = reader["DName"].ToString(),
                        HospitalName = reader["HName"].ToString(),
                        OperatorId = operatorId,
                        OperatorTime = (DateTime)reader["Now"],
                        OrderCode = reader["FactureNo"].ToString(),
                        OrderId = mid,
                        Paied = e.ItemRecords.Sum(x=>x.UnitPrice*x.Number),
                        PatientCode = reader["PNameNo"].ToString(),
                        PatientName = reader["PName"].ToString()
                    });
                }
            }
        }
    }
}
