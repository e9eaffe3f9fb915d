/*
 * Keeps one shared FrmMain window behind a lazily created singleton and lets callers show it
 * modeless or modal, resize, move, activate or close it. Each show call first replaces a disposed
 * form, so a closed window can be reopened; the other methods do nothing while the form is
 * disposed.
 */
using System.Drawing;
using System.Windows.Forms;
namespace IQCAnalyser
{
    public class Access
    { 
        private static Access _this = null;
        private FrmMain form = null;
        private Access()
        {
            form = new FrmMain();
        }
        /// <summary>
        /// A modeless form is disposed once closed and cannot be shown again, so a fresh FrmMain is
        /// built.
        /// </summary>
        private void refresh()
        {
            if (form.IsDisposed)
                form = new FrmMain();
        }
        public static Access getInstance()
        {
            if (_this == null) _this = new Access();
            return _this;
        }
        public void show(Form mdiparent = null, int width = 1024, int height = 768, FormWindowState state = FormWindowState.Normal, FormStartPosition startPosition = FormStartPosition.WindowsDefaultLocation)
        {
            refresh();
            // A null argument keeps whatever MDI parent an earlier call set.
            if (mdiparent != null)
                form.MdiParent = mdiparent;
            form.Size = new Size(width, height);
            form.WindowState = state;
            form.StartPosition = startPosition;
            form.Show();
        }
        public void showDialog(Form mdiparent = null, int width = 1024, int height = 768, FormWindowState state = FormWindowState.Normal, FormStartPosition startPosition = FormStartPosition.WindowsDefaultLocation)
        {
            refresh();
            // An MDI child cannot be shown modally, so the parent is cleared; mdiparent is passed
            // to ShowDialog as the owner instead.
            if (form.MdiParent != null)
                form.MdiParent = null;
            form.Size = new Size(width, height);
            form.WindowState = state;
            form.StartPosition = startPosition;
            form.ShowDialog(mdiparent);
        }
        public void setSize(int width, int height)
        {
            if (form.IsDisposed) return;
            form.Size = new Size(width, height);
        }
        public void setSize(Size size)
        {
            if (form.IsDisposed) return;
            form.Size = size;
        }
        public void setLocation(int x, int y)
        {
            if (form.IsDisposed) return;
            form.Location = new Point(x, y);
        }
        public void setLocation(Point point)
        {
            if (form.IsDisposed) return;
            form.Location = point;
        }
        public void activate()
        {
            if (form.IsDisposed) return;
            form.Activate();
        }
        public void close()
        {
            if (form.IsDisposed) return;
            form.Close();
        }
    }
}
