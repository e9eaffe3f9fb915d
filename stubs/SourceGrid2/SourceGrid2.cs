// Stand-in for the SourceGrid2 grid library, with what frmNewSearch of 004_OBVATOR uses of it: a WinForms control
// that holds cell objects and draws them.
// - Grid: Redim(rows, cols), ColumnsCount, RowsCount, Rows.Insert(i) (an empty row), Rows[i].Height, Columns[i].Width
//   and AutoSizeMode, the indexer grid[r, c] (the cell object at r, c; null where none was set), FixedRows and
//   FixedColumns (they stay in place while the rest scrolls by whole rows and columns), AutoSizeAll() (fits every row
//   and every column whose AutoSizeMode is not None to its cells, at least AutoSizeMinWidth/AutoSizeMinHeight), and
//   MouseCellPosition (the cell under the mouse, Position.Empty off the cells; it keeps the last cell while a context
//   menu is open). A left click on a ColumnHeader whose EnableSort is set sorts the rows below the fixed ones by that
//   column (numbers as numbers), again for the other direction, unless CustomSort is set.
// - Cells.Real.Cell (Value, VisualModel), ColumnHeader (EnableSort, WordWrap) and RowHeader; VisualModels.Common
//   (Image, drawn at the left of the cell before its text).
// - The designer settings AutoStretchColumnsToFitWidth, AutoStretchRowsToFitHeight, ContextMenuStyle, FocusStyle,
//   GridToolTipActive and SpecialKeys are kept; the callers set them to their plain values (no stretching, no menu or
//   tooltip of the grid's own, plain keys), which is what the grid does.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Globalization;
using System.Windows.Forms;

namespace SourceGrid2
{
    /// <summary>
    /// A left click on a plain cell below the fixed rows and columns only marks it as the one
    /// focused cell, drawn in the highlight colours, and no key moves that focus. This is less than
    /// SourceGrid2, whose cells can carry editors and whose grid keeps a selection of cells and
    /// moves the focus with the keyboard. Nothing here edits a value in place or selects a range.
    /// </summary>
    public enum AutoSizeMode { None = 0, EnableAutoSize = 1 }

    public enum ContextMenuStyle { None = 0 }

    public enum FocusStyle { None = 0 }

    public enum GridSpecialKeys { Default = 0 }

    public struct Position
    {
        public static readonly Position Empty = new Position(-1, -1);

        public Position(int row, int column)
        {
            Row = row;
            Column = column;
        }

        public int Row { get; }
        public int Column { get; }
    }

    public class RowInfo
    {
        private readonly Grid _grid;
        private int _height;

        internal RowInfo(Grid grid, int height)
        {
            _grid = grid;
            _height = height;
        }

        public int Height
        {
            get { return _height; }
            set { _height = value; _grid.LayoutChanged(); }
        }
    }

    public class ColumnInfo
    {
        private readonly Grid _grid;
        private int _width;

        internal ColumnInfo(Grid grid, int width)
        {
            _grid = grid;
            _width = width;
        }

        public int Width
        {
            get { return _width; }
            set { _width = value; _grid.LayoutChanged(); }
        }

        public AutoSizeMode AutoSizeMode { get; set; } = AutoSizeMode.EnableAutoSize;
    }

    public class RowInfoCollection
    {
        private readonly Grid _grid;

        internal RowInfoCollection(Grid grid) { _grid = grid; }

        public int Count => _grid.RowsCount;

        public RowInfo this[int index] => _grid.RowInfos[index];

        /// <summary>Inserts an empty row at index (0 to Count).</summary>
        public void Insert(int index) => _grid.InsertRow(index);
    }

    public class ColumnInfoCollection
    {
        private readonly Grid _grid;

        internal ColumnInfoCollection(Grid grid) { _grid = grid; }

        public int Count => _grid.ColumnsCount;

        public ColumnInfo this[int index] => _grid.ColumnInfos[index];
    }

