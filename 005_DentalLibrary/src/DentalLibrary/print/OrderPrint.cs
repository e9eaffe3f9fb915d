using System.Drawing;

namespace DentalLibrary.print
{
    /// <summary>
    /// 订单状态图：the small picture in front of each order row of the search.
    /// </summary>
    public class OrderPrint
    {
        /// <summary>
        /// A dot, green when the order is finished (finished 1 or 5), orange while in work; a
        /// white tick on it when the order has been sent (needsend above 1).
        /// </summary>
        public Bitmap getOrderStateBmp(string finished, string sendState)
        {
            Bitmap bmp = new Bitmap(16, 16);
            using (Graphics g = Graphics.FromImage(bmp))
            {
                g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias;
                bool isFinished = finished == "1" || finished == "5";
                using (Brush brush = new SolidBrush(isFinished ? Color.ForestGreen : Color.Orange))
                {
                    g.FillEllipse(brush, 1, 1, 14, 14);
                }
                int sent;
                if (int.TryParse(sendState, out sent) && sent > 1)
                {
                    using (Pen pen = new Pen(Color.White, 2))
                    {
                        g.DrawLines(pen, new Point[] { new Point(4, 8), new Point(7, 11), new Point(12, 5) });
                    }
                }
            }
            return bmp;
        }
    }
}
