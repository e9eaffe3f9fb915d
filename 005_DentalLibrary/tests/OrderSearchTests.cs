/*
 * Inserts orders, teeth, hospitals, doctors, departments and process steps through the shared Db
 * fixture, then runs the order search, statistics, drop-down lists, right-click menu and process
 * scan over them and checks what comes back. xUnit builds one Db for the class and passes it to
 * the constructor, which also builds the ConnectionInit that every test hands to the library
 * classes. Conditions are SQL fragments that begin with AND and use the alias e. Each test narrows
 * them by its own hospital names, so rows other tests have put in the same database stay out of
 * the results.
 */
using System;
using System.Collections;
using DentalLibrary;
using DentalLibrary.current;
using DentalLibrary.order;
using DentalLibrary.process;
using Xunit;

/// <summary>
/// 004's order search (frmNewSearch), its right-click menu and its process scan (frmNewProcess) over rows the tests
/// insert; conditions are written as frmNewSearch.addSqlCondition writes them.
/// </summary>
public class OrderSearchTests : IClassFixture<Db>
{
    readonly Db db;
    readonly ConnectionInit conn;

    public OrderSearchTests(Db db)
    {
        this.db = db;
        conn = new ConnectionInit(db.ConnStr);
    }

    /// <summary>
    /// Puts the acceptance-month range in front of the extra condition; the range text ends with a
    /// space, so more can begin directly with AND.
    /// </summary>
    static string January(string more)
    {
        return "AND e.acceptdate BETWEEN '2024-01-01 00:00' AND '2024-01-31 23:59' " + more;
    }

    [Fact]
    public void SearchListsMatchingOrdersPageByPageWithTheirProducts()
    {
        int a = db.Order("S-1", "Search Hospital", "North", new DateTime(2024, 1, 5),
            new object[] { "Crown", 11, "A2", 100m }, new object[] { "Crown", 12, "A3", 100m }, new object[] { "Bridge", 21, "A2", 200m });
        db.Insert("insert into BInMaterial (MID, ProName, MName, MSub) values (@p0, 'Crown', 'Gold', 30)", a);
        db.Insert("insert into BridgeAndLost (MID, ProName, Kind, Start) values (@p0, 'Crown', 1, 13)", a);
        db.Order("S-2", "Search Hospital", "North", new DateTime(2024, 1, 6));
        db.Order("S-3", "Search Hospital", "North", new DateTime(2024, 1, 7), new object[] { "Inlay", 36, "B1", 80m });
        db.Order("S-4", "Search Hospital", "North", new DateTime(2024, 2, 7), new object[] { "Inlay", 36, "B1", 80m });
        db.Order("S-5", "Other Hospital", "North", new DateTime(2024, 1, 7), new object[] { "Inlay", 36, "B1", 80m });
        // Of the five orders inserted above, three match: S-4 falls outside the month and S-5
        // fails the hospital LIKE.
        string condition = January("AND e.hname LIKE '%Search%Hospital%' ");
        var orderDB = new OrderDB(conn);
        var pc = new Paging();

        int count = orderDB.getOrderCount(condition);
        // With three matches and two orders a page, the test expects two pages, and page two
        // begins with S-3.
        pc.setPageNum(2, count, 2);
        ArrayList page1 = orderDB.selectOrdersInfoList(1, 2, condition, "");
        ArrayList page2 = orderDB.selectOrdersInfoList(pc.getPageNo(), 2, condition, "");

        Assert.Equal(3, count);
        Assert.Equal(2, pc.getPages());
        Assert.Equal(2, page1.Count);
        var first = (OrderDetail)page1[0];
        Assert.Equal(a.ToString(), first.getOrderId());
        ArrayList products = first.getOrderProductArr();
        // Two products are expected, because the teeth are grouped by tooth kind: Crown covers 11
        // and 12, and Bridge covers 21.
        Assert.Equal(2, products.Count);
        var crown = (ProductDetail)products[0];
        string[] row = new OrderColumns().orderDetailAll(first, crown);
        Assert.Equal(OrderColumns.columnAll.Length, row.Length);
        Assert.Equal("S-1", row[1]);
        Assert.Equal("Search Hospital", row[2]);
        Assert.Equal("Crown", row[6]);
        Assert.Equal("2", row[7]);
        Assert.Equal("100", row[8]);
        // The colours of both Crown teeth are expected in one cell, joined by a comma, while
        // getTNo joins the positions with "/".
        Assert.Equal("A2,A3", row[9]);
        Assert.Equal("2024-01-05 00:00", row[12]);
        Assert.Equal("单位", row[21]);
        // The 30 comes from the BInMaterial row inserted for Crown.
        Assert.Equal("30", row[27]);
        Assert.Equal("11/12", crown.getTNo());
        // Only the Crown product finds tooth 13, because getLostTeethPosition filters
        // BridgeAndLost by this product's name and by kind 1.
        Assert.Equal("13", crown.getLostTeethPosition(conn, first.getOrderId()));
        // An order without teeth still gives one (empty) product row.
        var noTeeth = (OrderDetail)page1[1];
        // S-2 has no teeth but still has a first product, the empty ProductDetail, so its
        // product-name column is "".
        Assert.Equal("", new OrderColumns().orderDetailAll(noTeeth, (ProductDetail)noTeeth.getOrderProductArr()[0])[6]);
        Assert.Equal("S-3", new OrderColumns().orderDetailAll((OrderDetail)page2[0], (ProductDetail)((OrderDetail)page2[0]).getOrderProductArr()[0])[1]);
        // The export is not paged and is sorted by order number descending, so all three orders
        // come back and S-3 is first.
        ArrayList export = orderDB.selectExportOrdersInfoList(condition, "e.factureno DESC");
        Assert.Equal(3, export.Count);
        Assert.Equal("S-3", new OrderColumns().orderDetailAll((OrderDetail)export[0], (ProductDetail)((OrderDetail)export[0]).getOrderProductArr()[0])[1]);
    }

