namespace SydeDex
{
    /// <summary>
    /// Page layout for printing several barcodes; every setter stores the value as given, with no
    /// range or sign check.
    /// </summary>
    public class MulCode
    {
        /// <summary>
        /// 条码类型
        /// </summary>
        private string codeName;
        /// <summary>
        /// 模具必须数目
        /// </summary>
        private int mustCount;
        /// <summary>
        /// 一行最大数
        /// </summary>
        private int oneRowNum;
        /// <summary>
        /// 行之间距离
        /// </summary>
        private float rowInterval;
        /// <summary>
        /// 列间距
        /// </summary>
        private float colInterval;
        /// <summary>
        /// 条码离纸上边距 
        /// </summary>
        private float upMargin;
        /// <summary>
        /// 条码离纸左边距
        /// </summary>
        private float leftMargin;
        /// <summary>
        /// 条码类型
        /// </summary>
        public string CodeName
        {
            set { codeName = value; }
            get { return codeName; }

        }
        /// <summary>
        /// 模具必须数目
        /// </summary>
        public int MustCount
        {
            set { mustCount = value; }
            get { return mustCount; }
        }
        /// <summary>
        /// 一行最大数
        /// </summary>
        public int OneRowNum
        {
            // Stored without relation to MustCount; zero and negative values are kept as given.
            set { oneRowNum = value; }
            get { return oneRowNum; }
        }
        /// <summary>
        /// 行之间距离
        /// </summary>
        public float RowInterval
        {
            // The interval and margin floats carry no unit here; they must match whatever unit the
            // drawing code uses.
            set { rowInterval = value; }
            get { return rowInterval; }
        }
        /// <summary>
        /// 列间距
        /// </summary>
        public float ColInterval
        {
            set { colInterval = value; }
            get { return colInterval; }
        }
        /// <summary>
        /// 条码离纸上边距
        /// </summary>
        public float UpMargin
        {
            set { upMargin = value; }
            get { return upMargin; }
        }
        /// <summary>
        /// 条码离纸左边距
        /// </summary>
        public float LeftMargin
        {
            set { leftMargin = value; }
            get { return leftMargin; }
        }
    }
}
