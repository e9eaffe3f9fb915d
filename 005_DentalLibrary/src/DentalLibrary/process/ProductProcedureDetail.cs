namespace DentalLibrary.process
{
    /// <summary>
    /// 产品：the mdetail rows of one tooth kind of an order; the product id is the first of
    /// those rows, which the step's mddetail rows point at (mdid).
    /// </summary>
    public class ProductProcedureDetail
    {
        private int productID;
        private string productName;
        private int productsCount;

        internal ProductProcedureDetail(int productID, string productName, int productsCount)
        {
            this.productID = productID;
            this.productName = productName;
            this.productsCount = productsCount;
        }

        public int getProductID()
        {
            return productID;
        }

        public string getProductName()
        {
            return productName;
        }

        /// <summary>
        /// 牙数
        /// </summary>
        public int getProductsCount()
        {
            return productsCount;
        }
    }
}