    public class Grid : Control
    {
        private readonly List<Cells.Real.Cell[]> _cells = new List<Cells.Real.Cell[]>();
        internal readonly List<RowInfo> RowInfos = new List<RowInfo>();
        internal readonly List<ColumnInfo> ColumnInfos = new List<ColumnInfo>();
        private int _top, _left;
        private Position _focus = Position.Empty;
        private int _sortColumn = -1;
        private bool _sortAscending;
        private bool _settingBars;
        private readonly VScrollBar _vScroll = new VScrollBar { Visible = false };
        private readonly HScrollBar _hScroll = new HScrollBar { Visible = false };

        public Grid()
        {
            SetStyle(ControlStyles.OptimizedDoubleBuffer | ControlStyles.AllPaintingInWmPaint | ControlStyles.UserPaint |
                     ControlStyles.ResizeRedraw | ControlStyles.Selectable, true);
            Rows = new RowInfoCollection(this);
            Columns = new ColumnInfoCollection(this);
            _vScroll.ValueChanged += (s, e) => { if (!_settingBars) ScrollTo(_vScroll.Value, _left); };
            _hScroll.ValueChanged += (s, e) => { if (!_settingBars) ScrollTo(_top, _hScroll.Value); };
            Controls.Add(_vScroll);
            Controls.Add(_hScroll);
        }

        public RowInfoCollection Rows { get; }
        public ColumnInfoCollection Columns { get; }
        public int RowsCount => _cells.Count;
        public Position MouseCellPosition { get; private set; } = Position.Empty;

        public int FixedRows { get; set; }
        public int FixedColumns { get; set; }
        public int AutoSizeMinHeight { get; set; } = 10;
        public int AutoSizeMinWidth { get; set; } = 10;
        public bool AutoStretchColumnsToFitWidth { get; set; }
        public bool AutoStretchRowsToFitHeight { get; set; }
        public ContextMenuStyle ContextMenuStyle { get; set; }
        public bool CustomSort { get; set; }
        public FocusStyle FocusStyle { get; set; }
        public bool GridToolTipActive { get; set; }
        public GridSpecialKeys SpecialKeys { get; set; }

        public int ColumnsCount
        {
            get { return ColumnInfos.Count; }
            set
            {
                if (value < 0) throw new ArgumentOutOfRangeException(nameof(value));
                while (ColumnInfos.Count < value) ColumnInfos.Add(new ColumnInfo(this, DefaultColumnWidth));
                if (ColumnInfos.Count > value) ColumnInfos.RemoveRange(value, ColumnInfos.Count - value);
                for (int r = 0; r < _cells.Count; r++)
                {
                    var row = _cells[r];
                    Array.Resize(ref row, value);
                    _cells[r] = row;
                }
                LayoutChanged();
            }
        }

        public Cells.Real.Cell this[int row, int column]
        {
            get
            {
                Check(row, column);
                return _cells[row][column];
            }
            set
            {
                Check(row, column);
                _cells[row][column] = value;
                Invalidate();
            }
        }

        /// <summary>Makes the grid rows by cols, keeping the cells that still fit.</summary>
        public void Redim(int rows, int cols)
        {
            if (rows < 0) throw new ArgumentOutOfRangeException(nameof(rows));
            ColumnsCount = cols;
            while (_cells.Count > rows)
            {
                _cells.RemoveAt(_cells.Count - 1);
                RowInfos.RemoveAt(RowInfos.Count - 1);
            }
            while (_cells.Count < rows) InsertRow(_cells.Count);
            _focus = Position.Empty;
            _sortColumn = -1;
            LayoutChanged();
        }

        internal void InsertRow(int index)
        {
            if (index < 0 || index > _cells.Count) throw new ArgumentOutOfRangeException(nameof(index));
            _cells.Insert(index, new Cells.Real.Cell[ColumnInfos.Count]);
            RowInfos.Insert(index, new RowInfo(this, DefaultRowHeight));
            LayoutChanged();
        }

