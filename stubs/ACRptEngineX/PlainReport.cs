// A plain rendering of a report, shared by the report-engine stand-ins (ACRptEngineX, GridppReport): lines of text and
// tables (a bold header row, then the rows), printed top to bottom over as many pages as they need. Text holds the
// same content as plain text (table cells separated by tabs). PageNumber and PageTotal in a line stand for the page
// it falls on and the number of pages. The preview draws the pages itself (Mono's print preview needs an installed
// printer) in a window with a button that prints them.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Printing;
using System.Linq;
using System.Windows.Forms;

namespace StandIn.Reports
{
    internal class PlainReport : PrintDocument
    {
        class Item
        {
            internal string[] Cells;
            internal int[] Widths;      // in characters; null for a line of text
            internal bool Bold;
        }

        internal const string PageNumber = "\u0001P", PageTotal = "\u0001N";
        const int LineHeight = 18;     // hundredths of an inch
        readonly List<Item> items = new List<Item>();
        int next;
        internal bool Landscape;

        internal PlainReport(string title) { DocumentName = title; }

        public string Text
        {
            get { return string.Join(Environment.NewLine, items.Select((it, i) => Paged(string.Join("\t", it.Cells), i, PerPage(Margins().Height)))); }
        }

        internal void Line(string text, bool bold = false)
        {
            items.Add(new Item { Cells = new[] { text ?? "" }, Bold = bold });
        }

        internal void Table(string[] header, IList<string[]> rows)
        {
            var widths = header.Select((h, c) => Math.Min(40, rows.Select(r => Wide(r[c])).Concat(new[] { Wide(h) }).Max()) + 2).ToArray();
            items.Add(new Item { Cells = header, Widths = widths, Bold = true });
            foreach (var r in rows) items.Add(new Item { Cells = r, Widths = widths });
        }

        // Characters as wide as a digit; CJK characters count twice.
        static int Wide(string s) { return (s ?? "").Sum(ch => ch > 0x2E80 ? 2 : 1); }

        // Shows the report in a preview window that stays open beside the program.
        internal void Preview() { new PreviewForm(this).Show(); }

        internal Size PageSize { get { return Landscape ? new Size(1169, 827) : new Size(827, 1169); } }
        internal int PageCount { get { return Math.Max(1, (items.Count + PerPage(Margins().Height) - 1) / PerPage(Margins().Height)); } }

        // Draws one page (from 0) in hundredths of an inch, the unit a printer's page is laid out in.
        internal void DrawPage(Graphics g, int page)
        {
            next = page * PerPage(Margins().Height);
            OnPrintPage(new PrintPageEventArgs(g, Margins(), new Rectangle(Point.Empty, PageSize), null));
        }

        // A4 less 0.79 inch all round.
        Rectangle Margins() { return Landscape ? new Rectangle(79, 79, 1011, 669) : new Rectangle(79, 79, 669, 1011); }

        int PerPage(int height) { return Math.Max(1, height / LineHeight); }

        string Paged(string text, int index, int perPage)
        {
            return text.Replace(PageNumber, (index / perPage + 1).ToString()).Replace(PageTotal, ((items.Count + perPage - 1) / perPage).ToString());
        }

        protected override void OnBeginPrint(PrintEventArgs e)
        {
            next = 0;
            base.OnBeginPrint(e);
        }

        protected override void OnQueryPageSettings(QueryPageSettingsEventArgs e)
        {
            e.PageSettings.Landscape = Landscape;
            base.OnQueryPageSettings(e);
        }

        protected override void OnPrintPage(PrintPageEventArgs e)
        {
            base.OnPrintPage(e);
            using (var font = new Font(FontFamily.GenericSansSerif, 9))
            using (var bold = new Font(font, FontStyle.Bold))
            {
                float unit = e.Graphics.MeasureString("0", bold).Width;
                int perPage = PerPage(e.MarginBounds.Height), y = e.MarginBounds.Top;
                for (int n = 0; n < perPage && next < items.Count; n++, next++)
                {
                    var it = items[next];
                    float x = e.MarginBounds.Left;
                    for (int c = 0; c < it.Cells.Length; c++)
                    {
                        float w = it.Widths == null ? e.MarginBounds.Width : it.Widths[c] * unit;
                        e.Graphics.DrawString(Paged(it.Cells[c] ?? "", next, perPage), it.Bold ? bold : font, Brushes.Black, new RectangleF(x, y, w, LineHeight));
                        x += w;
                    }
                    y += LineHeight;
                }
            }
            e.HasMorePages = next < items.Count;
        }
    }

    // The pages one under another, each drawn when it is shown.
    internal class PagesPanel : FlowLayoutPanel
    {
        internal PagesPanel(PlainReport report)
        {
            Dock = DockStyle.Fill;
            AutoScroll = true;
            FlowDirection = FlowDirection.TopDown;
            WrapContents = false;
            for (int i = 0; i < report.PageCount; i++)
            {
                int page = i;
                var p = new Panel { Size = report.PageSize, BackColor = Color.White, BorderStyle = BorderStyle.FixedSingle };
                p.Paint += (s, e) => report.DrawPage(e.Graphics, page);
                Controls.Add(p);
            }
        }
    }

    internal class PreviewForm : Form
    {
        internal PreviewForm(PlainReport report)
        {
            Document = report;
            Text = report.DocumentName;
            Width = 900;
            Height = 700;
            var print = new Button { Text = "打印", Dock = DockStyle.Top };
            print.Click += (s, e) =>
            {
                try { report.Print(); }
                catch (Exception ex) { MessageBox.Show(ex.Message, Text); }
            };
            Controls.Add(new PagesPanel(report));
            Controls.Add(print);
        }

        public PrintDocument Document { get; private set; }
    }
}
