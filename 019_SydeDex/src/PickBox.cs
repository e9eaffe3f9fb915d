/*
 * Lets controls be moved and resized with the mouse at run time. WireControl hooks a control's
 * mouse and bounds events once and makes it the selected control; left-button drags on it shift
 * its Location. Eight small Label handles are shared by every wired control and sit on the
 * selected control's parent, at its corners and edge midpoints. Dragging a handle rebuilds the
 * bounds from those captured at mouse-down. Any location, size or parent change of the selected
 * control runs ShowBoxes to move the handles.
 */
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace PickBoxTest
{
    /// <summary>
    /// 运行时移动、缩放控件：WireControl 之后，左键拖动控件即移动它；被选中的控件四周显示
    /// 8 个 4x4 的拖柄（放在控件的父容器上），拖动拖柄即改变控件大小。
    /// </summary>
    public class PickBox
    {
        const int BoxSize = 4;
        /// <summary>
        /// Indexed by handle number, clockwise from top-left: 0 top-left, 1 top, 2 top-right, 3
        /// right, 4 bottom-right, 5 bottom, 6 bottom-left, 7 left; opposite handles share a cursor.
        /// </summary>
        static readonly Cursor[] cursors = { Cursors.SizeNWSE, Cursors.SizeNS, Cursors.SizeNESW, Cursors.SizeWE, Cursors.SizeNWSE, Cursors.SizeNS, Cursors.SizeNESW, Cursors.SizeWE };
        readonly Label[] boxes = new Label[8];
        /// <summary>
        /// Guards against attaching the same handlers twice when WireControl is called again for a
        /// control.
        /// </summary>
        readonly HashSet<Control> wired = new HashSet<Control>();
        Control selected;
        /// <summary>
        /// One flag for all wired controls: a left press on any of them sets it, and any of their
        /// mouse-ups clears it.
        /// </summary>
        bool dragging;
        Point grab;            //拖动时按下点在控件内的位置
        Point start;           //缩放时按下点在父容器内的位置
        /// <summary>
        /// Each handle move applies the total offset to these starting bounds, so rounding in
        /// earlier moves does not add up.
        /// </summary>
        Rectangle startBounds;

        public PickBox()
        {
            for (int i = 0; i < boxes.Length; i++)
            {
                Label box = new Label();
                box.Size = new Size(BoxSize, BoxSize);
                box.BackColor = Color.Black;
                box.Cursor = cursors[i];
                // box_MouseMove switches on this index to decide which edges follow the mouse.
                box.Tag = i;
                box.Visible = false;
                box.MouseDown += box_MouseDown;
                box.MouseMove += box_MouseMove;
                boxes[i] = box;
            }
        }

        /// <summary>
        /// 使控件可拖动并选中它。在鼠标左键按下时调用，即从这次按下开始拖动。
        /// </summary>
        public void WireControl(Control ctl)
        {
            // Add returns false for an already wired control, which is then only reselected.
            if (wired.Add(ctl))
            {
                ctl.MouseDown += ctl_MouseDown;
                ctl.MouseMove += ctl_MouseMove;
                ctl.MouseUp += ctl_MouseUp;
                ctl.LocationChanged += ctl_BoundsChanged;
                ctl.SizeChanged += ctl_BoundsChanged;
                ctl.ParentChanged += ctl_BoundsChanged;
                // The press in progress started before these handlers were attached, so its
                // MouseDown is never seen; the drag state is taken from the cursor's current
                // screen position instead.
                if ((Control.MouseButtons & MouseButtons.Left) != 0)
                {
                    dragging = true;
                    grab = ctl.PointToClient(Control.MousePosition);
                }
            }
            selected = ctl;
            ShowBoxes();
        }

        void ctl_MouseDown(object sender, MouseEventArgs e)
        {
            if (e.Button == MouseButtons.Left)
            {
                dragging = true;
                // Client coordinates of the press, kept so the control keeps the same point under
                // the cursor while it moves.
                grab = e.Location;
            }
        }

        void ctl_MouseMove(object sender, MouseEventArgs e)
        {
            Control ctl = (Control)sender;
            // A wired control that is not selected can set dragging but is never moved.
            if (dragging && ctl == selected && e.Button == MouseButtons.Left)
            {
                // e is relative to the control, which moves with it: grab (5,5), Left 76 and e.X
                // 43 give Left 114; the next event at the same screen point reports (5,5), and the
                // control stays put.
                ctl.Location = new Point(ctl.Left + e.X - grab.X, ctl.Top + e.Y - grab.Y);
            }
        }

        void ctl_MouseUp(object sender, MouseEventArgs e)
        {
            dragging = false;
        }

        void ctl_BoundsChanged(object sender, System.EventArgs e)
        {
            // Wired controls that are not selected also raise these events; only the selected one
            // repositions the handles.
            if (sender == selected)
            {
                ShowBoxes();
            }
        }

        void box_MouseDown(object sender, MouseEventArgs e)
        {
            Label box = (Label)sender;
            // Stored in parent coordinates because the handle itself moves while resizing, so its
            // own coordinates cannot serve as a fixed origin.
            start = new Point(box.Left + e.X, box.Top + e.Y);
            startBounds = selected.Bounds;
        }

        void box_MouseMove(object sender, MouseEventArgs e)
        {
            Label box = (Label)sender;
            if (e.Button != MouseButtons.Left || selected == null)
            {
                return;
            }
            // Total offset since mouse-down, taken in parent coordinates from the handle's current
            // place.
            int dx = box.Left + e.X - start.X;
            int dy = box.Top + e.Y - start.Y;
            Rectangle r = startBounds;
            switch ((int)box.Tag)
            {
                // Example: start bounds (10,10,20,20), handle 0, dx 5, dy -3 give
                // FromLTRB(15,7,30,30), which is (15,7,15,23).
                case 0: r = Rectangle.FromLTRB(r.Left + dx, r.Top + dy, r.Right, r.Bottom); break;
                case 1: r = Rectangle.FromLTRB(r.Left, r.Top + dy, r.Right, r.Bottom); break;
                case 2: r = Rectangle.FromLTRB(r.Left, r.Top + dy, r.Right + dx, r.Bottom); break;
                case 3: r = Rectangle.FromLTRB(r.Left, r.Top, r.Right + dx, r.Bottom); break;
                case 4: r = Rectangle.FromLTRB(r.Left, r.Top, r.Right + dx, r.Bottom + dy); break;
                case 5: r = Rectangle.FromLTRB(r.Left, r.Top, r.Right, r.Bottom + dy); break;
                case 6: r = Rectangle.FromLTRB(r.Left + dx, r.Top, r.Right, r.Bottom + dy); break;
                case 7: r = Rectangle.FromLTRB(r.Left + dx, r.Top, r.Right, r.Bottom); break;
            }
            // A drag past the opposite edge leaves the previous bounds in place rather than
            // flipping the rectangle.
            if (r.Width >= 1 && r.Height >= 1)
            {
                // Setting Bounds raises LocationChanged or SizeChanged, which moves the handles
                // through ctl_BoundsChanged.
                selected.Bounds = r;
            }
        }

        /// <summary>
        /// 拖柄放在选中控件的四角和四边中点；控件已不在容器上时隐藏
        /// </summary>
        void ShowBoxes()
        {
            Control parent = selected.Parent;
            Rectangle r = selected.Bounds;
            // Same order as the cursors array; midpoints use integer division, so width 113 puts
            // the top and bottom middles at Left + 56.
            int[] xs = { r.Left, r.Left + r.Width / 2, r.Right, r.Right, r.Right, r.Left + r.Width / 2, r.Left, r.Left };
            int[] ys = { r.Top, r.Top, r.Top, r.Top + r.Height / 2, r.Bottom, r.Bottom, r.Bottom, r.Top + r.Height / 2 };
            for (int i = 0; i < boxes.Length; i++)
            {
                Label box = boxes[i];
                if (parent == null)
                {
                    box.Visible = false;
                    continue;
                }
                // Controls.Add takes the handle off its previous parent, so the handles follow the
                // selected control from one container to another.
                if (box.Parent != parent)
                {
                    parent.Controls.Add(box);
                }
                // Offsets the 4x4 handle by 2, so it spans from 2 before the point to 1 after it.
                box.Location = new Point(xs[i] - BoxSize / 2, ys[i] - BoxSize / 2);
                box.Visible = true;
                // Keeps the handles above the selected control and its siblings in z-order.
                box.BringToFront();
            }
        }
    }
}