        /// <summary>Fits each row, and each column whose AutoSizeMode is not None, to the cells it holds.</summary>
        public void AutoSizeAll()
        {
            using (var bmp = new Bitmap(1, 1))
            using (var g = Graphics.FromImage(bmp))
            {
                var widths = new int[ColumnInfos.Count];
                var heights = new int[_cells.Count];
                for (int r = 0; r < _cells.Count; r++)
                    for (int c = 0; c < ColumnInfos.Count; c++)
                    {
                        Size s = Measure(g, _cells[r][c]);
                        widths[c] = Math.Max(widths[c], s.Width);
                        heights[r] = Math.Max(heights[r], s.Height);
                    }
                for (int c = 0; c < ColumnInfos.Count; c++)
                    if (ColumnInfos[c].AutoSizeMode != AutoSizeMode.None)
                        ColumnInfos[c].Width = Math.Max(AutoSizeMinWidth, widths[c]);
                for (int r = 0; r < _cells.Count; r++)
                    RowInfos[r].Height = Math.Max(AutoSizeMinHeight, heights[r]);
            }
            LayoutChanged();
        }

        private Size Measure(Graphics g, Cells.Real.Cell cell)
        {
            if (cell == null) return Size.Empty;
            string text = cell.DisplayText;
            Size s = text.Length == 0 ? Size.Empty : Size.Ceiling(g.MeasureString(text, Font));
            Image image = cell.VisualModel?.Image;
            int w = s.Width + (image?.Width ?? 0), h = Math.Max(s.Height, image?.Height ?? 0);
            return new Size(w + 6, h + 4);
        }

        private int DefaultRowHeight => Font.Height + 6;
        private const int DefaultColumnWidth = 80;

        private void Check(int row, int column)
        {
            if (row < 0 || row >= _cells.Count || column < 0 || column >= ColumnInfos.Count)
                throw new ArgumentOutOfRangeException(nameof(row), "Invalid position " + row + ", " + column);
        }

        // ---- Layout and scrolling (whole rows and columns; the fixed ones stay) ----

        private IEnumerable<int> ShownRows()
        {
            for (int r = 0; r < _cells.Count; r++)
                if (r < FixedRows || r >= _top) yield return r;
        }

        private IEnumerable<int> ShownColumns()
        {
            for (int c = 0; c < ColumnInfos.Count; c++)
                if (c < FixedColumns || c >= _left) yield return c;
        }

        internal void LayoutChanged()
        {
            UpdateScrollBars();
            Invalidate();
        }

        private static int FitFromEnd(IList<int> sizes, int fixedCount, int space)
        {
            int used = 0, n = 0;
            for (int i = 0; i < Math.Min(fixedCount, sizes.Count); i++) used += sizes[i];
            for (int i = sizes.Count - 1; i >= fixedCount; i--)
            {
                used += sizes[i];
                if (used > space && n > 0) break;
                n++;
            }
            return n;
        }

        private void UpdateScrollBars()
        {
            var heights = RowInfos.ConvertAll(r => r.Height);
            var widths = ColumnInfos.ConvertAll(c => c.Width);
            int w = ClientSize.Width, h = ClientSize.Height, allW = 0, allH = 0;
            widths.ForEach(x => allW += x);
            heights.ForEach(x => allH += x);
            bool needV = allH > h, needH = allW > w;
            if (needV) w -= _vScroll.Width;
            if (!needH && allW > w) needH = true;
            if (needH) h -= _hScroll.Height;
            if (!needV && allH > h) { needV = true; w -= _vScroll.Width; }
            int fitRows = FitFromEnd(heights, FixedRows, h), fitCols = FitFromEnd(widths, FixedColumns, w);
            _top = needV ? Math.Max(FixedRows, Math.Min(_top, _cells.Count - fitRows)) : FixedRows;
            _left = needH ? Math.Max(FixedColumns, Math.Min(_left, ColumnInfos.Count - fitCols)) : FixedColumns;
            _settingBars = true;
            _vScroll.Visible = needV;
            _hScroll.Visible = needH;
            if (needV)
            {
                _vScroll.SetBounds(ClientSize.Width - _vScroll.Width, 0, _vScroll.Width, h);
                SetScroll(_vScroll, FixedRows, _cells.Count - 1, Math.Max(1, fitRows), _top);
            }
            if (needH)
            {
                _hScroll.SetBounds(0, ClientSize.Height - _hScroll.Height, w, _hScroll.Height);
                SetScroll(_hScroll, FixedColumns, ColumnInfos.Count - 1, Math.Max(1, fitCols), _left);
            }
            _settingBars = false;
        }

