/*
 * Shows a failure to the user in a Windows message box as a fixed prefix followed by the
 * exception's message. Every public method goes through winException, so none of them rethrows,
 * logs or stops the caller, and execution continues after the box is closed.
 */
using System;
using System.Web;

namespace DentalLibrary.currentException
{
    public abstract class CurrentException
    {
        /// <summary>
        /// Writes the prefix and exception message into the current HTTP response, then ends that
        /// response so nothing more is sent.
        /// </summary>
        private static void webException(Exception ex, string msg) {
            HttpContext.Current.Response.Write(msg + ex.Message);
            HttpContext.Current.Response.End();
        }

        private static void winException(Exception ex, string msg) {
            System.Windows.Forms.MessageBox.Show(msg + ex.Message);
        }

        public static void throwCurrentException(Exception ex) {
            winException(ex, "错误！");
        }

        public static void throwsCanNotCreateConnectionException(Exception ex) {
            winException(ex, "连接数据库失败！");
        }

        public static void throwsSelectException(Exception ex) {
            winException(ex, "查询错误！");
        }

        public static void throwsUpdateException(Exception ex) {
            winException(ex, "更新失败！");
        }

        /// <summary>
        /// The caller supplies the whole prefix, which is placed directly before the exception text
        /// with no separator.
        /// </summary>
        public static void throwsFileNotFoundException(string msg, Exception ex) {
            winException(ex, msg);
        }
    }
}
