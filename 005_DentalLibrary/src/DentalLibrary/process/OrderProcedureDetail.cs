using System.Collections;

namespace DentalLibrary.process
{
    /// <summary>
    /// 订单的制作过程：one order of a process scan. IsFinished is -1 while the order has no open
    /// mprocedure row for the step (a new one is to be added), else that row's isfinished.
    /// </summary>
    public class OrderProcedureDetail
    {
        private int orderID;
        private int isFinished = -1;
        internal int procedureID = 0;
        internal int isAgain = 0;
        internal string accepterName = "";
        internal ArrayList products = new ArrayList();

        internal OrderProcedureDetail(int orderID)
        {
            this.orderID = orderID;
        }

        public int getOrderID()
        {
            return orderID;
        }

        public int getIsFinished()
        {
            return isFinished;
        }

        public void setIsFinished(int isFinished)
        {
            this.isFinished = isFinished;
        }

        /// <summary>
        /// 1 when the open row is a step copied to be done again (mprocedure.isagain).
        /// </summary>
        public int getIsAgain()
        {
            return isAgain;
        }

        /// <summary>
        /// The open mprocedure row's id, 0 when there is none.
        /// </summary>
        public int getProcedureID()
        {
            return procedureID;
        }

        public string getAccepterName()
        {
            return accepterName;
        }

        /// <summary>
        /// The order's products (ProductProcedureDetail).
        /// </summary>
        public ArrayList getProductProcedureDetailArr()
        {
            return products;
        }
    }
}
