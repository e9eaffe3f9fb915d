// Stand-in for Microsoft.Office.Interop.Excel, the COM interop of Microsoft Excel, which 004_OBVATOR and 001_3CInterface
// drive to export grids to a workbook and to read imported sheets. There is no Excel here: the workbooks are real .xls
// (or .xlsx) files handled by NPOI. Only the members those parts call exist; Cells and Range indices are 1-based.
// - Workbooks.Add() makes a new .xls workbook "BookN" with one sheet "Sheet1"; Workbooks.Add(path) starts a new workbook
//   from a template file; Workbooks.Open(path) reads a file; Workbook.Save/SaveAs write one.
// - A value put in a cell is taken as Excel takes typed input: a leading ' or a cell formatted "@" keeps text, "=..." is a
//   formula, numbers become numbers and dates (with a four-digit year) dates; anything else is text.
// - Alignment, number format, font, fill colour, borders, merging, column widths, row heights, wrapping, row insert and
//   delete, sheet copy/add/rename and frozen panes go into the file.
// - The callers fill a workbook and leave Excel open for the user with Application.Visible = True, without saving it. A
//   visible workbook is therefore written to <temp>/Excel/<workbook name>.xls when it is shown, and written again after
//   later changes once the program's message loop goes idle (Application.Idle) and when the process ends, so that file
//   holds what the user would see in Excel. WindowState, DisplayAlerts, Paste and shapes/pictures do nothing.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Reflection;
using NPOI.HSSF.UserModel;
using NPOI.SS.UserModel;
using NPOI.SS.Util;
using NPOI.XSSF.UserModel;

namespace Microsoft.Office.Interop.Excel
{
    public enum Constants { xlCenter = -4108, xlLeft = -4131, xlRight = -4152 }
    public enum XlHAlign { xlHAlignGeneral = 1, xlHAlignLeft = -4131, xlHAlignCenter = -4108, xlHAlignRight = -4152 }
    public enum XlBordersIndex { xlEdgeLeft = 7, xlEdgeTop = 8, xlEdgeBottom = 9, xlEdgeRight = 10, xlInsideVertical = 11, xlInsideHorizontal = 12 }
    public enum XlLineStyle { xlContinuous = 1, xlDash = -4115, xlDot = -4118, xlDouble = -4119, xlLineStyleNone = -4142 }
    public enum XlDirection { xlDown = -4121, xlToLeft = -4159, xlToRight = -4161, xlUp = -4162 }
    public enum XlInsertShiftDirection { xlShiftDown = -4121, xlShiftToRight = -4161 }
    public enum XlInsertFormatOrigin { xlFormatFromLeftOrAbove = 0, xlFormatFromRightOrBelow = 1 }
    public enum XlWindowState { xlMaximized = -4137, xlMinimized = -4140, xlNormal = -4143 }

    // The members of Excel's Application object (C# does not let class Application hold a member named Application).
    public class _Application
    {
        internal Workbook active;
        bool visible;

        internal _Application()
        {
            Workbooks = new Workbooks((Application)this);
            ActiveWindow = new Window((Application)this);
        }

        public Application Application { get { return (Application)this; } }
        public Workbooks Workbooks { get; private set; }
        public Window ActiveWindow { get; private set; }
        public object ActiveSheet { get { return active == null ? null : active.ActiveSheet; } }
        public Range Cells { get { return Sheet().Cells; } }
        public Range Range(object Cell1, object Cell2 = null) { return Sheet().Range(Cell1, Cell2); }
        public object Selection { get; internal set; }
        public bool DisplayAlerts { get; set; }
        public XlWindowState WindowState { get; set; }

        public bool Visible
        {
            get { return visible; }
            set
            {
                visible = value;
                if (value) foreach (var b in Workbooks.list.ToList()) b.Show();
            }
        }

        // The user closes Excel: its workbooks are dropped unsaved.
        public void Quit() { Workbooks.Close(); }

        Worksheet Sheet()
        {
            if (active == null) throw new InvalidOperationException("No workbook is open.");
            return active.ActiveSheet;
        }
    }

    public class Application : _Application { }
    public class ApplicationClass : Application { }

    public class Window
    {
        readonly Application app;
        /// <summary>
        /// One flag for the whole application, so FreezePanes reads back the last value set even
        /// after another sheet or workbook becomes active; Excel reports the active window's own
        /// state.
        /// </summary>
        bool frozen;
        internal Window(Application app) { this.app = app; }
        /// <summary>
        /// Setting SplitRow or SplitColumn splits nothing by itself here: the values take effect
        /// only when FreezePanes is set, while Excel splits the active window at once.
        /// </summary>
        public int SplitRow { get; set; }
        public int SplitColumn { get; set; }

        public bool FreezePanes
        {
            get { return frozen; }
            set
            {
                frozen = value;
                var s = (Worksheet)app.ActiveSheet;
                s.sheet.CreateFreezePane(value ? SplitColumn : 0, value ? SplitRow : 0);
                s.wb.Changed();
            }
        }
    }