        private static void SetScroll(ScrollBar bar, int min, int max, int page, int value)
        {
            bar.Minimum = min;
            bar.Maximum = Math.Max(min, max);
            bar.LargeChange = page;
            bar.SmallChange = 1;
            bar.Value = Math.Max(bar.Minimum, Math.Min(value, bar.Maximum));
        }

        private void ScrollTo(int top, int left)
        {
            if (top == _top && left == _left) return;
            _top = top;
            _left = left;
            LayoutChanged();
        }

        protected override void OnResize(EventArgs e)
        {
            base.OnResize(e);
            UpdateScrollBars();
        }

        // ---- Mouse ----

        private Position HitTest(Point p)
        {
            int row = -1, col = -1, y = 0, x = 0;
            foreach (int r in ShownRows())
            {
                y += RowInfos[r].Height;
                if (p.Y < y) { row = r; break; }
            }
            foreach (int c in ShownColumns())
            {
                x += ColumnInfos[c].Width;
                if (p.X < x) { col = c; break; }
            }
            return row < 0 || col < 0 ? Position.Empty : new Position(row, col);
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            MouseCellPosition = HitTest(e.Location);
            base.OnMouseMove(e);
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            if (CanFocus && !Focused) Focus();
            MouseCellPosition = HitTest(e.Location);
            Position p = MouseCellPosition;
            if (e.Button == MouseButtons.Left && p.Row >= 0)
            {
                if (_cells[p.Row][p.Column] is Cells.Real.ColumnHeader header && header.EnableSort && !CustomSort)
                    Sort(p.Column);
                else if (p.Row >= FixedRows && p.Column >= FixedColumns)
                {
                    _focus = p;
                    Invalidate();
                }
            }
            base.OnMouseDown(e);
        }

        protected override void OnMouseWheel(MouseEventArgs e)
        {
            base.OnMouseWheel(e);
            if (_vScroll.Visible)
                ScrollTo(Math.Max(_vScroll.Minimum, Math.Min(_top - Math.Sign(e.Delta) * 3, _vScroll.Maximum - _vScroll.LargeChange + 1)), _left);
        }

        /// <summary>Sorts the rows below the fixed ones by one column, ascending first, then the other way.</summary>
        private void Sort(int column)
        {
            _sortAscending = column != _sortColumn || !_sortAscending;
            _sortColumn = column;
            int first = FixedRows;
            if (first >= _cells.Count) return;
            var rows = new List<KeyValuePair<Cells.Real.Cell[], RowInfo>>();
            for (int r = first; r < _cells.Count; r++) rows.Add(new KeyValuePair<Cells.Real.Cell[], RowInfo>(_cells[r], RowInfos[r]));
            var keys = rows.ConvertAll(row => row.Key[column]?.DisplayText ?? "");
            var order = new List<int>();
            for (int i = 0; i < rows.Count; i++) order.Add(i);
            order.Sort((a, b) =>
            {
                int cmp = CompareValues(keys[a], keys[b]);
                if (cmp == 0) cmp = a.CompareTo(b);
                return _sortAscending ? cmp : (cmp == 0 ? 0 : -cmp);
            });
            for (int i = 0; i < order.Count; i++)
            {
                _cells[first + i] = rows[order[i]].Key;
                RowInfos[first + i] = rows[order[i]].Value;
            }
            _focus = Position.Empty;
            Invalidate();
        }

