using System.Collections.Generic;
using System.Drawing;

namespace DentalLibrary.print
{
    /// <summary>
    /// 牙位图：the usual cross of the four quadrants with the tooth numbers (FDI: 1x upper
    /// right, 2x upper left, 3x lower left, 4x lower right), seen from the front, so the
    /// patient's right is on the left and the number rises away from the middle line.
    /// </summary>
    public class ToothPosition
    {
        private const int SLOT = 7;
        private const int HALF = 8 * SLOT + 4;

        /// <summary>
        /// teeth: positions joined by "/" (5x and 6x stand for the whole upper or lower jaw);
        /// lost: the missing teeth, drawn in red; bridges: "start,end" pairs joined by "/", drawn
        /// as a line under (upper jaw) or over (lower jaw) the span.
        /// </summary>
        public Bitmap getToothPositionBmp(string teeth, string lost = "", string bridges = "")
        {
            Bitmap bmp = new Bitmap(HALF * 2, 36);
            using (Graphics g = Graphics.FromImage(bmp))
            using (Font font = new Font(FontFamily.GenericSansSerif, 7f))
            {
                g.Clear(Color.White);
                g.DrawLine(Pens.Black, 0, 18, HALF * 2, 18);
                g.DrawLine(Pens.Black, HALF, 0, HALF, 36);
                foreach (int pos in numbers(teeth))
                {
                    drawTooth(g, font, pos, Brushes.Black);
                }
                foreach (int pos in numbers(lost))
                {
                    drawTooth(g, font, pos, Brushes.Red);
                }
                foreach (string bridge in split(bridges, '/'))
                {
                    List<int> ends = numbers(bridge.Replace(',', '/'));
                    if (ends.Count == 2 && ends[0] / 10 >= 1 && ends[0] / 10 <= 4 && ends[1] / 10 >= 1 && ends[1] / 10 <= 4)
                    {
                        int y = ends[0] / 10 <= 2 ? 16 : 20;
                        g.DrawLine(Pens.Blue, System.Math.Min(slotX(ends[0]), slotX(ends[1])), y, System.Math.Max(slotX(ends[0]), slotX(ends[1])) + SLOT, y);
                    }
                }
            }
            return bmp;
        }

        private static void drawTooth(Graphics g, Font font, int pos, Brush brush)
        {
            int quadrant = pos / 10;
            if (quadrant == 5 || quadrant == 6)
            {
                g.DrawString(quadrant == 5 ? "上颌" : "下颌", font, brush, HALF - 14, quadrant == 5 ? 4 : 21);
            }
            else if (quadrant >= 1 && quadrant <= 4 && pos % 10 >= 1 && pos % 10 <= 8)
            {
                g.DrawString((pos % 10).ToString(), font, brush, slotX(pos), quadrant <= 2 ? 4 : 21);
            }
        }

        // Left edge of the slot of tooth pos: quadrants 1 and 4 run leftwards from the middle,
        // 2 and 3 rightwards.
        private static int slotX(int pos)
        {
            int quadrant = pos / 10;
            int n = pos % 10;
            if (quadrant == 1 || quadrant == 4)
            {
                return HALF - 2 - n * SLOT;
            }
            return HALF + 2 + (n - 1) * SLOT;
        }

        private static List<int> numbers(string text)
        {
            List<int> list = new List<int>();
            foreach (string part in split(text, '/'))
            {
                int n;
                if (int.TryParse(part.Trim(), out n))
                {
                    list.Add(n);
                }
            }
            return list;
        }

        private static string[] split(string text, char separator)
        {
            return (text ?? "").Split(new char[] { separator }, System.StringSplitOptions.RemoveEmptyEntries);
        }
    }
}
