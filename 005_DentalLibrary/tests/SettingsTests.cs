/*
 * Covers four settings helpers: column lists kept in config.xml beside the test binary, set.xml
 * values read by group and node, Paging's page-link arithmetic, and DXzh's amounts in capital
 * figures. Each test gets its own temporary folder for set.xml. config.xml is deleted before and
 * after each test because Settings reads that one fixed file.
 */
using System;
using System.IO;
using DentalLibrary;
using DentalLibrary.current;
using DentalLibrary.xmlfile;
using Xunit;

/// <summary>
/// The settings files: the search/export columns in config.xml (frmNewSearchSet) and set.xml read by group and node
/// (printers and templates of the print jobs); and the rules of paging and amounts in capital figures.
/// </summary>
public class SettingsTests : IDisposable
{
    /// <summary>
    /// Guid format N gives a folder name unique to each test instance; Dispose deletes it with its
    /// contents.
    /// </summary>
    readonly string dir = Path.Combine(Path.GetTempPath(), "dl" + Guid.NewGuid().ToString("N"));
    readonly string config = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "config.xml");

    public SettingsTests()
    {
        Directory.CreateDirectory(dir);
        File.Delete(config);
    }

    public void Dispose()
    {
        File.Delete(config);
        Directory.Delete(dir, true);
    }

    [Fact]
    public void ColumnSettingsRoundTripThroughConfigXml()
    {
        // frmNewSearchSet's load and save, then frmNewSearch's load; config.xml lies beside the program.
        var configXml = new ConfigXml("config.xml");
        // checkExist writes the default only when the value is missing. After the set calls, the
        // same default leaves 5,1,29 in place, as the later asserts show.
        configXml.checkExist("OrderSearch", "visableColumns", "1, 2, 3");
        configXml.checkExist("OrderExport", "visableColumns", "1, 2, 3");
        Assert.Equal("1, 2, 3", Settings.getOrderSearchSettings());

        Settings.setOrderSearchSettings("5,1,29");
        Settings.setOrderExportSettings("2,7");
        configXml.checkExist("OrderSearch", "visableColumns", "1, 2, 3");

        Assert.Equal("5,1,29", Settings.getOrderSearchSettings());
        Assert.Equal("2,7", Settings.getOrderExportSettings());
        // Reading by full path finds the value written through the relative name, so config.xml
        // resolves to the program folder.
        Assert.Equal("5,1,29", new ConfigXml(config).getXmlElement("OrderSearch", "visableColumns"));
    }

    [Fact]
    public void SetXmlValuesAreReadByGroupAndNode()
    {
        string path = Path.Combine(dir, "set.xml");
        File.WriteAllText(path, "<?xml version=\"1.0\" encoding=\"utf-8\"?><set><Backup><a>yes</a></Backup>" +
            "<SendPrint><OuterPrint>4</OuterPrint><DeliverNo>7</DeliverNo></SendPrint><InPut><PerPrint>Laser</PerPrint></InPut></set>");
        var setxml = new SaveXmlFile(path);
        var unset = new SaveXmlFile();
        // A path set through the setter to a file that does not exist reads back as null. The
        // constructor's path reads back unchanged.
        unset.setxmlfilepath = Path.Combine(dir, "missing.xml");

        Assert.Equal(path, setxml.getxmlfilepath);
        Assert.Null(unset.getxmlfilepath);
        Assert.True(setxml.IsExistsXmlNode("DeliverNo"));
        Assert.False(setxml.IsExistsXmlNode("InterPrint"));
        Assert.Equal("7", setxml.ReadXmlNodeValue("SendPrint", "DeliverNo"));
        Assert.Equal("Laser", setxml.ReadXmlNodeValue("InPut", "PerPrint"));
        // A missing node reads as an empty string, not null.
        Assert.Equal("", setxml.ReadXmlNodeValue("InPut", "CardPrint"));
    }

    [Fact]
    public void PagingKeepsThePageWithinTheResultAndShowsTenLinks()
    {
        var pc = new Paging();
        // 4500 rows at 200 per page is 22.5, rounded up to 23 pages. Page 13 lies in the block of
        // ten links from 11 to 20.
        pc.setPageNum(13, 4500, 200);
        Assert.Equal(23, pc.getPages());
        Assert.Equal(new[] { 13, 11, 20 }, new[] { pc.getPageNo(), pc.getFirstPage(), pc.getLastPage() });
        // Page 25 is clamped to the last page, 23, whose block shows only links 21 to 23.
        pc.setPageNum(25, 4500, 200);
        Assert.Equal(new[] { 23, 21, 23 }, new[] { pc.getPageNo(), pc.getFirstPage(), pc.getLastPage() });
        // With no rows the page stays 1 and the last link is 0, an empty link range.
        pc.setPageNum(1, 0, 200);
        Assert.Equal(new[] { 1, 1, 0 }, new[] { pc.getPageNo(), pc.getFirstPage(), pc.getLastPage() });
    }

    [Theory]
    [InlineData("1203.5", "壹仟贰佰零叁元伍角")]
    [InlineData("100", "壹佰元整")]
    [InlineData("100010", "壹拾万零壹拾元整")]
    [InlineData("10.07", "壹拾元零柒分")]
    [InlineData("-0.05", "负伍分")]
    public void AmountsAreWrittenInCapitalFigures(string amount, string capital)
    {
        // The cases cover a zero hundreds digit, a whole amount ending in 整, zeros across the
        // ten-thousands collapsing into one 零, a missing 角, and a negative amount prefixed with 负.
        Assert.Equal(capital, DXzh.NumGetStr(amount));
    }
}