        private static int CompareValues(string a, string b)
        {
            double x, y;
            bool nx = double.TryParse(a, NumberStyles.Any, CultureInfo.CurrentCulture, out x);
            bool ny = double.TryParse(b, NumberStyles.Any, CultureInfo.CurrentCulture, out y);
            if (nx && ny) return x.CompareTo(y);
            if (nx != ny) return nx ? -1 : 1;
            return string.Compare(a, b, StringComparison.CurrentCulture);
        }

        // ---- Drawing ----

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            Graphics g = e.Graphics;
            using (var back = new SolidBrush(BackColor)) g.FillRectangle(back, ClientRectangle);
            int right = ClientSize.Width - (_vScroll.Visible ? _vScroll.Width : 0);
            int bottom = ClientSize.Height - (_hScroll.Visible ? _hScroll.Height : 0);
            int y = 0;
            foreach (int r in ShownRows())
            {
                if (y >= bottom) break;
                int h = RowInfos[r].Height;
                if (h <= 0) continue;
                int x = 0;
                foreach (int c in ShownColumns())
                {
                    if (x >= right) break;
                    int w = ColumnInfos[c].Width;
                    if (w <= 0) continue;
                    DrawCell(g, _cells[r][c], new Rectangle(x, y, w, h), r == _focus.Row && c == _focus.Column);
                    x += w;
                }
                y += h;
            }
        }

        private void DrawCell(Graphics g, Cells.Real.Cell cell, Rectangle box, bool focused)
        {
            bool header = cell is Cells.Real.ColumnHeader || cell is Cells.Real.RowHeader;
            Color back = header ? SystemColors.Control : focused ? SystemColors.Highlight : SystemColors.Window;
            using (var b = new SolidBrush(back)) g.FillRectangle(b, box);
            if (cell != null)
            {
                var oldClip = g.Clip;
                g.SetClip(box);
                int textLeft = box.X + 2;
                Image image = cell.VisualModel?.Image;
                if (image != null)
                {
                    g.DrawImage(image, box.X + 1, box.Y + (box.Height - image.Height) / 2, image.Width, image.Height);
                    textLeft += image.Width + 1;
                }
                string text = cell.DisplayText;
                if (text.Length > 0)
                {
                    bool wrap = (cell as Cells.Real.ColumnHeader)?.WordWrap ?? false;
                    using (var sf = new StringFormat(wrap ? 0 : StringFormatFlags.NoWrap) { LineAlignment = StringAlignment.Center })
                    using (var fore = new SolidBrush(focused && !header ? SystemColors.HighlightText : ForeColor))
                        g.DrawString(text, Font, fore, new RectangleF(textLeft, box.Y, box.Right - textLeft - 2, box.Height), sf);
                }
                g.Clip = oldClip;
            }
            if (header)
                ControlPaint.DrawBorder3D(g, box, Border3DStyle.RaisedInner);
            else
                using (var p = new Pen(SystemColors.ControlDark))
                {
                    g.DrawLine(p, box.Right - 1, box.Top, box.Right - 1, box.Bottom - 1);
                    g.DrawLine(p, box.Left, box.Bottom - 1, box.Right - 1, box.Bottom - 1);
                }
        }
    }
}

namespace SourceGrid2.VisualModels
{
    /// <summary>How a cell looks; the callers set only its Image.</summary>
    public class Common
    {
        public Image Image { get; set; }
    }
}

namespace SourceGrid2.Cells.Real
{
    public class Cell
    {
        public Cell() { }

        public Cell(object value) { Value = value; }

        public object Value { get; set; }

        public VisualModels.Common VisualModel { get; set; }

        internal string DisplayText => Convert.ToString(Value, CultureInfo.CurrentCulture) ?? "";
    }

    public class ColumnHeader : Cell
    {
        public ColumnHeader(object value) : base(value) { }

        public bool EnableSort { get; set; } = true;

        public bool WordWrap { get; set; }
    }

    public class RowHeader : Cell
    {
        public RowHeader(object value) : base(value) { }
    }
}
