/*
 * Starts the Windows Forms application with visual styles enabled and the login form as its first
 * window, running until the application exits.
 */
using System;
using System.Windows.Forms;

namespace SQLCode
{
    static class Program
    {
        /// <summary>
        /// 应用程序的主入口点。
        /// </summary>
        [STAThread]
        static void Main()
        {
            Application.EnableVisualStyles();
            Application.SetCompatibleTextRenderingDefault(false);
            Application.Run(new Fm_Login());
        }
    }
}
