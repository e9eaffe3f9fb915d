/*
 * Returns the screen's horizontal and vertical DPI, read from a Graphics on the desktop (window
 * handle zero), rounded to integers and joined by an underscore.
 */
using System;
using System.Drawing;

namespace ClassDPI
{
    /// <summary>
    /// 屏幕分辨率（每英寸点数）
    /// </summary>
    public class CDPI
    {
        /// <summary>
        /// 返回屏幕的 "横向_纵向" DPI，如 "96_96"
        /// </summary>
        public static string DPI()
        {
            using (Graphics g = Graphics.FromHwnd(IntPtr.Zero))
            {
                return Convert.ToInt32(g.DpiX) + "_" + Convert.ToInt32(g.DpiY);
            }
        }
    }
}