    [Fact]
    public void StatisticsCountTeethAndSumPricesPerProduct()
    {
        db.Order("T-1", "Stat Hospital A", "East", new DateTime(2024, 1, 10),
            new object[] { "Veneer", 11, "A1", 50m }, new object[] { "Veneer", 21, "A1", 50m }, new object[] { "Post", 16, "A1", 20m });
        db.Order("T-2", "Stat Hospital B", "East", new DateTime(2024, 1, 11), new object[] { "Veneer", 12, "A1", 60m });
        db.Order("T-3", "Stat Hospital B", "West", new DateTime(2024, 1, 12), new object[] { "Post", 26, "A1", 25m });
        string condition = January("AND e.hname LIKE '%Stat Hospital%' ");
        var orderDB = new OrderDB(conn);

        ArrayList products = orderDB.getProdutList(condition);
        ArrayList byArea = orderDB.getOrderStatByArea(products, condition);
        ArrayList byHospital = orderDB.getOrderStatByHospital(products, condition);

        // The product list comes back in alphabetical order, and the counts and prices below are
        // indexed in that same order.
        Assert.Equal(new object[] { "Post", "Veneer" }, products.ToArray());
        Assert.Equal(2, byArea.Count);
        var east = (OrderStatDetail)byArea[0];
        Assert.Equal("East", east.getArea());
        // East covers T-1 and T-2. Post has one tooth worth 20. Veneer has 2 + 1 = 3 teeth worth
        // 50 + 50 + 60 = 160.
        Assert.Equal(new[] { 1, 3 }, east.getProductsCount());
        Assert.Equal(new[] { 20.0, 160.0 }, east.getProductsPrice());
        // There is one entry per hospital and area pair: A in East, B in East and B in West. Index
        // 1, B in East, has no Post and one Veneer, hence {0, 1}.
        Assert.Equal(3, byHospital.Count);
        var hospitalB = (OrderStatDetail)byHospital[1];
        Assert.Equal("Stat Hospital B", hospitalB.getHospital());
        Assert.Equal(new[] { 0, 1 }, hospitalB.getProductsCount());
    }

    [Fact]
    public void DropDownsListAreasDoctorsDeptsAndCustomerTypes()
    {
        int h = db.Insert("insert into Hospital (Name, Area, CusKind, Salesman) values ('List Hospital', 'Zone Q', 'Clinic', 'Sales Z')");
        db.Insert("insert into Hospital (Name, Area, CusKind) values ('List Hospital 2', 'Zone Q', '')");
        db.Insert("insert into Doctor (HID, Name) values (@p0, 'Dr Zhou')", h);
        db.Insert("insert into Dept (Name, Dorder, IsExist) values ('Casting', 2, 0)");
        db.Insert("insert into Dept (Name, Dorder, IsExist) values ('Model', 1, 0)");
        db.Insert("insert into Dept (Name, Dorder, IsExist) values ('Closed', 0, 1)");
        var current = new CurrentDB(conn);

        // Two hospitals share Zone Q, yet exactly one item equal to it is expected, so areas come
        // back without duplicates.
        Assert.Single(current.getAreas(), "Zone Q");
        Assert.Equal(new object[] { "Dr Zhou" }, current.getDoctors("Zone Q", "List Hospital").ToArray());
        // Doctors are filtered by area as well as hospital, so the wrong area yields nothing.
        Assert.Empty(current.getDoctors("Zone R", "List Hospital"));
        // Departments are expected in Dorder order, and the row with IsExist 1 is left out.
        Assert.Equal(new object[] { "Model", "Casting" }, current.getDepts().ToArray());
        Assert.Contains("Clinic", current.getCustomerType().ToArray());
        Assert.Contains("Sales Z", current.getSalesmans().ToArray());
    }

