namespace SydeDex
{
    /// <summary>
    /// Order line for one product; all fields start null until set, and nothing is validated.
    /// </summary>
    public class Product
    {
        /// <summary>
        ///成品名称
        /// </summary>
        private string productName;
        /// <summary>
        /// 模具颜色
        /// </summary>
        private string pcolor;
        /// <summary>
        /// 加工费
        /// </summary>
        private string proSPrice;
        /// <summary>
        /// 订单价
        /// </summary>
        private string proBPrice;
        /// <summary>
        /// 成品个数
        /// </summary>
        private string proNum;
        /// <summary>
        /// 备忘录
        /// </summary>
        private string mRemark;
        /// <summary>
        /// 材料
        /// </summary>
        private string material;
        /// <summary>
        /// 材料名+个数
        /// </summary>
        private string smallCount;
        /// <summary>
        /// 牙位
        /// </summary>
        private string[] tposition;
        /// <summary>
        /// 缺失牙
        /// </summary>
        private string[] lost;
        /// <summary>
        ///成品名称
        /// </summary>
        public string ProductName
        {
            set { productName = value; }
            get { return productName; }
        }
        /// <summary>
        /// 模具颜色
        /// </summary>
        public string Pcolor
        {
            set { pcolor = value; }
            get { return pcolor; }
        }
        /// <summary>
        /// 加工费
        /// </summary>
        public string ProSPrice
        {
            // Prices are held as text, so callers must parse them before any arithmetic; empty or
            // non-numeric text is stored without complaint.
            set { proSPrice = value; }
            get { return proSPrice; }
        }
        /// <summary>
        /// 订单价
        /// </summary>
        public string ProBPrice
        {
            set { proBPrice = value; }
            get { return proBPrice; }
        }
        /// <summary>
        /// 成品个数
        /// </summary>
        public string ProNum
        {
            // The count is text as well, not an int.
            set { proNum = value; }
            get { return proNum; }
        }
        /// <summary>
        /// 备忘录
        /// </summary>
        public string MRemark
        {
            set { mRemark = value; }
            get { return mRemark; }
        }
        /// <summary>
        /// 材料
        /// </summary>
        public string Material
        {
            set { material = value; }
            get { return material; }
        }
        /// <summary>
        /// 材料名+个数
        /// </summary>
        public string SmallCount
        {
            set { smallCount = value; }
            get { return smallCount; }
        }
        /// <summary>
        /// 牙位
        /// </summary>
        public string[] TPosition
        {
            // The array itself is stored and returned, not copied, so later changes by the
            // setter's caller or by a reader show up in this object.
            set { tposition = value; }
            get { return tposition; }
        }
        /// <summary>
        /// 缺失牙
        /// </summary>
        public string[] Lost
        {
            // Same sharing rule as TPosition; null and empty arrays are both accepted.
            set { lost = value; }
            get { return lost; }
        }
    }
}
