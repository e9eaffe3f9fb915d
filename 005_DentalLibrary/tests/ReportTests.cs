/*
 * Feeds ProductSum.ForPrint three products and checks the static boxes it puts in the report's
 * first footer band. The expected texts show each block as three columns of RowsNUM rows: a
 * heading plus two products, with number and unit joined. The third product starts a second block
 * one block height lower.
 */
using System.Linq;
using DentalLibrary.report;
using grproLib;
using Xunit;

/// <summary>frmReport's product summary table (ProductSum.ForPrint), as frmReport.GetTableTail (frmReport.TableTail.vb) fills the model.</summary>
public class ReportTests
{
    [Fact]
    public void ProductSummaryIsLaidOutAsATableInABandOfItsOwn()
    {
        GridppReport report = new GridppReportClass();
        var pro = new ProductModel { ColumnsNUM = 3, FristColumns = 1.8, RowsNUM = 3, RowHeight = 0.8, Ttop = 0, Fontstname = "宋体", ZTsize = 9, Bold = true };
        foreach (var p in new[] { new object[] { "Crown", 2.0, "颗", 200.0 }, new object[] { "Inlay", 1.0, "颗", 80.0 }, new object[] { "Post", 3.0, "颗", "*" } })
        {
            pro.Proname.Add(p[0]);
            pro.ProNum.Add(p[1]);
            pro.ProUnit.Add(p[2]);
            pro.ProPrice.Add(p[3]);
        }

        new ProductSum().ForPrint(pro, report);

        IGRReportFooter band = report.ReportFooter(1);
        // Two blocks of three rows at 0.8 each gives 6 x 0.8 = 4.8.
        Assert.Equal(6 * 0.8, band.Height, 6);
        Assert.Equal(new[] { "产品", "Crown", "Inlay", "数量", "2颗", "1颗", "金额", "200", "80", "产品", "Post" },
            new[] { 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11 }.Select(i => band.Controls[i].AsStaticBox.Text).ToArray());
        IGRStaticBox post = band.Controls[11].AsStaticBox;
        // The wrapped product sits one first-column width (1.8) from the left and three rows (2.4)
        // down.
        Assert.Equal(1.8, post.Left, 6);
        Assert.Equal(3 * 0.8, post.Top, 6);
        Assert.True(post.Font.Bold);
        // ForPrint is expected to empty the model's lists after use.
        Assert.Empty(pro.Proname);
    }
}
