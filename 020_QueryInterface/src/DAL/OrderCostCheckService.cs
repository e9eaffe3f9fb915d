/*
 * Reads and writes cost-check data through SQLHelper. Two methods each insert one model object as
 * a row, one lists the items saved for a HIS patient, and one lists a patient's local orders from
 * Mechanic. Each call opens its own connection, so a record and its items are not written in one
 * transaction. Null strings are bound as "", so those columns receive empty text rather than NULL.
 */
using System.Collections.Generic;
using System.Data.SqlClient;
using QueryInterface.Model;

namespace QueryInterface.DAL
{
    /// <summary>
    /// 费用审核记录的读写（表 OrderCostCheckRecord、OrderCostCheckItemsRecord；订单取自 Mechanic）
    /// </summary>
    public class OrderCostCheckService
    {
        /// <summary>
        /// Holds no connection; every call uses the static SQLHelper.ConnStr, which must be set
        /// before the first call.
        /// </summary>
        SQLHelper sqlhelper = new SQLHelper();

        public int InsertOrderCostCheckRecord(OrderCostCheckRecord record)
        {
            // Returns the affected-row count, 1 when the insert succeeds. OrderId, OperatorId,
            // OperatorTime and Paied are bound as given, and SqlParameter infers their types from
            // the values.
            return sqlhelper.ExecuteNonQuery(@"
insert into OrderCostCheckRecord(OrderId,OrderCode,PatientName,PatientCode,HospitalName,DoctorName,OperatorId,OperatorTime,Paied)
values(@OrderId,@OrderCode,@PatientName,@PatientCode,@HospitalName,@DoctorName,@OperatorId,@OperatorTime,@Paied)",
                new SqlParameter("@OrderId", record.OrderId),
                new SqlParameter("@OrderCode", record.OrderCode ?? ""),
                new SqlParameter("@PatientName", record.PatientName ?? ""),
                new SqlParameter("@PatientCode", record.PatientCode ?? ""),
                new SqlParameter("@HospitalName", record.HospitalName ?? ""),
                new SqlParameter("@DoctorName", record.DoctorName ?? ""),
                new SqlParameter("@OperatorId", record.OperatorId),
                new SqlParameter("@OperatorTime", record.OperatorTime),
                new SqlParameter("@Paied", record.Paied));
        }

        /// <summary>
        /// The row carries no order id. It is found again only through HisPatientId, which is how
        /// SelectOrderCostCheckItemsRecord queries it.
        /// </summary>
        public int InsertOrderCostCheckItemsRecord(OrderCostCheckItemsRecord record)
        {
            return sqlhelper.ExecuteNonQuery(@"
insert into OrderCostCheckItemsRecord(HisPatientId,HisPatientCardNo,ItemCode,ItemName,MeasureUnit,Number,UnitPrice,DoctorName,DoctorDeptName,Advise,Status,AuditingStatus)
values(@HisPatientId,@HisPatientCardNo,@ItemCode,@ItemName,@MeasureUnit,@Number,@UnitPrice,@DoctorName,@DoctorDeptName,@Advise,@Status,@AuditingStatus)",
                new SqlParameter("@HisPatientId", record.HisPatientId ?? ""),
                new SqlParameter("@HisPatientCardNo", record.HisPatientCardNo ?? ""),
                new SqlParameter("@ItemCode", record.ItemCode ?? ""),
                new SqlParameter("@ItemName", record.ItemName ?? ""),
                new SqlParameter("@MeasureUnit", record.MeasureUnit ?? ""),
                new SqlParameter("@Number", record.Number),
                new SqlParameter("@UnitPrice", record.UnitPrice),
                new SqlParameter("@DoctorName", record.DoctorName ?? ""),
                new SqlParameter("@DoctorDeptName", record.DoctorDeptName ?? ""),
                new SqlParameter("@Advise", record.Advise ?? ""),
                new SqlParameter("@Status", record.Status ?? ""),
                new SqlParameter("@AuditingStatus", record.AuditingStatus ?? ""));
        }

        /// <summary>
        /// 某HIS患者已确认收费的项目
        /// </summary>
        public List<OrderCostCheckItemsRecord> SelectOrderCostCheckItemsRecord(string hisPatientId)
        {
            var list = new List<OrderCostCheckItemsRecord>();
            // A null id is searched as "", which matches items that were inserted with a null
            // HisPatientId, because the insert stored "" for them.
            using (var reader = sqlhelper.ExecuteReader(@"
select HisPatientId,HisPatientCardNo,ItemCode,ItemName,MeasureUnit,Number,UnitPrice,DoctorName,DoctorDeptName,Advise,Status,AuditingStatus
from OrderCostCheckItemsRecord where HisPatientId=@HisPatientId", new SqlParameter("@HisPatientId", hisPatientId ?? "")))
            {
                while (reader.Read())
                {
                    // String columns use ToString, so a NULL value reads back as "". Number and
                    // UnitPrice go through Convert.ToDecimal, which throws on DBNull, so those two
                    // columns must hold values.
                    list.Add(new OrderCostCheckItemsRecord()
                    {
                        HisPatientId = reader["HisPatientId"].ToString(),
                        HisPatientCardNo = reader["HisPatientCardNo"].ToString(),
                        ItemCode = reader["ItemCode"].ToString(),
                        ItemName = reader["ItemName"].ToString(),
                        MeasureUnit = reader["MeasureUnit"].ToString(),
                        Number = System.Convert.ToDecimal(reader["Number"]),
                        UnitPrice = System.Convert.ToDecimal(reader["UnitPrice"]),
                        DoctorName = reader["DoctorName"].ToString(),
                        DoctorDeptName = reader["DoctorDeptName"].ToString(),
                        Advise = reader["Advise"].ToString(),
                        Status = reader["Status"].ToString(),
                        AuditingStatus = reader["AuditingStatus"].ToString()
                    });
                }
            }
            // The list is empty, not null, when no row matches.
            return list;
        }

        /// <summary>
        /// 本地订单中患者编号为 patientCode 的订单
        /// </summary>
        public List<OrderCostCheckPatient> SelectOrderCostCheckPatient(string patientCode)
        {
            var list = new List<OrderCostCheckPatient>();
            // Newest orders come first (highest ID first). The patient code is compared with
            // Mechanic.PNameNo.
            using (var reader = sqlhelper.ExecuteReader(@"
select ID,FactureNo,PName,PNameNo,HName,DName from Mechanic where PNameNo=@PNameNo order by ID desc", new SqlParameter("@PNameNo", patientCode ?? "")))
            {
                while (reader.Read())
                {
                    // Maps FactureNo to OrderCode, PName to PatientName, PNameNo to PatientCode,
                    // HName to HospitalName and DName to DoctorName. ID becomes an int through
                    // Convert.ToInt32.
                    list.Add(new OrderCostCheckPatient()
                    {
                        OrderId = System.Convert.ToInt32(reader["ID"]),
                        OrderCode = reader["FactureNo"].ToString(),
                        PatientName = reader["PName"].ToString(),
                        PatientCode = reader["PNameNo"].ToString(),
                        HospitalName = reader["HName"].ToString(),
                        DoctorName = reader["DName"].ToString()
                    });
                }
            }
            return list;
        }
    }
}
