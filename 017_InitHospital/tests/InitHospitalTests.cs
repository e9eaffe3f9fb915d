/*
 * Drives InitHospital's login form against a test database. Connect fills the server, login and
 * database boxes. Ui.Answer clicks a button, records the texts of any message boxes and hands each
 * form that opens to a callback. A working connection is expected to write regedit.xml and open
 * the initialisation form, whose button merges hospital prices and tiers into PValue. A failing
 * connection must open nothing and leave the file as it was. regedit.xml is deleted before and
 * after each test.
 */
using System.Data;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using System.Xml;
using InitHospital;
using SydeDex;
using Xunit;

public class InitHospitalTests : System.IDisposable
{
    /// <summary>
    /// This is the same startup-folder file that ClassSQL reads.
    /// </summary>
    readonly string regedit = Application.StartupPath + "/regedit.xml";
    readonly Db db = new Db();
    readonly frmLogincs login;

    public InitHospitalTests()
    {
        // Deleted before the form is built, so the login starts with no saved settings.
        File.Delete(regedit);
        login = new frmLogincs();
        login.Show();
    }

    public void Dispose()
    {
        login.Dispose();
        File.Delete(regedit);
        db.Dispose();
    }

    void Connect(string database)
    {
        Ui.Get<TextBox>(login, "txtserver").Text = Db.Server;
        Ui.Get<TextBox>(login, "txtuid").Text = "sa";
        Ui.Get<TextBox>(login, "txtpwd").Text = "sa";
        Ui.Get<TextBox>(login, "txtDB").Text = database;
    }

    [Fact]
    public void ConnectingSavesTheSettingsAndTheInitialisationMergesPricesAndWritesTiers()
    {
        int area = db.Insert("insert into DefArea (Province,City,District) values ('广东','深圳','南山')");
        int h1 = db.Insert("insert into Hospital (Name,CusKind,IsExist,Area,City,County,DeductPercent) values ('甲','口腔医院',0,'广东','深圳','南山',0)");
        int h2 = db.Insert("insert into Hospital (Name,CusKind,IsExist) values ('乙','门诊',1)");
        int crown = db.Insert("insert into Product (Name,Type,Price,IsInvalid) values ('烤瓷牙','A',100,0)");
        int zirconia = db.Insert("insert into Product (Name,Type,Price,IsInvalid) values ('全瓷牙','B',300,0)");
        db.Insert("insert into Product (Name,Price,IsInvalid) values ('单冠',50,0)");
        int material = db.Insert("insert into PJ (Name,IsMaterial) values ('氧化锆',1)");
        int kept = db.Insert("insert into PValue (HID,PName,Price) values (@p0,'烤瓷牙',100)", h1);
        // A second price for the same hospital and product; only the first row, kept, is expected
        // to remain.
        db.Insert("insert into PValue (HID,PName,Price) values (@p0,'烤瓷牙',99)", h1);
        db.Insert("insert into PValue (HID,PName,Price) values (@p0,'氧化锆',20)", h1);
        // Tiers run from SNum to ENum. For 烤瓷牙 they give MinNum 50 with minPrice 90 from the last
        // tier, and MaxNum 1 with maxPrice 100 from the first tier. 单冠 has tiers but no Type and
        // is expected to get no PValue row.
        foreach (object[] r in new[] { new object[] { "烤瓷牙", 1, 10, 100 }, new object[] { "烤瓷牙", 11, 50, 90 }, new object[] { "全瓷牙", 1, 5, 300 },
                                       new object[] { "全瓷牙", 6, 20, 280 }, new object[] { "单冠", 1, 1, 3 }, new object[] { "单冠", 2, 2, 4 } })
            db.Insert("insert into HospitalPriceRange (Hid,PName,SNum,ENum,Price) values (@p0,@p1,@p2,@p3,@p4)", h1, r[0], r[1], r[2], r[3]);
        Connect(db.Name);

        string title = null;
        // BeginInvoke defers the callback until the new form's message loop runs, so the form is
        // up before its button is clicked and the form is closed.
        var texts = Ui.Answer(() => Ui.Get<Button>(login, "btnCon").PerformClick(), form => form.BeginInvoke((MethodInvoker)delegate
        {
            title = form.Text;
            Ui.Get<Button>(form, "btnInit").PerformClick();
            form.Close();
        }));

        Assert.Equal("医院初始化", title);
        Assert.Equal(new[] { "初始化成功！" }, texts);
        var doc = new XmlDocument();
        doc.Load(regedit);
        // Index 0 is the XML declaration; the item's children are expected in ClassSQL's xmlNodes
        // order.
        Assert.Equal("HardID User Pass IsShow IsSave Code PassWord DBKind SName DBName DBUser DBPass",
                     string.Join(" ", doc.ChildNodes[1].ChildNodes.Cast<XmlNode>().Select(n => n.Name)));
        // The tenth child, DBName, holds the database name encrypted: it decrypts to the name and
        // differs from it.
        Assert.Equal(db.Name, new AES().Decrypt(doc.ChildNodes[1].ChildNodes[9].InnerText));
        Assert.NotEqual(db.Name, doc.ChildNodes[1].ChildNodes[9].InnerText);

        DataTable pv = db.Query("select ID,PName,PID,IsMaterial,POtherName,Price,MinNum,minPrice,MaxNum,maxPrice from PValue where HID=@p0 order by ID", h1);
        Assert.Equal(new[] { "烤瓷牙", "氧化锆", "全瓷牙" }, pv.Rows.Cast<DataRow>().Select(r => (string)r["PName"]));
        // PName (index 1) is left out. The rest are ID, PID, IsMaterial, POtherName, Price,
        // MinNum, minPrice, MaxNum and maxPrice.
        Assert.Equal(new object[] { kept, crown, 0, "烤瓷牙", 100m, 50, 90m, 1, 100m }, pv.Rows[0].ItemArray.Where((v, i) => i != 1));
        // The material row is matched to its PJ entry, with IsMaterial 1.
        Assert.Equal(new object[] { material, 1, "氧化锆" }, new[] { pv.Rows[1]["PID"], pv.Rows[1]["IsMaterial"], pv.Rows[1]["POtherName"] });
        // 全瓷牙 had no price row, so a new one takes the product's price of 300, with MinNum 20 at
        // 280 and MaxNum 1 at 300.
        Assert.Equal(new object[] { zirconia, 300m, 20, 280m, 1, 300m }, new[] { "PID", "Price", "MinNum", "minPrice", "MaxNum", "maxPrice" }.Select(c => pv.Rows[2][c]));
        // Each customer kind from Hospital is expected once in DataDictionary. The ordinal sort
        // makes the order independent of the server's collation.
        Assert.Equal(new[] { "口腔医院", "门诊" }, db.Query("select DataRemark from DataDictionary where DataKind='客户类型' order by DataRemark")
                                                 .Rows.Cast<DataRow>().Select(r => (string)r[0]).OrderBy(s => s, System.StringComparer.Ordinal));
        DataTable hs = db.Query("select BelongsType,DeductPercent from Hospital order by ID");
        // The IsExist 0 and IsExist 1 hospitals get different BelongsType values. The first
        // hospital's DeductPercent is expected to equal the id of the DefArea row matching its
        // province, city and district.
        Assert.Equal(new object[] { "正式客户", (decimal)area }, hs.Rows[0].ItemArray);
        Assert.Equal("休眠客户", hs.Rows[1]["BelongsType"]);
    }

