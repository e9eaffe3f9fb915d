/*
 * Checks what DentalLibrary draws for printed orders and for the search grid's state and tooth
 * pictures, by rasterising pages and counting pixels. The constructor seeds a paper and a template
 * whose four items sit 20 mm apart, plus one thin line element, then points ClassAddControl at the
 * fixture database. PrintPage fires the PrintDocument's handlers onto a bitmap. Ink turns a
 * millimetre rectangle into pixel bounds and counts the dark pixels inside it. ClassAddControl
 * keeps its order lists, template id and current order in static fields, so the delivery test
 * resets them and reads them between pages.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Printing;
using System.Reflection;
using DentalLibrary;
using DentalLibrary.print;
using Xunit;

/// <summary>
/// Printing orders through a template stored as 019's designer stores it (tb_mb, tb_paper, tb_xm items, tb_xmys
/// elements; x is the distance from the top, y from the left, in mm), and the tooth chart of the search grid.
/// Pages are drawn on a bitmap at 100 dpi by raising the document's PrintPage, as no printer exists here.
/// </summary>
public class PrintTests : IClassFixture<Db>
{
    readonly Db db;
    readonly int mbid;

    public PrintTests(Db db)
    {
        this.db = db;
        // Insert returns the new row's id, which the template row then takes as its paper (zzid).
        int paper = db.Insert("insert into tb_paper (zzname, zsizew, zsizeh) values ('A5', 148, 210)");
        // rowpicth 8 is the step between product rows: the second product of an order is expected
        // 8 mm below the first, at 48 instead of 40.
        mbid = db.Insert("insert into tb_mb (mbname, zzid, rowpicth) values ('Slip', @p0, 8)", paper);
        string[] items = { "医院名称", "产品名称", "金额", "返工类型" };
        for (int i = 0; i < items.Length; i++)
        {
            // xUnit builds a new PrintTests for every test while the Db fixture is shared, so the
            // fixed item ids 10 to 13 are inserted only once. The template elements are added
            // again each time for the new mbid.
            db.Insert("if not exists (select * from tb_xm where xmid = @p0) insert into tb_xm (xmid, xmname, lxid) values (@p0, @p1, 1)", 10 + i, items[i]);
            // x = 20 + 20 * i puts the items' tops at 20, 40, 60 and 80 mm. Each sits 10 mm from
            // the left and is 5 x 80 mm, which are the rectangles the asserts probe.
            db.Insert("insert into tb_xmys (mbid, xmid, x, y, xmsizeh, xmsizew, ztid, size) values (@p0, @p1, @p2, 10, 5, 80, 'Arial', 12)", mbid, 10 + i, 20 + 20 * i);
        }
        // Element with item id 0, 1 mm high and 100 mm wide at 5, 5 mm: the line the delivery test
        // expects to be inked.
        db.Insert("insert into tb_xmys (mbid, xmid, x, y, xmsizeh, xmsizew) values (@p0, 0, 5, 5, 1, 100)", mbid);
        ClassAddControl.ConnStr = db.ConnStr;
    }

    static Bitmap Page()
    {
        // 600 x 850 pixels at 100 dpi is about 152 x 216 mm, enough for the 148 x 210 mm A5 paper.
        var bmp = new Bitmap(600, 850);
        bmp.SetResolution(100, 100);
        using (Graphics g = Graphics.FromImage(bmp)) g.Clear(Color.White);
        return bmp;
    }

    /// <summary>Dark pixels in the rectangle (mm) of the page.</summary>
    static int Ink(Bitmap bmp, float topMm, float leftMm, float heightMm, float widthMm)
    {
        int n = 0;
        // 3.937 is pixels per millimetre at 100 dpi (100 / 25.4). Bounds are truncated, so top 20
        // mm with height 5 mm scans rows 78 to 97, and left 10 mm with width 80 mm scans columns
        // 39 to 353.
        for (int y = (int)(topMm * 3.937); y < (int)((topMm + heightMm) * 3.937); y++)
            for (int x = (int)(leftMm * 3.937); x < (int)((leftMm + widthMm) * 3.937); x++)
                if (bmp.GetPixel(x, y).GetBrightness() < 0.5) n++;
        return n;
    }

    static bool PrintPage(ClassAddControl printer, Bitmap bmp)
    {
        using (Graphics g = Graphics.FromImage(bmp))
        {
            // 583 x 827 is A5 in hundredths of an inch, used as both the page and the margin
            // bounds.
            var e = new PrintPageEventArgs(g, new Rectangle(0, 0, 583, 827), new Rectangle(0, 0, 583, 827), new PageSettings());
            // OnPrintPage is protected, so reflection calls it on the printer's PrintDocument to
            // run its PrintPage handlers without a print controller. HasMorePages is whatever the
            // handler left in the event args.
            typeof(PrintDocument).GetMethod("OnPrintPage", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(printer.MyPrintD, new object[] { e });
            return e.HasMorePages;
        }
    }

    [Fact]
    public void DeliveryNotePrintsEachOrderOfTheListOnItsOwnPage()
    {
        // modGlobalFunction.PrintSendNum's calls.
        int a = db.Order("D-1", "Print Hospital", "North", new DateTime(2024, 1, 5),
            new object[] { "Crown", 11, "A2", 100m }, new object[] { "Bridge", 21, "A2", 200m });
        int b = db.Order("D-2", "Print Hospital", "North", new DateTime(2024, 1, 5), new object[] { "Crown", 11, "A2", 100m });
        var addControl = new ClassAddControl();
        // These list fields are static and outlive each test, so they are replaced or cleared
        // before the two order ids go in.
        ClassAddControl.MidList = new List<string>();
        ClassAddControl.MBid = mbid;
        ClassAddControl.MidListCopy.Clear();
        foreach (int id in new[] { a, b })
        {
            ClassAddControl.MidList.Add(id.ToString());
            ClassAddControl.MidListCopy.Add(id.ToString());
        }
        addControl.my();
        Bitmap first = Page(), second = Page();

        bool more1 = PrintPage(addControl, first);
        // orderID is static and is overwritten by the next page, so the first page's order is
        // captured before the second page prints.
        string order1 = ClassAddControl.orderID;
        bool more2 = PrintPage(addControl, second);

        Assert.True(more1);
        Assert.Equal("D-1", order1);
        // Truncation gives rows 19 to 22 and columns 19 to 412, about 1,576 pixels. More than 300
        // dark ones requires a drawn line rather than stray text.
        Assert.True(Ink(first, 5, 5, 1, 100) > 300);          // the line
        Assert.True(Ink(first, 20, 10, 5, 80) > 0);           // 医院名称
        Assert.True(Ink(first, 40, 10, 5, 80) > 0);           // first product
        Assert.True(Ink(first, 48, 10, 5, 80) > 0);           // second product, one row pitch lower
        Assert.Equal(0, Ink(first, 60, 10, 5, 80));           // 金额 needs ishaveprice = 1
        Assert.False(more2);
        Assert.Equal("D-2", ClassAddControl.orderID);
        Assert.Equal(b, ClassAddControl.MID);
        // The second order has one product, so the row one pitch below the first product stays
        // blank.
        Assert.Equal(0, Ink(second, 48, 10, 5, 80));
        addControl.my();
        // After both pages are printed, a second my() call is expected to leave MidList with the
        // two ids.
        Assert.Equal(2, ClassAddControl.MidList.Count);
    }

    public class Product
    {
        public string ProductName { get; set; }
        public string[] TPosition { get; set; }
        public string ProNum { get; set; }
        public string Pcolor { get; set; }
    }

    [Fact]
    public void ReworkSlipPrintsTheOrderWithItsReworkValues()
    {
        // frmBackReDoInfo.PrintOuter's calls.
        Bitmap page = Page();
        using (Graphics g = Graphics.FromImage(page))
        {
            // OrderDirect draws straight onto the given Graphics, using the template chosen by
            // Mbid.
            var mdl = new GetMBModel { Mbid = mbid, gpi = g };
            var md = new PrintOrderModel { Hospital = "Redo Hospital", AllCount = DBNull.Value, MID = 1 };
            // One product with two tooth positions. The asserts expect it on a single row, with
            // nothing one pitch lower.
            md.Product.Add(new Product { ProductName = "Crown", TPosition = new[] { "11", "12" }, ProNum = "2", Pcolor = "A2" });
            var redo = new PrintRedoModel { RedoKind = "重做" };
            new GetFormwork().OrderDirect(mdl, md, redo);
        }

        // Expected: the hospital at 20 mm and the product at 40 mm are drawn, the amount at 60 mm
        // is blank, and the rework type at 80 mm is drawn from the redo model.
        Assert.True(Ink(page, 20, 10, 5, 80) > 0);
        Assert.True(Ink(page, 40, 10, 5, 80) > 0);
        Assert.Equal(0, Ink(page, 48, 10, 5, 80));
        Assert.Equal(0, Ink(page, 60, 10, 5, 80));
        Assert.True(Ink(page, 80, 10, 5, 80) > 0);
    }
}

/// <summary>The pictures of the search grid: the order state and the tooth chart (also the outwork lists').</summary>
public class ToothChartTests
{
    [Fact]
    public void OrderStateShowsFinishedAndSentOrders()
    {
        var print = new OrderPrint();
        // Only sampled pixels are checked. State "5" with "0" fills (4, 4) with ForestGreen, "0"
        // with "0" is Orange at two points, and "1" with "2" leaves (7, 11) near white.
        Assert.Equal(Color.ForestGreen.ToArgb(), print.getOrderStateBmp("5", "0").GetPixel(4, 4).ToArgb());
        Assert.Equal(Color.Orange.ToArgb(), print.getOrderStateBmp("0", "0").GetPixel(4, 4).ToArgb());
        Assert.Equal(Color.Orange.ToArgb(), print.getOrderStateBmp("0", "0").GetPixel(7, 11).ToArgb());
        Assert.True(print.getOrderStateBmp("1", "2").GetPixel(7, 11).GetBrightness() > 0.9);
    }

    [Fact]
    public void ToothChartMarksTeethLostTeethAndBridges()
    {
        // The same teeth are drawn with and without the second and third arguments; only the
        // marked chart may contain strong red or blue pixels.
        Bitmap plain = new ToothPosition().getToothPositionBmp("11/21");
        Bitmap marked = new ToothPosition().getToothPositionBmp("11/21", "46", "13,23");

        Func<Bitmap, Func<Color, bool>, int> count = (bmp, test) =>
        {
            int n = 0;
            for (int y = 0; y < bmp.Height; y++) for (int x = 0; x < bmp.Width; x++) if (test(bmp.GetPixel(x, y))) n++;
            return n;
        };
        // These thresholds pick clearly red or clearly blue pixels and ignore black lines, the
        // white ground and grey anti-aliasing.
        Func<Color, bool> red = c => c.R > 150 && c.G < 100 && c.B < 100;
        Func<Color, bool> blue = c => c.B > 150 && c.R < 100 && c.G < 100;
        Assert.Equal(0, count(plain, red));
        Assert.Equal(0, count(plain, blue));
        Assert.True(count(marked, red) > 0);
        Assert.True(count(marked, blue) > 40);
    }
}
