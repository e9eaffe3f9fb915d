// Stand-in for Aspose.Cells, the paid spreadsheet library that 004_OBVATOR's frmOutWorkBack uses to export its grid
// (Workbook, Worksheets.Clear/Add, Cells(row, column).PutValue, Cells.SetColumnWidth/SetRowHeight, Pictures.Add,
// Workbook.Save). The workbook is kept in memory and Save writes a real file with NPOI: .xlsx when the name ends so,
// else .xls. Rows and columns are 0-based as in Aspose.Cells; a picture is placed over the cell it is added at.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing.Imaging;
using System.IO;
using System.Linq;
using NPOI.HSSF.UserModel;
using NPOI.SS.UserModel;
using NPOI.XSSF.UserModel;

namespace Aspose.Cells
{
    public class Workbook
    {
        public Workbook()
        {
            Worksheets = new WorksheetCollection();
            Worksheets.Add("Sheet1");
        }

        public WorksheetCollection Worksheets { get; private set; }

        public void Save(string fileName)
        {
            // Any name not ending in .xlsx gets the binary .xls format, whereas Aspose.Cells picks
            // the format from the extension, so a .csv name there gives CSV text.
            IWorkbook book = fileName.EndsWith(".xlsx", StringComparison.OrdinalIgnoreCase) ? (IWorkbook)new XSSFWorkbook() : new HSSFWorkbook();
            IDataFormat formats = book.CreateDataFormat();
            ICellStyle dates = null;
            foreach (Worksheet ws in Worksheets)
            {
                ISheet sheet = book.CreateSheet(ws.Name);
                foreach (var kv in ws.Cells.cells.OrderBy(k => k.Key.Item1).ThenBy(k => k.Key.Item2))
                {
                    object v = kv.Value.Value;
                    if (v == null || v is DBNull) continue;
                    IRow row = sheet.GetRow(kv.Key.Item1) ?? sheet.CreateRow(kv.Key.Item1);
                    ICell cell = row.CreateCell(kv.Key.Item2);
                    if (v is string) cell.SetCellValue((string)v);
                    else if (v is bool) cell.SetCellValue((bool)v);
                    else if (v is DateTime)
                    {
                        if (dates == null)
                        {
                            dates = book.CreateCellStyle();
                            dates.DataFormat = formats.GetFormat("yyyy-mm-dd hh:mm:ss");
                        }
                        cell.SetCellValue((DateTime)v);
                        cell.CellStyle = dates;
                    }
                    else if (v.GetType().IsPrimitive || v is decimal) cell.SetCellValue(Convert.ToDouble(v));
                    else cell.SetCellValue(v.ToString());
                }
                foreach (var w in ws.Cells.widths) sheet.SetColumnWidth(w.Key, (int)Math.Min(255 * 256, Math.Round(w.Value * 256)));
                foreach (var h in ws.Cells.heights) (sheet.GetRow(h.Key) ?? sheet.CreateRow(h.Key)).HeightInPoints = (float)h.Value;
                if (ws.Pictures.list.Count > 0)
                {
                    IDrawing drawing = sheet.CreateDrawingPatriarch();
                    foreach (var p in ws.Pictures.list)
                    {
                        int index = book.AddPicture(p.Png, PictureType.PNG);
                        IClientAnchor anchor = book.GetCreationHelper().CreateClientAnchor();
                        anchor.Row1 = p.Row;
                        anchor.Col1 = p.Column;
                        // The picture is stretched to fill just the one cell at Row, Column;
                        // Aspose.Cells keeps the image's own size with its top-left corner at that
                        // cell.
                        anchor.Row2 = p.Row + 1;
                        anchor.Col2 = p.Column + 1;
                        drawing.CreatePicture(anchor, index);
                    }
                }
            }
            using (var fs = new FileStream(fileName, FileMode.Create, FileAccess.Write)) book.Write(fs);
        }
    }

    public class WorksheetCollection : IEnumerable
    {
        readonly List<Worksheet> list = new List<Worksheet>();

        public int Count { get { return list.Count; } }
        public Worksheet this[int index] { get { return list[index]; } }
        public IEnumerator GetEnumerator() { return list.GetEnumerator(); }
        public void Clear() { list.Clear(); }

        public Worksheet Add(string sheetName)
        {
            var ws = new Worksheet(sheetName);
            list.Add(ws);
            return ws;
        }
    }

    public class Worksheet
    {
        internal Worksheet(string name)
        {
            Name = name;
            Cells = new Cells();
            Pictures = new PictureCollection();
        }

        public string Name { get; set; }
        public Cells Cells { get; private set; }
        public PictureCollection Pictures { get; private set; }
    }

    public class Cells
    {
        internal readonly Dictionary<Tuple<int, int>, Cell> cells = new Dictionary<Tuple<int, int>, Cell>();
        internal readonly Dictionary<int, double> widths = new Dictionary<int, double>();
        internal readonly Dictionary<int, double> heights = new Dictionary<int, double>();

        public Cell this[int row, int column]
        {
            get
            {
                var key = Tuple.Create(row, column);
                Cell c;
                if (!cells.TryGetValue(key, out c)) cells[key] = c = new Cell();
                return c;
            }
        }

        public void SetColumnWidth(int column, double width) { widths[column] = width; }
        public void SetRowHeight(int row, double height) { heights[row] = height; }
    }

    public class Cell
    {
        internal object Value;
        public void PutValue(object value) { Value = value; }
    }

    public class PictureCollection
    {
        internal readonly List<Picture> list = new List<Picture>();

        // The image is kept as PNG, the form both file formats take.
        public int Add(int upperLeftRow, int upperLeftColumn, Stream stream)
        {
            stream.Position = 0;
            using (var img = System.Drawing.Image.FromStream(stream))
            using (var png = new MemoryStream())
            {
                img.Save(png, ImageFormat.Png);
                list.Add(new Picture { Row = upperLeftRow, Column = upperLeftColumn, Png = png.ToArray() });
            }
            return list.Count - 1;
        }
    }

    internal class Picture
    {
        internal int Row, Column;
        internal byte[] Png;
    }
}