    public class Workbooks
    {
        static int made;
        readonly Application app;
        internal readonly List<Workbook> list = new List<Workbook>();
        internal Workbooks(Application app) { this.app = app; }

        // Template: a file to start the new workbook from; anything else (none, True) gives an empty workbook.
        public Workbook Add(object Template = null)
        {
            var path = Template as string;
            if (path != null)
            {
                var name = BaseName(path);
                return Opened(new Workbook(app, Read(path), (name.Contains('.') ? name.Substring(0, name.LastIndexOf('.')) : name) + ++made, null));
            }
            IWorkbook book = new HSSFWorkbook();
            book.CreateSheet("Sheet1");
            return Opened(new Workbook(app, book, "Book" + ++made, null));
        }

        public Workbook Open(string Filename)
        {
            return Opened(new Workbook(app, Read(Filename), BaseName(Filename), Filename));
        }

        public void Close()
        {
            foreach (var b in list.ToList()) b.Close();
        }

        Workbook Opened(Workbook b)
        {
            list.Add(b);
            app.active = b;
            if (app.Visible) b.Show();
            return b;
        }

        // The file name of a path written with \ or /.
        internal static string BaseName(string path) { return path.Split('\\', '/').Last(); }

        static IWorkbook Read(string path)
        {
            using (var fs = new FileStream(path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
                return WorkbookFactory.Create(fs);
        }
    }

    public class Workbook
    {
        static readonly List<Workbook> shown = new List<Workbook>();
        [ThreadStatic] static bool idleHooked;
        static bool exitHooked;

        internal readonly Application app;
        internal readonly IWorkbook book;
        internal Worksheet active;
        readonly Dictionary<ISheet, Worksheet> sheets = new Dictionary<ISheet, Worksheet>();
        readonly Dictionary<string, ICellStyle> styles = new Dictionary<string, ICellStyle>();
        readonly Dictionary<string, IFont> fonts = new Dictionary<string, IFont>();
        bool dirty;

        internal Workbook(Application app, IWorkbook book, string name, string fullName)
        {
            this.app = app;
            this.book = book;
            Name = name;
            FullName = fullName;
            Worksheets = new Sheets(this);
            active = Wrap(book.GetSheetAt(book.ActiveSheetIndex));
        }

        public string Name { get; private set; }
        public string FullName { get; private set; }
        public Sheets Worksheets { get; private set; }
        public Sheets Sheets { get { return Worksheets; } }
        public Worksheet ActiveSheet { get { return active; } }

        /// <summary>
        /// A workbook never saved goes to the process's current directory under its name; Excel
        /// saves it to its default file location.
        /// </summary>
        public void Save() { SaveAs(FullName ?? Path.Combine(Environment.CurrentDirectory, FileName)); }

        public void SaveAs(object Filename)
        {
            var f = (string)Filename;
            Write(f);
            FullName = f;
            Name = Workbooks.BaseName(f);
        }

        public void Close(object SaveChanges = null, object Filename = null)
        {
            // With SaveChanges omitted the workbook is dropped unsaved; Excel asks the user
            // whether to save a changed workbook unless DisplayAlerts is False.
            if (SaveChanges is bool && (bool)SaveChanges) SaveAs(Filename as string ?? FullName ?? FileName);
            app.Workbooks.list.Remove(this);
            lock (shown) shown.Remove(this);
            if (app.active == this) app.active = app.Workbooks.list.LastOrDefault();
        }

        // Where a workbook the user is shown is kept: <temp>/Excel/<name>.xls (or .xlsx).
        internal string ShownPath { get { return Path.Combine(Path.GetTempPath(), "Excel", FileName); } }

        string FileName
        {
            get
            {
                var ext = book is HSSFWorkbook ? ".xls" : ".xlsx";
                return Name.EndsWith(ext, StringComparison.OrdinalIgnoreCase) ? Name : Name + ext;
            }
        }

        internal Worksheet Wrap(ISheet s)
        {
            Worksheet w;
            if (!sheets.TryGetValue(s, out w)) sheets[s] = w = new Worksheet(this, s);
            return w;
        }

        internal void Show()
        {
            lock (shown)
            {
                if (!shown.Contains(this)) shown.Add(this);
                if (!exitHooked)
                {
                    exitHooked = true;
                    AppDomain.CurrentDomain.ProcessExit += (s, e) => Flush();
                }
            }
            if (!idleHooked)
            {
                idleHooked = true;
                System.Windows.Forms.Application.Idle += (s, e) => Flush();
            }
            Write(ShownPath);
        }

        internal void Changed()
        {
            lock (shown) if (shown.Contains(this)) dirty = true;
        }

        static void Flush()
        {
            Workbook[] due;
            lock (shown) due = shown.Where(b => b.dirty).ToArray();
            foreach (var b in due) b.Write(b.ShownPath);
        }

        void Write(string path)
        {
            dirty = false;
            var dir = Path.GetDirectoryName(Path.GetFullPath(path));
            Directory.CreateDirectory(dir);
            int a = book.GetSheetIndex(active.sheet);
            for (int i = 0; i < book.NumberOfSheets; i++) book.GetSheetAt(i).IsSelected = i == a;
            book.SetActiveSheet(a);
            using (var fs = new FileStream(path, FileMode.Create, FileAccess.Write)) book.Write(fs);
        }

        // A style like s with one change; the same change of the same style gives the same new style.
        internal ICellStyle Restyle(ICellStyle s, string key, Action<ICellStyle> change)
        {
            ICellStyle n;
            key = s.Index + "|" + key;
            if (!styles.TryGetValue(key, out n))
            {
                n = book.CreateCellStyle();
                n.CloneStyleFrom(s);
                change(n);
                styles[key] = n;
            }
            return n;
        }

        internal IFont Refont(IFont f, string key, Action<IFont> change)
        {
            IFont n;
            key = f.Index + "|" + key;
            if (!fonts.TryGetValue(key, out n))
            {
                n = book.CreateFont();
                n.FontName = f.FontName;
                n.FontHeight = f.FontHeight;
                n.IsBold = f.IsBold;
                n.IsItalic = f.IsItalic;
                n.IsStrikeout = f.IsStrikeout;
                n.Underline = f.Underline;
                n.Color = f.Color;
                n.TypeOffset = f.TypeOffset;
                n.Charset = f.Charset;
                change(n);
                fonts[key] = n;
            }
            return n;
        }
    }

    public class Sheets
    {
        readonly Workbook wb;
        internal Sheets(Workbook wb) { this.wb = wb; }

        public int Count { get { return wb.book.NumberOfSheets; } }

        public Worksheet this[object Index]
        {
            get
            {
                var name = Index as string;
                int i = name != null ? wb.book.GetSheetIndex(name) : Convert.ToInt32(Index) - 1;
                if (i < 0 || i >= wb.book.NumberOfSheets) throw new ArgumentException("No sheet " + Index + ".");
                return wb.Wrap(wb.book.GetSheetAt(i));
            }
        }

        // A new empty sheet "SheetN" before Before, after After, or else before the active sheet; it becomes active.
        public Worksheet Add(object Before = null, object After = null)
        {
            int n = wb.book.NumberOfSheets + 1;
            while (wb.book.GetSheetIndex("Sheet" + n) >= 0) n++;
            var s = wb.book.CreateSheet("Sheet" + n);
            wb.book.SetSheetOrder(s.SheetName, Worksheet.Position(wb, Before, After));
            var w = wb.Wrap(s);
            w.Activate();
            wb.Changed();
            return w;
        }
    }

    // The members of a worksheet, as in the interop's _Worksheet interface; Worksheet is the object the callers hold.
    public class _Worksheet
    {
        internal readonly Workbook wb;
        internal readonly ISheet sheet;

        internal _Worksheet(Workbook wb, ISheet sheet)
        {
            this.wb = wb;
            this.sheet = sheet;
        }

        internal int MaxRow { get { return wb.book.SpreadsheetVersion.MaxRows; } }
        internal int MaxCol { get { return wb.book.SpreadsheetVersion.MaxColumns; } }

        public string Name
        {
            get { return sheet.SheetName; }
            set
            {
                wb.book.SetSheetName(wb.book.GetSheetIndex(sheet), value);
                wb.Changed();
            }
        }

        public Range Cells { get { return new Range(this, 1, 1, MaxRow, MaxCol, Excel.Range.Kind.Cells); } }
        public Range Rows { get { return new Range(this, 1, 1, MaxRow, MaxCol, Excel.Range.Kind.Rows); } }
        public Shapes Shapes { get { return new Shapes(wb.app); } }

        // Cell1: an address ("A1", "A1:P2") or a range; Cell2: the opposite corner.
        public Range Range(object Cell1, object Cell2 = null)
        {
            var a = Corner(Cell1);
            var b = Cell2 == null || Cell2 is Missing ? a : Corner(Cell2);
            return new Range(this, Math.Min(a[0], b[0]), Math.Min(a[1], b[1]), Math.Max(a[2], b[2]), Math.Max(a[3], b[3]), Excel.Range.Kind.Cells);
        }

        public void Activate()
        {
            wb.active = (Worksheet)this;
            wb.app.active = wb;
        }

        // A copy of the sheet ("Name (2)") before Before or after After; the copy becomes active.
        public void Copy(object Before = null, object After = null)
        {
            // With neither Before nor After the copy stays in this workbook at the active sheet's
            // place; Excel puts it in a new workbook of its own.
            int pos = Worksheet.Position(wb, Before, After);
            var c = wb.book.CloneSheet(wb.book.GetSheetIndex(sheet));
            wb.book.SetSheetOrder(c.SheetName, pos);
            wb.Wrap(c).Activate();
            wb.Changed();
        }

        public void Paste(object Destination = null, object Link = null) { }

        int[] Corner(object o)
        {
            var r = o as Range;
            if (r != null) return new[] { r.r1, r.c1, r.r2, r.c2 };
            var parts = ((string)o).Replace("$", "").Split(':');
            var a = CellReference(parts[0]);
            var b = parts.Length > 1 ? CellReference(parts[1]) : a;
            return new[] { a[0], a[1], b[0], b[1] };
        }

        static int[] CellReference(string s)
        {
            var c = new CellReference(s.Trim());
            return new[] { c.Row + 1, c.Col + 1 };
        }
    }

    public class Worksheet : _Worksheet
    {
        internal Worksheet(Workbook wb, ISheet sheet) : base(wb, sheet) { }

        // The 0-based place a sheet goes to: before Before, after After, else where the active sheet is.
        internal static int Position(Workbook wb, object Before, object After)
        {
            var b = Before as Worksheet;
            var a = After as Worksheet;
            if (b != null) return wb.book.GetSheetIndex(b.sheet);
            if (a != null) return wb.book.GetSheetIndex(a.sheet) + 1;
            return wb.book.GetSheetIndex(wb.active.sheet);
        }
    }

    public class Range
    {
        internal enum Kind { Cells, Rows }

        internal readonly _Worksheet ws;
        internal readonly int r1, c1, r2, c2;
        readonly Kind kind;

        internal Range(_Worksheet ws, int r1, int c1, int r2, int c2, Kind kind)
        {
            this.ws = ws;
            this.r1 = r1;
            this.c1 = c1;
            this.r2 = r2;
            this.c2 = c2;
            this.kind = kind;
        }

        IWorkbook Book { get { return ws.wb.book; } }
        ISheet Sheet { get { return ws.sheet; } }
        bool WholeRows { get { return c1 == 1 && c2 >= ws.MaxCol; } }
        bool WholeColumns { get { return r1 == 1 && r2 >= ws.MaxRow; } }

        // Cells(row, column) of the range; with one index, a row of a Rows range or the n-th cell left to right.
        public object this[object RowIndex, object ColumnIndex = null]
        {
            get { return At(RowIndex, ColumnIndex); }
            set { At(RowIndex, ColumnIndex).Value = value; }
        }

        Range At(object RowIndex, object ColumnIndex)
        {
            int i = Convert.ToInt32(RowIndex);
            if (ColumnIndex == null || ColumnIndex is Missing)
            {
                if (kind == Kind.Rows) return new Range(ws, r1 + i - 1, 1, r1 + i - 1, ws.MaxCol, Kind.Cells);
                int w = c2 - c1 + 1;
                return Cell(r1 + (i - 1) / w, c1 + (i - 1) % w);
            }
            var letters = ColumnIndex as string;
            int c = letters != null && !letters.All(char.IsDigit) ? CellReference.ConvertColStringToIndex(letters) + 1 : Convert.ToInt32(ColumnIndex);
            return Cell(r1 + i - 1, c1 + c - 1);
        }

        Range Cell(int r, int c) { return new Range(ws, r, c, r, c, Kind.Cells); }

        public Range Cells { get { return new Range(ws, r1, c1, r2, c2, Kind.Cells); } }
        public Range EntireColumn { get { return new Range(ws, 1, c1, ws.MaxRow, c2, Kind.Cells); } }

        public object Value
        {
            get
            {
                if (r1 == r2 && c1 == c2) return Values.Get(Find(r1, c1));
                var a = Array.CreateInstance(typeof(object), new[] { r2 - r1 + 1, c2 - c1 + 1 }, new[] { 1, 1 });
                for (int r = r1; r <= r2; r++)
                    for (int c = c1; c <= c2; c++) a.SetValue(Values.Get(Find(r, c)), r - r1 + 1, c - c1 + 1);
                return a;
            }
            set
            {
                var src = value as Range;
                if (src != null) value = src.Value;
                // An array is not spread over the cells as Excel spreads it: each target cell gets
                // the same value, here the array's ToString text.
                foreach (var c in Targets()) Values.Put(ws.wb, c, value);
                ws.wb.Changed();
            }
        }

        /// <summary>
        /// The formula comes back in A1 notation and is read in A1 notation when set, since
        /// assignment goes through Value; Excel uses R1C1 notation here (=R[-1]C).
        /// </summary>
        public object FormulaR1C1
        {
            get { return Values.Entered(Find(r1, c1)); }
            set { Value = value; }
        }

        public string Text { get { return Values.Shown(Find(r1, c1)); } }

        public object HorizontalAlignment
        {
            get { return (int)Values.ExcelAlign(First().Alignment); }
            set
            {
                var a = Values.HAlign(Convert.ToInt32(value));
                Restyle("ha" + a, s => s.Alignment = a);
            }
        }

        public object VerticalAlignment
        {
            get { return (int)Values.ExcelVAlign(First().VerticalAlignment); }
            set
            {
                var a = Values.VAlign(Convert.ToInt32(value));
                Restyle("va" + a, s => s.VerticalAlignment = a);
            }
        }

        public object NumberFormatLocal
        {
            get { return First().GetDataFormatString(); }
            set
            {
                // The code is stored as given, so NumberFormatLocal acts as NumberFormat does;
                // Excel reads it in the format language of the user's locale.
                var f = Book.CreateDataFormat().GetFormat(Convert.ToString(value));
                Restyle("nf" + f, s => s.DataFormat = f);
            }
        }

        public object WrapText
        {
            get { return First().WrapText; }
            set
            {
                var w = Convert.ToBoolean(value);
                Restyle("wrap" + w, s => s.WrapText = w);
            }
        }

        public Font Font { get { return new Font(this); } }
        public Interior Interior { get { return new Interior(this); } }
        public Borders Borders { get { return new Borders(this); } }
        /// <summary>
        /// Start and Length are ignored, so the font change reaches the whole text of every cell;
        /// Excel changes only those characters.
        /// </summary>
        public Characters Characters(object Start = null, object Length = null) { return new Characters(this); }

        public object ColumnWidth
        {
            get { return Sheet.GetColumnWidth(c1 - 1) / 256.0; }
            set
            {
                // A width over 255 is cut to 255; Excel refuses it with an error.
                int w = (int)Math.Round(Convert.ToDouble(value) * 256);
                for (int c = c1; c <= Math.Min(c2, ws.MaxCol); c++) Sheet.SetColumnWidth(c - 1, Math.Min(w, 255 * 256));
                ws.wb.Changed();
            }
        }

        public object RowHeight
        {
            get { return Row(r1, false) == null ? Sheet.DefaultRowHeightInPoints : Row(r1, false).HeightInPoints; }
            set
            {
                float h = Convert.ToSingle(value);
                foreach (var r in Rows(true)) r.HeightInPoints = h;
                ws.wb.Changed();
            }
        }

        public object MergeCells
        {
            get { return Sheet.MergedRegions.Any(m => m.FirstRow <= r1 - 1 && m.LastRow >= r2 - 1 && m.FirstColumn <= c1 - 1 && m.LastColumn >= c2 - 1); }
            set
            {
                if (Convert.ToBoolean(value)) Merge();
                else Unmerge();
            }
        }

        // One merged cell over the range (Across: one per row); merged areas it overlaps are undone first.
        public void Merge(object Across = null)
        {
            Unmerge();
            bool across = Across != null && !(Across is Missing) && Convert.ToBoolean(Across);
            if (across)
            {
                if (c1 != c2)
                    for (int r = r1; r <= r2; r++) Sheet.AddMergedRegion(new CellRangeAddress(r - 1, r - 1, c1 - 1, c2 - 1));
            }
            else if (r1 != r2 || c1 != c2) Sheet.AddMergedRegion(new CellRangeAddress(r1 - 1, r2 - 1, c1 - 1, c2 - 1));
            ws.wb.Changed();
        }

        void Unmerge()
        {
            for (int i = Sheet.NumMergedRegions - 1; i >= 0; i--)
            {
                var m = Sheet.GetMergedRegion(i);
                if (m.FirstRow <= r2 - 1 && m.LastRow >= r1 - 1 && m.FirstColumn <= c2 - 1 && m.LastColumn >= c1 - 1) Sheet.RemoveMergedRegion(i);
            }
            ws.wb.Changed();
        }

        // Widths fitted to the columns' contents.
        public void AutoFit()
        {
            // Column widths are fitted whatever the range; Excel fits row heights for whole rows
            // and fails on a range that is neither whole rows nor whole columns.
            int last = Rows(false).Select(r => (int)r.LastCellNum).DefaultIfEmpty(0).Max();
            for (int c = c1; c <= Math.Min(c2, last); c++) Sheet.AutoSizeColumn(c - 1);
            ws.wb.Changed();
        }

        // Inserts as many whole rows as the range has above it; the new rows take the format of the row above, or of the
        // row below with xlFormatFromRightOrBelow.
        public void Insert(object Shift = null, object CopyOrigin = null)
        {
            // Shift is ignored and whole rows are always inserted; for a range short of whole rows
            // Excel moves only its own columns down, or its cells right with xlShiftToRight.
            int n = r2 - r1 + 1, first = r1 - 1;
            if (first <= Sheet.LastRowNum) Sheet.ShiftRows(first, Sheet.LastRowNum, n, true, false);
            bool below = CopyOrigin != null && !(CopyOrigin is Missing) && Convert.ToInt32(CopyOrigin) == (int)XlInsertFormatOrigin.xlFormatFromRightOrBelow;
            var from = Sheet.GetRow(below ? first + n : first - 1);
            if (from != null)
                for (int r = first; r < first + n; r++)
                {
                    var row = Sheet.GetRow(r) ?? Sheet.CreateRow(r);
                    row.Height = from.Height;
                    foreach (var c in from.Cells) (row.GetCell(c.ColumnIndex) ?? row.CreateCell(c.ColumnIndex)).CellStyle = c.CellStyle;
                }
            ws.wb.Changed();
        }

        // Deletes the range's cells; the cells below move up (whole rows when the range spans every used column).
        public void Delete(object Shift = null)
        {
            // Shift is ignored and cells always move up; Excel moves the cells to the right of the
            // range leftwards with xlShiftToLeft.
            int n = r2 - r1 + 1, last = Sheet.LastRowNum;
            int used = Rows(false).Select(r => (int)r.LastCellNum).DefaultIfEmpty(0).Max();
            if (c1 == 1 && c2 >= used)
            {
                Unmerge();
                for (int r = r1 - 1; r <= Math.Min(r2 - 1, last); r++)
                {
                    var row = Sheet.GetRow(r);
                    if (row != null) Sheet.RemoveRow(row);
                }
                if (r2 <= last) Sheet.ShiftRows(r2, last, -n, true, false);
            }
            else
            {
                for (int r = r1; r <= last + 1; r++)
                    for (int c = c1; c <= c2; c++)
                    {
                        var dst = Find(r, c);
                        var src = Find(r + n, c);
                        if (src == null)
                        {
                            if (dst != null) dst.Row.RemoveCell(dst);
                        }
                        else Values.Copy(src, dst ?? Values.Make(Sheet, r, c));
                    }
            }
            ws.wb.Changed();
        }

        // The cells a change of value or format goes to: all of them, or only those that exist for whole rows or columns.
        IEnumerable<ICell> Targets()
        {
            // Formats set on whole rows or columns here reach only cells that already exist, so
            // cells filled later keep the default style; in Excel a row or column format applies
            // to them too.
            if (WholeRows || WholeColumns)
            {
                foreach (var row in Rows(false))
                    foreach (var c in row.Cells.ToList())
                        if (c.ColumnIndex >= c1 - 1 && c.ColumnIndex <= c2 - 1) yield return c;
                yield break;
            }
            for (int r = r1; r <= r2; r++)
                for (int c = c1; c <= c2; c++) yield return Find(r, c) ?? Values.Make(Sheet, r, c);
        }

        IEnumerable<IRow> Rows(bool create)
        {
            for (int r = r1 - 1; r <= Math.Min(r2 - 1, create && !WholeColumns ? r2 - 1 : Sheet.LastRowNum); r++)
            {
                var row = Sheet.GetRow(r) ?? (create ? Sheet.CreateRow(r) : null);
                if (row != null) yield return row;
            }
        }

        IRow Row(int r, bool create) { return Sheet.GetRow(r - 1) ?? (create ? Sheet.CreateRow(r - 1) : null); }

        ICell Find(int r, int c)
        {
            var row = Sheet.GetRow(r - 1);
            return row == null ? null : row.GetCell(c - 1);
        }

        /// <summary>
        /// The format getters read this one cell, or the workbook's default style when the cell
        /// does not exist; Excel returns Null for a range whose cells differ.
        /// </summary>
        ICellStyle First()
        {
            var c = Find(r1, c1);
            return c != null ? c.CellStyle : Book.GetCellStyleAt(0);
        }

        internal void Restyle(string key, Action<ICellStyle> change)
        {
            foreach (var c in Targets()) c.CellStyle = ws.wb.Restyle(c.CellStyle, key, change);
            ws.wb.Changed();
        }

        internal void Refont(string key, Action<IFont> change)
        {
            Restyle("font" + key, s => s.SetFont(ws.wb.Refont(s.GetFont(Book), key, change)));
        }

        internal IFont FirstFont { get { return First().GetFont(Book); } }

        // Lines on the given edges of the range (inside edges: between its cells), or round every cell (index null).
        internal void Line(XlBordersIndex? index, object style)
        {
            var b = Values.Line(Convert.ToInt32(style));
            foreach (var c in Targets())
            {
                int r = c.RowIndex + 1, k = c.ColumnIndex + 1;
                bool all = index == null;
                bool left = all || index == XlBordersIndex.xlEdgeLeft && k == c1 || index == XlBordersIndex.xlInsideVertical && k > c1;
                bool right = all || index == XlBordersIndex.xlEdgeRight && k == c2 || index == XlBordersIndex.xlInsideVertical && k < c2;
                bool top = all || index == XlBordersIndex.xlEdgeTop && r == r1 || index == XlBordersIndex.xlInsideHorizontal && r > r1;
                bool bottom = all || index == XlBordersIndex.xlEdgeBottom && r == r2 || index == XlBordersIndex.xlInsideHorizontal && r < r2;
                if (!(left || right || top || bottom)) continue;
                c.CellStyle = ws.wb.Restyle(c.CellStyle, "line" + left + right + top + bottom + b, s =>
                {
                    if (left) s.BorderLeft = b;
                    if (right) s.BorderRight = b;
                    if (top) s.BorderTop = b;
                    if (bottom) s.BorderBottom = b;
                });
            }
            ws.wb.Changed();
        }

        // Fill colour given as Excel gives it: red + green * 256 + blue * 65536.
        internal void Fill(int bgr)
        {
            byte red = (byte)(bgr & 0xFF), green = (byte)((bgr >> 8) & 0xFF), blue = (byte)((bgr >> 16) & 0xFF);
            var hssf = Book as HSSFWorkbook;
            // In an .xls workbook the nearest colour already in the palette is used, so the fill
            // can differ from the one asked for; Excel keeps the exact colour.
            short index = hssf != null ? hssf.GetCustomPalette().FindSimilarColor(red, green, blue).Indexed : (short)0;
            Restyle("fill" + (bgr & 0xFFFFFF), s =>
            {
                if (hssf != null) s.FillForegroundColor = index;
                else ((XSSFCellStyle)s).SetFillForegroundColor(new XSSFColor(new[] { red, green, blue }));
                s.FillPattern = FillPattern.SolidForeground;
            });
        }
    }

    public class Font
    {
        readonly Range range;
        internal Font(Range range) { this.range = range; }

        public object Bold
        {
            get { return range.FirstFont.IsBold; }
            set
            {
                var b = Convert.ToBoolean(value);
                range.Refont("b" + b, f => f.IsBold = b);
            }
        }

        public object Name
        {
            get { return range.FirstFont.FontName; }
            set
            {
                var n = Convert.ToString(value);
                range.Refont("n" + n, f => f.FontName = n);
            }
        }

        public object Size
        {
            get { return range.FirstFont.FontHeightInPoints; }
            set
            {
                var p = Convert.ToDouble(value);
                range.Refont("s" + p, f => f.FontHeightInPoints = p);
            }
        }
    }

    public class Characters
    {
        readonly Range range;
        internal Characters(Range range) { this.range = range; }
        public Font Font { get { return new Font(range); } }
    }

    public class Interior
    {
        readonly Range range;
        internal Interior(Range range) { this.range = range; }
        public object Color { set { range.Fill((int)(Convert.ToInt64(value) & 0xFFFFFF)); } }
    }

    public class Borders
    {
        readonly Range range;
        internal Borders(Range range) { this.range = range; }
        public Border this[XlBordersIndex Index] { get { return new Border(range, Index); } }
        public object LineStyle { set { range.Line(null, value); } }
    }

    public class Border
    {
        readonly Range range;
        readonly XlBordersIndex index;

        internal Border(Range range, XlBordersIndex index)
        {
            this.range = range;
            this.index = index;
        }

        public object LineStyle { set { range.Line(index, value); } }
    }

    // Pasted pictures are not kept, so any shape asked for is one that can be selected and moved to no effect.
    public class Shapes
    {
        readonly Application app;
        internal Shapes(Application app) { this.app = app; }
        public Shape this[object Index] { get { return new Shape(app); } }
    }

    public class Shape
    {
        readonly Application app;
        internal Shape(Application app) { this.app = app; }
        public void Select(object Replace = null) { app.Selection = new ShapeSelection(); }
    }

    public class ShapeSelection
    {
        public ShapeRange ShapeRange { get { return new ShapeRange(); } }
    }

    public class ShapeRange
    {
        public void IncrementLeft(float Increment) { }
        public void IncrementTop(float Increment) { }
    }

    // Cell values and formats the way Excel reads and shows them.
    static class Values
    {
        static readonly DataFormatter formatter = new DataFormatter(CultureInfo.CurrentCulture);

        internal static ICell Make(ISheet sheet, int r, int c)
        {
            var row = sheet.GetRow(r - 1) ?? sheet.CreateRow(r - 1);
            return row.GetCell(c - 1) ?? row.CreateCell(c - 1);
        }

        internal static void Put(Workbook wb, ICell cell, object v)
        {
            if (v == null || v is DBNull || v is Missing)
            {
                cell.SetBlank();
                return;
            }
            if (v is bool) cell.SetCellValue((bool)v);
            else if (v is DateTime) SetDate(wb, cell, (DateTime)v);
            else if (v is string) PutText(wb, cell, (string)v);
            else if (v.GetType().IsPrimitive && !(v is char) || v is decimal) cell.SetCellValue(Convert.ToDouble(v));
            else cell.SetCellValue(v.ToString());
        }

        static void PutText(Workbook wb, ICell cell, string s)
        {
            double d;
            DateTime t;
            // Thousands separators, percent and currency signs are not parsed, so "1,234" or "50%"
            // stay text, where Excel stores the numbers 1234 and 0.5.
            if (s.StartsWith("'")) cell.SetCellValue(s.Substring(1));
            else if (cell.CellStyle.GetDataFormatString() == "@" || s.Length == 0) cell.SetCellValue(s);
            else if (s.StartsWith("=") && s.Length > 1)
            {
                // A formula NPOI cannot parse is kept as text; Excel raises an error for a formula
                // it rejects.
                try { cell.SetCellFormula(s.Substring(1)); }
                catch (Exception) { cell.SetCellValue(s); }
            }
            else if (double.TryParse(s, NumberStyles.AllowLeadingSign | NumberStyles.AllowDecimalPoint | NumberStyles.AllowExponent, CultureInfo.CurrentCulture, out d))
                cell.SetCellValue(d);
            else if (System.Text.RegularExpressions.Regex.IsMatch(s, @"\d{4}") && DateTime.TryParse(s, CultureInfo.CurrentCulture, DateTimeStyles.None, out t))
                SetDate(wb, cell, t);
            else cell.SetCellValue(s);
        }

        static void SetDate(Workbook wb, ICell cell, DateTime t)
        {
            cell.SetCellValue(t);
            if (DateUtil.IsCellDateFormatted(cell)) return;
            // A fixed ISO-style format is chosen; Excel applies the short date format of the
            // user's locale, with the time when there is one.
            var fmt = t.TimeOfDay == TimeSpan.Zero ? "yyyy-mm-dd" : "yyyy-mm-dd hh:mm:ss";
            var f = wb.book.CreateDataFormat().GetFormat(fmt);
            cell.CellStyle = wb.Restyle(cell.CellStyle, "nf" + f, s => s.DataFormat = f);
        }

        // Value: Nothing for an empty cell, Double, String, Boolean or Date (a number in a date format).
        internal static object Get(ICell c)
        {
            if (c == null) return null;
            var type = c.CellType == CellType.Formula ? Evaluated(c).CellType : c.CellType;
            switch (type)
            {
                case CellType.Numeric:
                    if (DateUtil.IsCellDateFormatted(c)) return DateUtil.GetJavaDate(Number(c));
                    return Number(c);
                case CellType.String: return c.CellType == CellType.Formula ? Evaluated(c).StringValue : c.StringCellValue;
                case CellType.Boolean: return c.CellType == CellType.Formula ? Evaluated(c).BooleanValue : c.BooleanCellValue;
                // An error value such as #DIV/0! comes back as null; Excel returns its error code
                // as an Int32.
                default: return null;
            }
        }

        static double Number(ICell c) { return c.CellType == CellType.Formula ? Evaluated(c).NumberValue : c.NumericCellValue; }

        static CellValue Evaluated(ICell c) { return c.Sheet.Workbook.GetCreationHelper().CreateFormulaEvaluator().Evaluate(c); }

        // FormulaR1C1: what the formula bar shows, as text.
        internal static string Entered(ICell c)
        {
            if (c == null) return "";
            if (c.CellType == CellType.Formula) return "=" + c.CellFormula;
            var v = Get(c);
            if (v is DateTime)
            {
                var t = (DateTime)v;
                return t.ToString(t.TimeOfDay == TimeSpan.Zero ? "yyyy/M/d" : "yyyy/M/d H:mm:ss", CultureInfo.InvariantCulture);
            }
            if (v is double) return ((double)v).ToString("G15", CultureInfo.CurrentCulture);
            if (v is bool) return (bool)v ? "TRUE" : "FALSE";
            return v == null ? "" : v.ToString();
        }

        // Text: the value as the cell's format shows it.
        internal static string Shown(ICell c)
        {
            if (c == null) return "";
            return formatter.FormatCellValue(c, c.Sheet.Workbook.GetCreationHelper().CreateFormulaEvaluator());
        }

        internal static void Copy(ICell src, ICell dst)
        {
            dst.CellStyle = src.CellStyle;
            switch (src.CellType)
            {
                case CellType.Numeric: dst.SetCellValue(src.NumericCellValue); break;
                case CellType.String: dst.SetCellValue(src.StringCellValue); break;
                case CellType.Boolean: dst.SetCellValue(src.BooleanCellValue); break;
                case CellType.Formula: dst.SetCellFormula(src.CellFormula); break;
                default: dst.SetBlank(); break;
            }
        }

        internal static HorizontalAlignment HAlign(int x)
        {
            switch (x)
            {
                case -4131: return HorizontalAlignment.Left;
                case -4108: return HorizontalAlignment.Center;
                case -4152: return HorizontalAlignment.Right;
                case 5: return HorizontalAlignment.Fill;
                case -4130: return HorizontalAlignment.Justify;
                case 7: return HorizontalAlignment.CenterSelection;
                case -4117: return HorizontalAlignment.Distributed;
                default: return HorizontalAlignment.General;
            }
        }

        /// <summary>
        /// Fill, Justify, CenterSelection and Distributed come back as 1 (xlGeneral) though HAlign
        /// sets them; Excel returns 5, -4130, 7 and -4117 for them.
        /// </summary>
        internal static int ExcelAlign(HorizontalAlignment a)
        {
            switch (a)
            {
                case HorizontalAlignment.Left: return -4131;
                case HorizontalAlignment.Center: return -4108;
                case HorizontalAlignment.Right: return -4152;
                default: return 1;
            }
        }

        internal static VerticalAlignment VAlign(int x)
        {
            switch (x)
            {
                case -4160: return VerticalAlignment.Top;
                case -4108: return VerticalAlignment.Center;
                case -4130: return VerticalAlignment.Justify;
                case -4117: return VerticalAlignment.Distributed;
                default: return VerticalAlignment.Bottom;
            }
        }

        /// <summary>
        /// Justify and Distributed come back as -4107 (xlBottom); Excel returns -4130 and -4117.
        /// </summary>
        internal static int ExcelVAlign(VerticalAlignment a)
        {
            switch (a)
            {
                case VerticalAlignment.Top: return -4160;
                case VerticalAlignment.Center: return -4108;
                default: return -4107;
            }
        }

        internal static BorderStyle Line(int x)
        {
            switch (x)
            {
                case -4142: return BorderStyle.None;
                case -4115: return BorderStyle.Dashed;
                case -4118: return BorderStyle.Dotted;
                case -4119: return BorderStyle.Double;
                default: return BorderStyle.Thin;
            }
        }
    }
}
