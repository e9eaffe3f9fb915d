using System.Collections;

namespace DentalLibrary
{
    /// <summary>
    /// 订单打印数据：the order values a template prints. The callers set them straight from
    /// database rows, so they hold any value (DBNull prints as nothing). Product holds the
    /// order's products, objects with ProductName, TPosition (string[]), ProNum and Pcolor.
    /// </summary>
    public class PrintOrderModel
    {
        private ArrayList product = new ArrayList();

        public object AcceptDate { get; set; }
        public object AllCount { get; set; }
        public object CustomNum { get; set; }
        public object DRemark { get; set; }
        public object District { get; set; }
        public object Doctor { get; set; }
        public object FinishDateTime { get; set; }
        public object Hospital { get; set; }
        public int MID { get; set; }
        public object Operators { get; set; }
        public object OrderId { get; set; }
        public object Patient { get; set; }
        public object PatientAge { get; set; }
        public object PlanDateTime { get; set; }
        public object Remark { get; set; }
        public object Sendman { get; set; }
        public object Sendtime { get; set; }

        public ArrayList Product
        {
            get { return product; }
        }
    }
}
