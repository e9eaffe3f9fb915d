// Stand-in for the Nexus.Windows.Forms.PieChart control (a 3D pie chart) as frmChartCanClick of 004_OBVATOR uses it:
// a WinForms control that draws its items as slices of a tilted pie and tells which slice was clicked.
// - Items (PieChartItem: Weight, Color, Text, ToolTipText, Offset, Tag): each slice takes its share of the summed
//   weights, clockwise from 12 o'clock; Offset pulls a slice out from the centre by that many pixels. Changing an item
//   or the list redraws the chart.
// - Radius is the largest radius drawn (smaller when the control has no room for it), Inclination the angle in radians
//   between the pie and the line of sight (pi/2 looks straight down), Thickness the height of the pie's edge.
//   TextDisplayMode All writes each slice's Text on it; the ToolTipText shows while the mouse is over the slice.
// - ItemClicked is raised with the slice under a left click (PieChartItemEventArgs.Item).
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace Nexus.Windows.Forms
{
    public class PieChartItem
    {
        private double _weight;
        private Color _color;
        private string _text, _toolTipText;
        private float _offset;

        public PieChartItem(double weight, Color color) : this(weight, color, "", "") { }

        public PieChartItem(double weight, Color color, string text, string toolTipText)
        {
            _weight = weight;
            _color = color;
            _text = text ?? "";
            _toolTipText = toolTipText ?? "";
        }

        internal event EventHandler Changed;

        public double Weight { get { return _weight; } set { _weight = value; OnChanged(); } }
        public Color Color { get { return _color; } set { _color = value; OnChanged(); } }
        public string Text { get { return _text; } set { _text = value ?? ""; OnChanged(); } }
        public string ToolTipText { get { return _toolTipText; } set { _toolTipText = value ?? ""; OnChanged(); } }
        public float Offset { get { return _offset; } set { _offset = value; OnChanged(); } }
        public object Tag { get; set; }

        private void OnChanged() => Changed?.Invoke(this, EventArgs.Empty);
    }

    public class PieChartItemCollection : Collection<PieChartItem>
    {
        private readonly PieChart _owner;

        internal PieChartItemCollection(PieChart owner) { _owner = owner; }

        protected override void InsertItem(int index, PieChartItem item)
        {
            if (item == null) throw new ArgumentNullException(nameof(item));
            base.InsertItem(index, item);
            item.Changed += _owner.ItemChanged;
            _owner.Invalidate();
        }

        protected override void SetItem(int index, PieChartItem item)
        {
            if (item == null) throw new ArgumentNullException(nameof(item));
            this[index].Changed -= _owner.ItemChanged;
            base.SetItem(index, item);
            item.Changed += _owner.ItemChanged;
            _owner.Invalidate();
        }

        protected override void RemoveItem(int index)
        {
            this[index].Changed -= _owner.ItemChanged;
            base.RemoveItem(index);
            _owner.Invalidate();
        }

        protected override void ClearItems()
        {
            foreach (PieChartItem item in this) item.Changed -= _owner.ItemChanged;
            base.ClearItems();
            _owner.Invalidate();
        }
    }

    public class PieChart : Control
    {
        public enum TextDisplayTypes { Never, All }

        public class PieChartItemEventArgs : EventArgs
        {
            public PieChartItemEventArgs(PieChartItem item) { Item = item; }

            public PieChartItem Item { get; }
        }

        public delegate void PieChartItemEventHandler(object sender, PieChartItemEventArgs e);

        private float _radius = 200, _inclination = (float)(Math.PI / 6), _thickness = 10;
        private TextDisplayTypes _textDisplayMode = TextDisplayTypes.All;
        private readonly ToolTip _toolTip = new ToolTip();
        private PieChartItem _hovered;

        public PieChart()
        {
            SetStyle(ControlStyles.OptimizedDoubleBuffer | ControlStyles.AllPaintingInWmPaint | ControlStyles.UserPaint |
                     ControlStyles.ResizeRedraw, true);
            Items = new PieChartItemCollection(this);
        }

        public event PieChartItemEventHandler ItemClicked;

        public PieChartItemCollection Items { get; }

        public float Radius { get { return _radius; } set { _radius = value; Invalidate(); } }
        public float Inclination { get { return _inclination; } set { _inclination = value; Invalidate(); } }
        public float Thickness { get { return _thickness; } set { _thickness = value; Invalidate(); } }
        public TextDisplayTypes TextDisplayMode { get { return _textDisplayMode; } set { _textDisplayMode = value; Invalidate(); } }

        internal void ItemChanged(object sender, EventArgs e) => Invalidate();

        /// <summary>One slice as drawn: its item, the centre it is drawn around and its angles in degrees.</summary>
        private sealed class Slice
        {
            public PieChartItem Item;
            public PointF Centre;
            public float Start, Sweep;
        }

        private float Squash => (float)Math.Max(0.1, Math.Min(1.0, Math.Sin(_inclination)));
        private float Depth => Math.Max(0f, _thickness * (float)Math.Cos(_inclination));

        private float DrawRadius(float maxOffset)
        {
            float k = Squash;
            float r = Math.Min(_radius, Math.Min(Width / 2f - 8 - maxOffset, (Height / 2f - 8 - Depth / 2 - maxOffset * k) / k));
            return Math.Max(5f, r);
        }

        private List<Slice> LayOut(out float radius)
        {
            var slices = new List<Slice>();
            double total = 0;
            float maxOffset = 0;
            foreach (PieChartItem item in Items)
            {
                total += Math.Max(0, item.Weight);
                maxOffset = Math.Max(maxOffset, item.Offset);
            }
            radius = DrawRadius(maxOffset);
            if (total <= 0) return slices;
            float k = Squash;
            var centre = new PointF(Width / 2f, Height / 2f - Depth / 2);
            double start = -90;
            foreach (PieChartItem item in Items)
            {
                double sweep = 360 * Math.Max(0, item.Weight) / total;
                if (sweep <= 0) continue;
                double mid = (start + sweep / 2) * Math.PI / 180;
                slices.Add(new Slice
                {
                    Item = item,
                    Centre = new PointF(centre.X + item.Offset * (float)Math.Cos(mid), centre.Y + item.Offset * (float)Math.Sin(mid) * k),
                    Start = (float)start,
                    Sweep = (float)sweep
                });
                start += sweep;
            }
            return slices;
        }

        private PointF OnRim(Slice s, float radius, double degrees, float drop = 0)
        {
            double a = degrees * Math.PI / 180;
            return new PointF(s.Centre.X + radius * (float)Math.Cos(a), s.Centre.Y + radius * Squash * (float)Math.Sin(a) + drop);
        }

        private List<PointF> Rim(Slice s, float radius, double from, double to, float drop = 0)
        {
            var points = new List<PointF>();
            int steps = Math.Max(1, (int)Math.Ceiling((to - from) / 3));
            for (int i = 0; i <= steps; i++) points.Add(OnRim(s, radius, from + (to - from) * i / steps, drop));
            return points;
        }

        private GraphicsPath TopFace(Slice s, float radius)
        {
            var points = new List<PointF> { s.Centre };
            points.AddRange(Rim(s, radius, s.Start, s.Start + s.Sweep));
            var path = new GraphicsPath();
            path.AddPolygon(points.ToArray());
            return path;
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            Graphics g = e.Graphics;
            g.SmoothingMode = SmoothingMode.AntiAlias;
            float radius;
            List<Slice> slices = LayOut(out radius);
            float depth = Depth;
            // The edge of the pie shows where the rim faces the viewer: angles 0 to 180 (the lower half).
            if (depth > 0)
                foreach (Slice s in slices)
                {
                    double from = Math.Max(s.Start, 0), to = Math.Min(s.Start + s.Sweep, 180);
                    if (to <= from) continue;
                    var band = Rim(s, radius, from, to);
                    var lower = Rim(s, radius, from, to, depth);
                    lower.Reverse();
                    band.AddRange(lower);
                    using (var b = new SolidBrush(ControlPaint.Dark(s.Item.Color)))
                        g.FillPolygon(b, band.ToArray());
                }
            foreach (Slice s in slices)
                using (GraphicsPath path = TopFace(s, radius))
                using (var b = new SolidBrush(s.Item.Color))
                using (var p = new Pen(ControlPaint.Dark(s.Item.Color)))
                {
                    g.FillPath(b, path);
                    g.DrawPath(p, path);
                }
            if (_textDisplayMode != TextDisplayTypes.All) return;
            using (var sf = new StringFormat { Alignment = StringAlignment.Center, LineAlignment = StringAlignment.Center })
                foreach (Slice s in slices)
                {
                    if (s.Item.Text.Length == 0) continue;
                    PointF at = OnRim(s, radius * 0.65f, s.Start + s.Sweep / 2);
                    Color c = s.Item.Color;
                    bool dark = c.R * 0.299 + c.G * 0.587 + c.B * 0.114 < 128;
                    using (var b = new SolidBrush(dark ? Color.White : Color.Black))
                        g.DrawString(s.Item.Text, Font, b, at, sf);
                }
        }

        /// <summary>The slice whose top face is under the point (the last drawn wins), or null.</summary>
        private PieChartItem ItemAt(Point p)
        {
            float radius;
            List<Slice> slices = LayOut(out radius);
            for (int i = slices.Count - 1; i >= 0; i--)
                using (GraphicsPath path = TopFace(slices[i], radius))
                    if (path.IsVisible(p)) return slices[i].Item;
            return null;
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            if (e.Button != MouseButtons.Left) return;
            PieChartItem item = ItemAt(e.Location);
            if (item != null) ItemClicked?.Invoke(this, new PieChartItemEventArgs(item));
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            PieChartItem item = ItemAt(e.Location);
            if (item == _hovered) return;
            _hovered = item;
            _toolTip.SetToolTip(this, item?.ToolTipText ?? "");
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) _toolTip.Dispose();
            base.Dispose(disposing);
        }
    }
}
