using System.Collections;

namespace DentalLibrary.report
{
    /// <summary>
    /// 产品汇总表的数据：the product names, counts, units and prices a report prints as a table
    /// (ProductSum), and the table's layout: ColumnsNUM columns a row band, the first (the
    /// captions) FristColumns wide, RowsNUM rows a band (name, count and unit, and price when 3)
    /// of RowHeight each, starting Ttop below the section's top; sizes in the report's unit (cm).
    /// </summary>
    public class ProductModel
    {
        private ArrayList proname = new ArrayList();
        private ArrayList proNum = new ArrayList();
        private ArrayList proUnit = new ArrayList();
        private ArrayList proPrice = new ArrayList();

        public ArrayList Proname { get { return proname; } }
        public ArrayList ProNum { get { return proNum; } }
        public ArrayList ProUnit { get { return proUnit; } }
        public ArrayList ProPrice { get { return proPrice; } }

        public int ColumnsNUM { get; set; }
        public double FristColumns { get; set; }
        public int RowsNUM { get; set; }
        public double RowHeight { get; set; }
        public double Ttop { get; set; }
        public string Fontstname { get; set; }
        public double ZTsize { get; set; }
        public bool Bold { get; set; }
    }
}
