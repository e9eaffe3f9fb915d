/*
 * Starts the program with the frmLogincs connection form as main form; the message loop ends when
 * that form closes.
 */
using System;
using System.Windows.Forms;

namespace InitHospital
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
            Application.Run(new frmLogincs());
        }
    }
}
