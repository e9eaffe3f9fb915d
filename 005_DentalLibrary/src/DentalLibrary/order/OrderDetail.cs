using System.Collections;

namespace DentalLibrary.order
{
    /// <summary>
    /// 订单信息：one mechanic row as the order search reads it, with its products
    /// (ProductDetail, one per tooth kind). Values are kept as the text shown in the grid.
    /// </summary>
    public class OrderDetail
    {
        internal string id = "";
        internal string factureNo = "";
        internal string hospital = "";
        internal string doctor = "";
        internal string patient = "";
        internal string area = "";
        internal string acceptDate = "";
        internal string deliverDate = "";
        internal string finishDate = "";
        internal string sendTime = "";
        internal string countDate = "";
        internal string sendman = "";
        internal string boxNo = "";
        internal string customNum = "";
        internal string customerType = "";
        internal string isPersonal = "";
        internal string finished = "";
        internal string tryState = "";
        internal string redoKind = "";
        internal string isCancel = "";
        internal string isFree = "";
        internal string sub = "";
        internal string needSend = "";
        internal ArrayList products = new ArrayList();

        /// <summary>
        /// 订单id (mechanic.id)
        /// </summary>
        public string getOrderId()
        {
            return id;
        }

        /// <summary>
        /// 完成状态 (mechanic.finished: 0 in work, 1 finished, 4/5 the same for a redo)
        /// </summary>
        public string getOrderFinished()
        {
            return finished;
        }

        /// <summary>
        /// 发货状态 (mechanic.needsend; above 1 means sent)
        /// </summary>
        public string getOrderSendState()
        {
            return needSend;
        }

        /// <summary>
        /// 订单的产品 (ProductDetail); an order without products holds one empty ProductDetail so
        /// that it still shows as a row.
        /// </summary>
        public ArrayList getOrderProductArr()
        {
            return products;
        }
    }
}