    [Fact]
    public void AProductWithoutPriceGetsANewPriceRowWithItsTiers()
    {
        int h = db.Insert("insert into Hospital (Name) values ('丙')");
        db.Insert("insert into Product (Name,IsInvalid) values ('嵌体',0)");
        db.Insert("insert into HospitalPriceRange (Hid,PName,SNum,ENum,Price) values (@p0,'嵌体',1,10,80)", h);
        Connect(db.Name);

        var texts = Ui.Answer(() => Ui.Get<Button>(login, "btnCon").PerformClick(), form => form.BeginInvoke((MethodInvoker)delegate
        {
            Ui.Get<Button>(form, "btnInit").PerformClick();
            form.Close();
        }));

        Assert.Equal(new[] { "初始化成功！" }, texts);
        // A product with no Price gets a null Price. Its single tier, 1 to 10 at 80, fills both
        // ends: MinNum 10 and MaxNum 1, both at 80.
        Assert.Equal(new object[] { System.DBNull.Value, 10, 80m, 1, 80m },
                     db.Query("select Price,MinNum,minPrice,MaxNum,maxPrice from PValue where HID=@p0", h).Rows[0].ItemArray);
    }

    [Fact]
    public void AConnectionThatFailsIsRefusedAndNothingIsSaved()
    {
        // The saved settings are read before the attempt; a refused connection must leave the file
        // identical.
        string before = File.ReadAllText(regedit);
        Connect("nosuchdb");

        var opened = new System.Collections.Generic.List<Form>();
        // Any form that opens is recorded and closed; none is expected.
        var texts = Ui.Answer(() => Ui.Get<Button>(login, "btnCon").PerformClick(), form => { opened.Add(form); form.Close(); });

        // Expects exactly one message, naming the database that failed.
        Assert.Contains("nosuchdb", Assert.Single(texts));
        Assert.Empty(opened);
        Assert.True(login.Visible);
        Assert.Equal(before, File.ReadAllText(regedit));
    }
}