    [Fact]
    public void RightClickMenuSetsPersonalFinishedAndDeletesOrders()
    {
        int a = db.Order("M-1", "Menu Hospital", "North", new DateTime(2024, 1, 5), new object[] { "Crown", 11, "A2", 100m });
        int b = db.Order("M-2", "Menu Hospital", "North", new DateTime(2024, 1, 5), new object[] { "Crown", 11, "A2", 100m });
        // Gives each tooth of b a step row, so the delete must also clear MDDetail, as the checks
        // at the end confirm.
        db.Insert("insert into MDDetail (MID, MDID, EName) select MID, ID, 'Zhang' from MDetail where MID = @p0", b);
        var menu = new RightButtonMenu(conn);

        // Db.Order inserts IsPersonal 1; after this call with true, the test expects 0.
        Assert.True(menu.setOrderIsPersonalOrNot(new ArrayList { a.ToString() }, true));
        Assert.True(menu.setOrderFinishedOrNot(a.ToString(), true));
        Assert.Equal("011101101", menu.menuItemVisableState(a.ToString()));
        Assert.True(menu.deleteOrderInfo(new ArrayList { b.ToString() }));

        Assert.Equal(0, Convert.ToInt32(db.Scalar("select IsPersonal from Mechanic where ID = @p0", a)));
        Assert.Equal(1, Convert.ToInt32(db.Scalar("select Finished from Mechanic where ID = @p0", a)));
        Assert.Equal("M-1", menu.getOrderNoById(a.ToString()));
        Assert.Equal(0, Convert.ToInt32(db.Scalar("select count(*) from Mechanic where ID = @p0", b)));
        Assert.Equal(0, Convert.ToInt32(db.Scalar("select count(*) from MDetail where MID = @p0", b)));
        Assert.Equal(0, Convert.ToInt32(db.Scalar("select count(*) from MDDetail where MID = @p0", b)));
    }

    [Fact]
    public void ProcessScanReadsEachOrdersOpenStepAndProducts()
    {
        int a = db.Order("P-1", "Process Hospital", "North", new DateTime(2024, 1, 5),
            new object[] { "Crown", 11, "A2", 100m }, new object[] { "Crown", 12, "A2", 100m }, new object[] { "Crown", 36, "A2", 100m });
        int b = db.Order("P-2", "Process Hospital", "North", new DateTime(2024, 1, 5), new object[] { "Inlay", 46, "A2", 80m });
        db.Insert("insert into MProcedure (MID, DProcedure, IsFinished, isAgain, Accepter) values (@p0, 'Porcelain', 1, 0, 'Old')", a);
        // Order a gets a finished step and an open one. The scan reads only isfinished = 0, newest
        // id first, so it must report this row, with isagain 1 and an empty accepter.
        int open = db.Insert("insert into MProcedure (MID, DProcedure, IsFinished, isAgain, Accepter) values (@p0, 'Porcelain', 0, 1, '')", a);
        // The Crown product id is the smallest MDetail id of its group, which is the first tooth
        // inserted for a.
        int firstCrown = Convert.ToInt32(db.Scalar("select min(ID) from MDetail where MID = @p0", a));

        // The space after the comma is trimmed away. The TPosition < 30 condition keeps teeth 11
        // and 12 and drops 36 and 46, so Crown counts 2 and b keeps no products.
        ArrayList orders = new ProcedureDB(conn).selectOrdersProcedureInfoList("Zhang", "Porcelain", a + ", " + b, " AND TPosition < 30", "");

        Assert.Equal(2, orders.Count);
        var withStep = (OrderProcedureDetail)orders[0];
        Assert.Equal(a, withStep.getOrderID());
        Assert.Equal(0, withStep.getIsFinished());
        Assert.Equal(open, withStep.getProcedureID());
        Assert.Equal(1, withStep.getIsAgain());
        Assert.Equal("", withStep.getAccepterName());
        var crown = (ProductProcedureDetail)withStep.getProductProcedureDetailArr()[0];
        Assert.Equal(firstCrown, crown.getProductID());
        Assert.Equal("Crown", crown.getProductName());
        Assert.Equal(2, crown.getProductsCount());
        var withoutStep = (OrderProcedureDetail)orders[1];
        // Order b has no open Porcelain step, so IsFinished keeps its starting value of -1.
        Assert.Equal(-1, withoutStep.getIsFinished());
        Assert.Empty(withoutStep.getProductProcedureDetailArr());
    }
}
