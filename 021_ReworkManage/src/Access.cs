/*
 * Gives a host program one shared Access object for opening the rework-reason form. showMainForm,
 * getMainFormInstance and ActivateMainForm each go through FrmRework.getStaticInstance, so they
 * act on the same form whenever that call returns the same instance.
 */
using System.Drawing;
using System.Windows.Forms;
namespace ReworkManage
{
    /// <summary>
    /// 返工原因定义窗体（FrmRework）的单例入口，供主程序调用
    /// </summary>
    public class Access
    {
        private static Access _this = null;
        private Access()
        {
        }
        public static Access getInstance()
        {
            if (_this == null) _this = new Access();
            return _this;
        }
        public FrmRework getMainFormInstance()
        {
            return FrmRework.getStaticInstance();
        }
        /// <summary>
        /// The MDI parent is assigned only when one is passed, so a call without it leaves any
        /// parent set earlier in place.
        /// </summary>
        public void showMainForm(Form mdiparent = null, int width = 1024, int height = 768, FormWindowState state = FormWindowState.Normal, FormStartPosition startPosition = FormStartPosition.WindowsDefaultLocation)
        {
            FrmRework form = FrmRework.getStaticInstance();
            if (mdiparent != null)
                form.MdiParent = mdiparent;
            form.Size = new Size(width, height);
            form.WindowState = state;
            form.StartPosition = startPosition;
            form.Show();
        }
        public void setLocation(Form form, int top, int left)
        {
            if (form == null || form.IsDisposed) return;
            // Point takes x first, so left goes first: setLocation(form, 9, 19) puts the form at
            // (19, 9).
            form.Location = new Point(left, top);
        }
        public void ActivateMainForm()
        {
            FrmRework.getStaticInstance().Activate();
        }
    }
}
