using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Drawing.Printing;

namespace DentalLibrary
{
    /// <summary>
    /// 套打：prints the orders of MidList (mechanic ids) through the template MBid, one order a
    /// page, on MyPrintD. The host sets ConnStr (its SqlClient connection string) after login;
    /// the template and the orders are read over it.
    /// </summary>
    public class ClassAddControl
    {
        /// <summary>SqlClient connection string of the suite's database.</summary>
        public static string ConnStr = "";
        /// <summary>打印机 (empty: the default printer)</summary>
        public static string printername = "";
        /// <summary>模板 (tb_mb.mbid)</summary>
        public static int MBid = 0;
        /// <summary>操作员, printed as 操作员</summary>
        public static string NowOperator = "";
        /// <summary>要打印的订单 id; printing takes them off one a page.</summary>
        public static List<string> MidList = new List<string>();
        /// <summary>The same ids, from which my() refills MidList for the next run.</summary>
        public static List<string> MidListCopy = new List<string>();
        /// <summary>订单号 and id of the order being printed.</summary>
        public static string orderID = "";
        public static int MID = 0;

        /// <summary>1: the order's amount (金额) is printed.</summary>
        public int ishaveprice = 0;
        /// <summary>Products to print; all when empty.</summary>
        public List<string> HaveToothKind = new List<string>();
        public PrintDocument MyPrintD = new PrintDocument();

        private PrintTemplate template;
        private int pageNo;

        public ClassAddControl()
        {
            MyPrintD.PrintPage += printPage;
        }

        /// <summary>
        /// 准备打印: refills MidList from MidListCopy, sets the printer and the template's paper,
        /// so that MyPrintD prints (or previews) the list from its first order.
        /// </summary>
        public void my()
        {
            if (MidListCopy.Count > 0)
            {
                MidList.Clear();
                MidList.AddRange(MidListCopy);
            }
            pageNo = 0;
            if (!string.IsNullOrEmpty(printername))
            {
                MyPrintD.PrinterSettings.PrinterName = printername;
            }
            template = PrintTemplate.load(ConnStr, MBid);
            if (template.paperWidth > 0 && template.paperHeight > 0)
            {
                // PaperSize is in hundredths of an inch.
                MyPrintD.DefaultPageSettings.PaperSize = new PaperSize("tb_paper",
                    (int)Math.Round(template.paperWidth / 25.4 * 100), (int)Math.Round(template.paperHeight / 25.4 * 100));
            }
        }

        /// <summary>
        /// 贵金: name, count and amount of the material mname used for the product toothkind of
        /// order mid (BInMaterial); empty when there is none.
        /// </summary>
        public string[] GuiJin(int mid, string toothkind, string mname)
        {
            using (SqlConnection con = new SqlConnection(ConnStr))
            {
                SqlCommand cmd = new SqlCommand("SELECT mname, mcount, msub FROM binmaterial WHERE mid = @mid AND proname = @toothkind AND mname = @mname", con);
                cmd.Parameters.AddWithValue("@mid", mid);
                cmd.Parameters.AddWithValue("@toothkind", toothkind ?? "");
                cmd.Parameters.AddWithValue("@mname", mname ?? "");
                con.Open();
                using (SqlDataReader rd = cmd.ExecuteReader())
                {
                    if (rd.Read())
                    {
                        return new string[] { Convert.ToString(rd[0]), Convert.ToString(rd[1]), Convert.ToString(rd[2]) };
                    }
                }
            }
            return new string[0];
        }

        private void printPage(object sender, PrintPageEventArgs e)
        {
            if (MidList.Count == 0)
            {
                e.HasMorePages = false;
                return;
            }
            MID = Convert.ToInt32(MidList[0]);
            MidList.RemoveAt(0);
            PrintOrderModel md = new PrintOrderModel();
            List<PrintTemplate.ProductLine> products = loadOrder(md);
            Dictionary<string, string> values = PrintTemplate.orderValues(md);
            if (ishaveprice != 1)
            {
                values.Remove("金额");
                values.Remove("合计");
            }
            template.draw(e.Graphics, values, products, ++pageNo);
            e.HasMorePages = MidList.Count > 0;
        }

        // The order MID and its products (mdetail rows by tooth kind).
        private List<PrintTemplate.ProductLine> loadOrder(PrintOrderModel md)
        {
            List<PrintTemplate.ProductLine> products = new List<PrintTemplate.ProductLine>();
            using (SqlConnection con = new SqlConnection(ConnStr))
            {
                con.Open();
                SqlCommand cmd = new SqlCommand("SELECT factureno, hname, dname, pname, page, acceptdate, sendtime, finishdate, deliverdate, " +
                    "remark, sendman, area, customnum, sub FROM mechanic WHERE id = @id", con);
                cmd.Parameters.AddWithValue("@id", MID);
                using (SqlDataReader rd = cmd.ExecuteReader())
                {
                    if (rd.Read())
                    {
                        orderID = Convert.ToString(rd[0]);
                        md.OrderId = rd[0];
                        md.Hospital = rd[1];
                        md.Doctor = rd[2];
                        md.Patient = rd[3];
                        md.PatientAge = rd[4];
                        md.AcceptDate = rd[5];
                        md.Sendtime = rd[6];
                        md.FinishDateTime = rd[7];
                        md.PlanDateTime = rd[8];
                        md.Remark = rd[9];
                        md.Sendman = rd[10];
                        md.District = rd[11];
                        md.CustomNum = rd[12];
                        md.AllCount = rd[13];
                    }
                }
                md.MID = MID;
                md.Operators = NowOperator;
                cmd = new SqlCommand("SELECT toothkind, tposition, color FROM mdetail WHERE mid = @id ORDER BY id", con);
                cmd.Parameters.AddWithValue("@id", MID);
                Dictionary<string, PrintTemplate.ProductLine> byName = new Dictionary<string, PrintTemplate.ProductLine>();
                using (SqlDataReader rd = cmd.ExecuteReader())
                {
                    while (rd.Read())
                    {
                        string name = Convert.ToString(rd[0]);
                        if (HaveToothKind.Count > 0 && !HaveToothKind.Contains(name))
                        {
                            continue;
                        }
                        PrintTemplate.ProductLine line;
                        if (!byName.TryGetValue(name, out line))
                        {
                            line = new PrintTemplate.ProductLine();
                            line.name = name;
                            byName.Add(name, line);
                            products.Add(line);
                        }
                        line.positions = join(line.positions, Convert.ToString(rd[1]));
                        line.count = (line.count == "" ? 1 : int.Parse(line.count) + 1).ToString();
                        if (Array.IndexOf(line.color.Split(','), Convert.ToString(rd[2])) < 0)
                        {
                            line.color = join(line.color, Convert.ToString(rd[2]));
                        }
                    }
                }
            }
            return products;
        }

        private static string join(string joined, string value)
        {
            return value == "" ? joined : (joined == "" ? value : joined + "," + value);
        }
    }
}
