using grproLib;

namespace DentalLibrary.report
{
    /// <summary>
    /// 产品汇总表：prints the products of a ProductModel as a table in a band of its own, added
    /// to the report (a report footer, or a report header when kind is 1): a caption column, then
    /// ColumnsNUM - 1 products a row band, each band RowsNUM rows (产品, 数量 with the unit, and
    /// 金额 when RowsNUM is 3).
    /// </summary>
    public class ProductSum
    {
        private static readonly string[] CAPTIONS = { "产品", "数量", "金额" };

        /// <summary>
        /// Adds the table and empties the model's lists, so the next table starts afresh.
        /// </summary>
        public void ForPrint(ProductModel pro, GridppReport report, int kind = 0)
        {
            IGRSection section = kind == 1 ? (IGRSection)report.InsertReportHeader() : report.InsertReportFooter();
            int perBand = pro.ColumnsNUM > 1 ? pro.ColumnsNUM - 1 : 1;
            int rows = pro.RowsNUM == 3 ? 3 : 2;
            double width = (report.Printer.PaperWidth - report.Printer.LeftMargin - report.Printer.RightMargin - pro.FristColumns) / perBand;
            int bands = (pro.Proname.Count + perBand - 1) / perBand;
            for (int band = 0; band < bands; band++)
            {
                for (int row = 0; row < rows; row++)
                {
                    double top = pro.Ttop + (band * rows + row) * pro.RowHeight;
                    addBox(section, pro, CAPTIONS[row], 0, top, pro.FristColumns);
                    for (int col = 0; col < perBand && band * perBand + col < pro.Proname.Count; col++)
                    {
                        int i = band * perBand + col;
                        string text = row == 0 ? pro.Proname[i] + "" : (row == 1 ? pro.ProNum[i] + "" + pro.ProUnit[i] : pro.ProPrice[i] + "");
                        addBox(section, pro, text, pro.FristColumns + col * width, top, width);
                    }
                }
            }
            section.Height = pro.Ttop + bands * rows * pro.RowHeight;
            pro.Proname.Clear();
            pro.ProNum.Clear();
            pro.ProUnit.Clear();
            pro.ProPrice.Clear();
        }

        private static void addBox(IGRSection section, ProductModel pro, string text, double left, double top, double width)
        {
            IGRStaticBox box = section.Controls.Add(GRControlType.grctStaticBox).AsStaticBox;
            box.Text = text;
            box.Left = left;
            box.Top = top;
            box.Width = width;
            box.Height = pro.RowHeight;
            box.TextAlign = GRTextAlign.grtaMiddleCenter;
            box.Font.Name = pro.Fontstname;
            box.Font.Point = pro.ZTsize;
            box.Font.Bold = pro.Bold;
        }
    }
}
