namespace DentalLibrary.order
{
    /// <summary>
    /// 订单统计：the tooth counts and prices of one area (and hospital, doctor), one entry per
    /// product of the product list the statistic was asked for.
    /// </summary>
    public class OrderStatDetail
    {
        private string area;
        private string hospital;
        private string doctor;
        internal int[] productsCount;
        internal double[] productsPrice;

        internal OrderStatDetail(string area, string hospital, string doctor, int productCount)
        {
            this.area = area;
            this.hospital = hospital;
            this.doctor = doctor;
            productsCount = new int[productCount];
            productsPrice = new double[productCount];
        }

        public string getArea()
        {
            return area;
        }

        public string getHospital()
        {
            return hospital;
        }

        public string getDoctor()
        {
            return doctor;
        }

        public int[] getProductsCount()
        {
            return productsCount;
        }

        public double[] getProductsPrice()
        {
            return productsPrice;
        }
    }
}
