/*
 * Reads one print template over SqlClient, draws it on a Graphics, and builds the name-to-value
 * dictionary its item elements look up. load reads the row pitch and paper size from tb_mb and
 * tb_paper, and one Element per tb_xmys row. orderValues, addRedoValues and addInternalValues fill
 * the dictionary, and productLines turns a model's products into ProductLine rows by reading
 * properties by name. draw then places every element in device pixels, repeating product items
 * once per product. ClassAddControl and GetFormwork call load, build the values, then call draw
 * once per page.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Drawing;
using System.Reflection;

namespace DentalLibrary
{
    /// <summary>
    /// A print template as 019's designer stores it: tb_mb (rowpicth, paper zzid), tb_paper (zsizew,
    /// zsizeh in mm) and one tb_xmys row per element. Element positions are in mm, x from the top
    /// and y from the left edge (the designer's order); xmsizeh and xmsizew are height and width.
    /// xmid 0 is a line, 1 a box, -1 a fixed text (othername), -2 and the code items (66, 153)
    /// are barcodes, which are not drawn; any other xmid is the tb_xm item whose name (xmname)
    /// says which value of the order it prints.
    /// </summary>
    internal class PrintTemplate
    {
        // Items printed once per product, each product one row pitch lower.
        private static readonly string[] PRODUCT_ITEMS = { "产品名称", "牙位", "数量", "牙色", "颜色", "制作内容" };

        /// <summary>
        /// One tb_xmys row: top is read from column x and left from column y; sizes are in mm and
        /// fontSize in points.
        /// </summary>
        private class Element
        {
            internal int xmid;
            internal float top, left, height, width;
            internal string fontName, text, dateFormat, itemName;
            internal float fontSize;
            internal bool bold, underline;
        }

        /// <summary>
        /// One product of the order: 产品名称, 牙位, 数量, 牙色.
        /// </summary>
        internal class ProductLine
        {
            /// <summary>
            /// Fields start as "" because ClassAddControl's join and count step treat "" as not yet
            /// set.
            /// </summary>
            internal string name = "", positions = "", count = "", color = "";
        }

        private List<Element> elements = new List<Element>();
        /// <summary>
        /// Row pitch in mm; 0 when missing, and draw then stacks products as one newline-joined
        /// text.
        /// </summary>
        private float rowPitch;
        /// <summary>
        /// Both stay 0 when no tb_paper row matches, since the LEFT JOIN gives DBNull and number
        /// maps it to 0; ClassAddControl then keeps its default paper.
        /// </summary>
        internal float paperWidth, paperHeight;

        /// <summary>
        /// An unknown mbid gives a template with no elements and zero sizes, so draw puts nothing
        /// on the page.
        /// </summary>
        internal static PrintTemplate load(string connStr, int mbid)
        {
            PrintTemplate template = new PrintTemplate();
            using (SqlConnection con = new SqlConnection(connStr))
            {
                con.Open();
                SqlCommand cmd = new SqlCommand("SELECT m.rowpicth, p.zsizew, p.zsizeh FROM tb_mb m LEFT JOIN tb_paper p ON p.zzid = m.zzid WHERE m.mbid = @mbid", con);
                cmd.Parameters.AddWithValue("@mbid", mbid);
                using (SqlDataReader rd = cmd.ExecuteReader())
                {
                    if (rd.Read())
                    {
                        template.rowPitch = number(rd[0]);
                        template.paperWidth = number(rd[1]);
                        template.paperHeight = number(rd[2]);
                    }
                }
                cmd = new SqlCommand("SELECT y.xmid, y.x, y.y, y.xmsizeh, y.xmsizew, y.ztid, y.size, y.bold, y.underline, y.othername, y.timelx, x.xmname " +
                    "FROM tb_xmys y LEFT JOIN tb_xm x ON x.xmid = y.xmid WHERE y.mbid = @mbid", con);
                cmd.Parameters.AddWithValue("@mbid", mbid);
                using (SqlDataReader rd = cmd.ExecuteReader())
                {
                    while (rd.Read())
                    {
                        Element el = new Element();
                        el.xmid = (int)number(rd[0]);
                        el.top = number(rd[1]);
                        el.left = number(rd[2]);
                        el.height = number(rd[3]);
                        el.width = number(rd[4]);
                        el.fontName = Convert.ToString(rd[5]);
                        el.fontSize = number(rd[6]);
                        el.bold = flag(rd[7]);
                        el.underline = flag(rd[8]);
                        el.text = Convert.ToString(rd[9]);
                        // Turns the designer's YYYY and DD into .NET's yyyy and dd, so
                        // "YYYY-MM-DD" becomes "yyyy-MM-dd"; other letters pass unchanged.
                        el.dateFormat = Convert.ToString(rd[10]).Replace("YYYY", "yyyy").Replace("DD", "dd");
                        // Trimmed so it matches the dictionary keys exactly; a row with no tb_xm
                        // match gives "", since DBNull converts to "".
                        el.itemName = Convert.ToString(rd[11]).Trim();
                        template.elements.Add(el);
                    }
                }
            }
            return template;
        }

        /// <summary>
        /// Draws the template on g with the values by item name and the order's products. It
        /// works in device pixels worked out from g's resolution (libgdiplus places text in pixels
        /// whatever the page unit) and leaves g's page unit as it found it.
        /// </summary>
        internal void draw(Graphics g, Dictionary<string, string> values, List<ProductLine> products, int pageNo)
        {
            // The caller's page unit is saved here and restored after the loop.
            GraphicsUnit pageUnit = g.PageUnit;
            g.PageUnit = GraphicsUnit.Pixel;
            // Pixels per mm: at 600 dpi, sx is about 23.62, so an element 10 mm from the left
            // starts near pixel 236.
            float sx = g.DpiX / 25.4f, sy = g.DpiY / 25.4f;
            // Writes the page number into the caller's dictionary, overwriting any earlier 页码.
            values["页码"] = pageNo.ToString();
            foreach (Element el in elements)
            {
                // Width and height are raised to at least 0.2 mm so a zero-thickness line still
                // shows.
                if (el.xmid == 0)
                {
                    // A line is a thin filled box of its size.
                    g.FillRectangle(Brushes.Black, el.left * sx, el.top * sy, Math.Max(el.width, 0.2f) * sx, Math.Max(el.height, 0.2f) * sy);
                }
                else if (el.xmid == 1)
                {
                    // The box outline is 0.2 mm wide, converted with the horizontal scale.
                    using (Pen pen = new Pen(Color.Black, 0.2f * sx))
                    {
                        g.DrawRectangle(pen, el.left * sx, el.top * sy, el.width * sx, el.height * sy);
                    }
                }
                else if (el.xmid == -1)
                {
                    drawText(g, el, el.text, el.top, sx, sy);
                }
                else if (Array.IndexOf(PRODUCT_ITEMS, el.itemName) >= 0)
                {
                    // Each product is drawn one pitch lower: with top 50 mm and pitch 6 mm, the
                    // third product is at 62 mm.
                    if (rowPitch > 0)
                    {
                        for (int i = 0; i < products.Count; i++)
                        {
                            drawText(g, el, productValue(el.itemName, products[i]), el.top + i * rowPitch, sx, sy);
                        }
                    }
                    else
                    {
                        List<string> lines = new List<string>();
                        foreach (ProductLine product in products)
                        {
                            lines.Add(productValue(el.itemName, product));
                        }
                        drawText(g, el, string.Join("\n", lines.ToArray()), el.top, sx, sy);
                    }
                }
                else if (values.ContainsKey(el.itemName))
                {
                    // Only items present in the dictionary are drawn; any other element is
                    // skipped.
                    drawText(g, el, dateText(values[el.itemName], el.dateFormat), el.top, sx, sy);
                }
            }
            g.PageUnit = pageUnit;
        }

        /// <summary>
        /// 牙色 and 颜色 both give the colour; of PRODUCT_ITEMS only 制作内容 reaches the default, which
        /// gives, for example, "全瓷冠 11,12 ×2".
        /// </summary>
        private static string productValue(string itemName, ProductLine product)
        {
            switch (itemName)
            {
                case "产品名称": return product.name;
                case "牙位": return product.positions;
                case "数量": return product.count;
                case "牙色":
                case "颜色": return product.color;
                default: return product.name + " " + product.positions + " ×" + product.count;
            }
        }

        /// <summary>
        /// Empty text draws nothing; with no font name or size set, 宋体 at 9 points is used.
        /// </summary>
        private static void drawText(Graphics g, Element el, string text, float top, float sx, float sy)
        {
            if (string.IsNullOrEmpty(text))
            {
                return;
            }
            FontStyle style = (el.bold ? FontStyle.Bold : FontStyle.Regular) | (el.underline ? FontStyle.Underline : FontStyle.Regular);
            using (Font font = new Font(el.fontName == "" ? "宋体" : el.fontName, el.fontSize > 0 ? el.fontSize : 9f, style, GraphicsUnit.Point))
            using (StringFormat format = new StringFormat(StringFormatFlags.NoClip))
            {
                // The width wraps long text; the text is not cut at the box's height.
                float width = el.width > 0 ? el.width : 1000f;
                // NoClip and a 1000 mm tall rectangle keep wrapped lines from being cut at the
                // element's height.
                g.DrawString(text, font, Brushes.Black, new RectangleF(el.left * sx, top * sy, width * sx, 1000f * sy), format);
            }
        }

        /// <summary>
        /// The value is reformatted only when a format is set and the value parses as a date under
        /// the current culture; otherwise it is returned unchanged.
        /// </summary>
        private static string dateText(string value, string format)
        {
            DateTime date;
            if (format != "" && DateTime.TryParse(value, out date))
            {
                return date.ToString(format);
            }
            return value;
        }

        /// <summary>
        /// The values of an order by template item name.
        /// </summary>
        internal static Dictionary<string, string> orderValues(PrintOrderModel md)
        {
            // Several template names receive the same value so templates using either spelling
            // print it; ClassAddControl removes 金额 and 合计 when the amount is not to be printed.
            Dictionary<string, string> values = new Dictionary<string, string>();
            add(values, md.OrderId, "订单号", "单号", "订单编号");
            add(values, md.Hospital, "医院名称", "医院");
            add(values, md.Doctor, "医生");
            add(values, md.Patient, "患者", "病人");
            add(values, md.PatientAge, "年龄");
            add(values, md.AcceptDate, "收件日期", "收模时间");
            add(values, md.PlanDateTime, "预交货时间", "交货日期");
            add(values, md.FinishDateTime, "完成时间", "制作完成时间");
            add(values, md.Sendtime, "发货时间");
            add(values, md.Remark, "备注");
            add(values, md.Sendman, "业务员");
            add(values, md.District, "地区");
            add(values, md.CustomNum, "客户号");
            add(values, md.AllCount, "金额", "合计");
            add(values, md.Operators, "操作员", "系统操作员");
            add(values, md.DRemark, "医生习惯");
            return values;
        }

        internal static void addRedoValues(Dictionary<string, string> values, PrintRedoModel redo)
        {
            add(values, redo.Dept, "返工部门");
            add(values, redo.Ename, "返工责任人");
            add(values, redo.Lastpreson, "上次制作人");
            add(values, redo.NextDept, "下一部门");
            add(values, redo.OldOrder, "原订单号");
            add(values, redo.RedoKind, "返工类型");
            // RedoReason goes under both 外返原因 and 返工原因.
            add(values, redo.RedoReason, "外返原因", "返工原因");
            add(values, redo.RedoRemark, "外返备注");
        }

        /// <summary>
        /// An internal-rework slip's values, read by name (InternalReason, ...) from the model the
        /// caller hands over.
        /// </summary>
        internal static void addInternalValues(Dictionary<string, string> values, object internalModel)
        {
            // A property the model lacks reads as null and so prints as empty.
            add(values, property(internalModel, "InternalDateTime"), "内返时间");
            add(values, property(internalModel, "InternalProcessName"), "内返工序");
            add(values, property(internalModel, "InternalEmployeeName"), "接收人");
            add(values, property(internalModel, "InternalRedoKind"), "内返类型");
            add(values, property(internalModel, "InternalDepartmentName"), "内返部门");
            add(values, property(internalModel, "InternalReason"), "内返原因");
            add(values, property(internalModel, "InternalReasonPerson"), "内返责任人");
            add(values, property(internalModel, "InternalTeethPosition"), "内返牙位");
        }

        /// <summary>
        /// The products of md.Product, read by name (ProductName, TPosition, ProNum, Pcolor).
        /// </summary>
        internal static List<ProductLine> productLines(PrintOrderModel md)
        {
            List<ProductLine> lines = new List<ProductLine>();
            foreach (object item in md.Product)
            {
                ProductLine line = new ProductLine();
                line.name = Convert.ToString(property(item, "ProductName"));
                string[] positions = property(item, "TPosition") as string[];
                // TPosition prints only when it really is a string[]; any other type gives "".
                line.positions = positions == null ? "" : string.Join(",", positions);
                line.count = Convert.ToString(property(item, "ProNum"));
                line.color = Convert.ToString(property(item, "Pcolor"));
                lines.Add(line);
            }
            return lines;
        }

        /// <summary>
        /// Null for a null item or for a type with no public instance property of that name.
        /// </summary>
        private static object property(object item, string name)
        {
            PropertyInfo info = item == null ? null : item.GetType().GetProperty(name);
            return info == null ? null : info.GetValue(item, null);
        }

        private static void add(Dictionary<string, string> values, object value, params string[] names)
        {
            // Null and DBNull become ""; a later add for the same name overwrites the earlier
            // value.
            string text = value == null || value is DBNull ? "" : Convert.ToString(value);
            foreach (string name in names)
            {
                values[name] = text;
            }
        }

        private static float number(object value)
        {
            float n;
            // Values that are not numbers under the current culture read as 0.
            return value == null || value is DBNull || !float.TryParse(Convert.ToString(value), out n) ? 0f : n;
        }

        private static bool flag(object value)
        {
            string text = Convert.ToString(value);
            // Accepts "1" and "True" in any case; a bit column read as bool converts to "True" or
            // "False".
            return text == "1" || text.Equals("True", StringComparison.OrdinalIgnoreCase);
        }
    }
}
