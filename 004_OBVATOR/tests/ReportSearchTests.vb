Imports System.IO
Imports System.Reflection
Imports Microsoft.Office.Interop

''' <summary>
''' Queries, statistics, exports and the import — each form opened from the main window as the program opens
''' it, its conditions set on its controls, its buttons clicked, the result read from its grid, a workbook or the
''' database. The orders are the test's own (a hospital name of its own), entered the way the database keeps them.
''' </summary>
<Collection("OBVATOR")>
Public Class ReportSearchTests
    ''' <summary>
    ''' The fixture is shared by every test of the OBVATOR collection: fx.Id returns the new row's
    ''' ID, fx.Query returns a DataTable, and Main is the main window whose menus open the forms.
    ''' </summary>
    Private ReadOnly fx As ObvatorFixture
    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so each test gets its own six hex
    ''' characters. Appended to order numbers, hospitals and names, they keep a test's rows apart
    ''' from those of other tests and runs.
    ''' </summary>
    Private ReadOnly sfx As String = Guid.NewGuid().ToString("N").Substring(0, 6)

    Public Sub New(ByVal fx As ObvatorFixture)
        Me.fx = fx
    End Sub

#Region "helpers"
    ''' <summary>An order of hospital hname (the test's suffix added) accepted on the given day, one tooth per position of
    ''' the product at the price; returns its ID.</summary>
    Private Function NewOrder(ByVal fno As String, ByVal hname As String, ByVal accept As Date, ByVal product As String,
                              ByVal price As Decimal, ByVal ParamArray positions() As Integer) As Integer
        ' DeliverDate and FinishDate both take accept plus three days, and Finished and IsCancel
        ' start at 0. SendMan is '业务员' joined in SQL with the suffix. Sub is price times the
        ' number of positions; for example, 300 with positions 21 and 22 gives 600.
        Dim mid As Integer = fx.Id("insert into Mechanic (FactureNo,HName,Area,DName,PName,SendMan,AcceptDate,DeliverDate,FinishDate,Finished,NeedSend," &
                                "TryState,IsCancel,IsFree,IsPersonal,MQuality,Sub) values (@p0,@p1,@p2,'医生','患者','业务员' + @p3,@p4,@p5,@p5,0,0,0,0,0,0,'',@p6)",
                                fno & sfx, hname & sfx, "地区" & sfx, sfx, accept, accept.AddDays(3), price * positions.Length)
        For Each pos As Integer In positions
            ' One MDetail row is written per position, each with the same product, color A2 and
            ' the unit price. With no positions, the order has no detail rows and Sub is 0.
            fx.Query("insert into MDetail (MID,ToothKind,TPosition,Color,Price) values (@p0,@p1,@p2,'A2',@p3)", mid, product, pos, price)
        Next
        Return mid
    End Function

    ''' <summary>A control the designer declared Private WithEvents (VB keeps it behind a property of its name).</summary>
    Friend Shared Function Ctl(Of T)(ByVal f As Form, ByVal name As String) As T
        ' GetProperty returns Nothing for a wrong name and GetValue then throws, so a misspelt
        ' control name fails the test at once.
        Return CType(f.GetType().GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), T)
    End Function

    Private Function Child(Of T As Form)() As T
        ' Last takes the most recent child of that type in MdiChildren, and it throws when none is
        ' open.
        Return fx.Main.MdiChildren.OfType(Of T)().Last()
    End Function

    ''' <summary>The rows of the first sheet of a workbook, read back through the Excel stand-in.</summary>
    Private Shared Function SheetRows(ByVal file As String) As List(Of String())
        ' At most 200 rows of 20 columns are read, and a cell's Nothing becomes "". Reading stops
        ' at the first row whose 20 cells are all empty, so rows after a blank row are not
        ' returned.
        Dim app As New Excel.Application
        Dim sheet As Excel.Worksheet = app.Workbooks.Open(file).Worksheets(1)
        Dim rows As New List(Of String())
        For r As Integer = 1 To 200
            Dim cells As New List(Of String)
            For c As Integer = 1 To 20
                cells.Add(CStr(sheet.Cells(r, c).Value & ""))
            Next
            If cells.All(Function(s) s = "") Then Exit For
            rows.Add(cells.ToArray())
        Next
        Return rows
    End Function

    ''' <summary>The newest workbook the Excel stand-in wrote for a visible Excel window.</summary>
    Private Shared Function LastShownWorkbook(ByVal after As Date) As String
        ' Idle is raised first so handlers hooked to it run before the folder is listed. Files
        ' written before after are ignored, and the newest of the rest is returned, or Nothing
        ' when there is none.
        Application.RaiseIdle(EventArgs.Empty)
        Return Directory.GetFiles(Path.Combine(Path.GetTempPath(), "Excel")).Where(Function(f) File.GetLastWriteTime(f) >= after).
            OrderBy(Function(f) File.GetLastWriteTime(f)).LastOrDefault()
    End Function
#End Region

#Region "订单查询 frmNewSearch"
    Private Function OpenNewSearch(ByVal hname As String, ByVal fromDay As Date, ByVal toDay As Date) As frmNewSearch
        fx.Main.mnuNewSearch.PerformClick()
        Dim f As frmNewSearch = g_frmNewSearch
        Ctl(Of RadioButton)(f, "radioByFromTo").Checked = True
        ' The from date starts at midnight and the to date is 23:59 of its day, so orders accepted
        ' at any hour of the last day are included.
        Ctl(Of DateTimePicker)(f, "dateFromDateTimePicker").Value = fromDay.Date
        Ctl(Of DateTimePicker)(f, "dateToDateTimePicker").Value = toDay.Date.AddHours(23).AddMinutes(59)
        Ctl(Of ComboBox)(f, "cboxHospitalSqlCondition").Text = hname & sfx
        Return f
    End Function

    ''' <summary>The order IDs in the row headers of the order grid.</summary>
    Private Shared Function GridOrderIds(ByVal f As frmNewSearch) As List(Of Integer)
        Dim ids As New List(Of Integer)
        ' Row 0 is the header and column 0 holds the order ID. Blank cells are skipped, and an ID
        ' already collected is not added again, so an order shown on several rows counts once.
        For r As Integer = 1 To f.orderInfoGrid.RowsCount - 1
            Dim id As String = Trim(f.orderInfoGrid(r, 0).Value & "")
            If id <> "" AndAlso Not ids.Contains(CInt(id)) Then ids.Add(CInt(id))
        Next
        Return ids
    End Function

    <Fact>
    Public Sub NewSearch_HospitalAndDates_ListsOnlyThoseOrders()
        ' NS1 and NS2 fall within the seven days, while NS3 is forty days back and NS4 belongs to
        ' another hospital. So only a1 and a2 are expected, compared after sorting.
        Dim a1 As Integer = NewOrder("NS1", "查询医院", Today, "烤瓷冠", 100, 11)
        Dim a2 As Integer = NewOrder("NS2", "查询医院", Today.AddDays(-2), "全瓷冠", 300, 21, 22)
        NewOrder("NS3", "查询医院", Today.AddDays(-40), "烤瓷冠", 100, 11)
        NewOrder("NS4", "别的医院", Today, "烤瓷冠", 100, 11)
        Dim f As frmNewSearch = OpenNewSearch("查询医院", Today.AddDays(-7), Today)
        f.selectButton.PerformClick()
        Assert.Equal(New Integer() {a1, a2}.OrderBy(Function(i) i), GridOrderIds(f).OrderBy(Function(i) i))
        f.Close()
    End Sub

    <Fact>
    Public Sub NewSearch_OrderStat_SumsTheOrdersProductsPerHospital()
        NewOrder("ST1", "汇总医院", Today, "烤瓷冠", 100, 11, 12)
        NewOrder("ST2", "汇总医院", Today, "全瓷冠", 300, 21)
        NewOrder("ST3", "汇总医院", Today.AddDays(-40), "烤瓷冠", 100, 13)
        Dim f As frmNewSearch = OpenNewSearch("汇总医院", Today.AddDays(-1), Today)
        ' Index 1 puts this test's hospital in row 1, and each column is found by its header text
        ' in row 0.
        Ctl(Of ComboBox)(f, "cboxStatByCustomer").SelectedIndex = 1
        Ctl(Of Button)(f, "butOrderInfoStat").PerformClick()
        Dim g As SourceGrid2.Grid = f.orderInfoStatGrid
        Dim col As Func(Of String, Integer) = Function(h) Enumerable.Range(0, g.ColumnsCount).First(Function(c) (g(0, c).Value & "") = h)
        Assert.Equal("汇总医院" & sfx, g(1, 0).Value & "")
        Assert.Equal("2", g(1, col("烤瓷冠")).Value & "")
        Assert.Equal("1", g(1, col("全瓷冠")).Value & "")
        ' ST1 gives 2 烤瓷冠 at 100 and ST2 gives 1 全瓷冠 at 300, so 金额 is 200 + 300 = 500. ST3, forty
        ' days back, is outside the two-day range.
        Assert.Equal("500", g(1, col("金额")).Value & "")
        f.Close()
    End Sub

    <Fact>
    Public Sub NewSearch_RightClick_ReturnsThenDeletesTheOrder()
        Dim mid As Integer = NewOrder("RC1", "右键医院", Today, "烤瓷冠", 100, 11)
        Dim f As frmNewSearch = OpenNewSearch("右键医院", Today, Today)
        f.selectButton.PerformClick()
        '右键所在的格：订单行
        GetType(SourceGrid2.Grid).GetProperty("MouseCellPosition").SetValue(f.orderInfoGrid, New SourceGrid2.Position(1, 2))
        ' Each action asks first and then reports: Yes and OK for the return, then Yes and OK for
        ' the delete. IsCancel is checked in between, before the delete removes the row.
        Using dlg As New Dialogs("Yes", "OK", "Yes", "OK")
            f.menuItemCancelOrder.PerformClick()
            Assert.Equal(1, CInt(fx.Query("select IsCancel from Mechanic where ID=@p0", mid).Rows(0)(0)))
            f.menuItemDelete.PerformClick()
            Assert.Equal(New String() {"您是否要把订单RC1" & sfx & "退货？", "设置成功！", "您是否要删除订单RC1" & sfx & "？", "删除成功！"}, dlg.Texts.ToArray())
        End Using
        ' union all counts the order row and its detail rows together, so 0 means neither Mechanic
        ' nor MDetail keeps a row.
        Assert.Equal(0, fx.Query("select ID from Mechanic where ID=@p0 union all select ID from MDetail where MID=@p0", mid).Rows.Count)
        Assert.Empty(GridOrderIds(f))
        f.Close()
    End Sub

    <Fact>
    Public Sub NewSearch_Export_WritesTheOrdersToAWorkbook()
        NewOrder("EX1", "导出医院", Today, "烤瓷冠", 100, 11)
        NewOrder("EX2", "导出医院", Today, "全瓷冠", 300, 21)
        Dim f As frmNewSearch = OpenNewSearch("导出医院", Today, Today)
        f.selectButton.PerformClick()
        Dim start As Date = Now.AddSeconds(-1)
        Ctl(Of Button)(f, "butExport").PerformClick()
        Dim rows As List(Of String()) = SheetRows(LastShownWorkbook(start))
        ' The sheet has one header row and one row per order. Both data rows are joined, so the
        ' test depends neither on which order comes first nor on which column holds the number.
        Assert.Equal(3, rows.Count)
        Assert.Contains("EX1" & sfx, String.Join("|", rows(1)) & String.Join("|", rows(2)))
        Assert.Contains("EX2" & sfx, String.Join("|", rows(1)) & String.Join("|", rows(2)))
        f.Close()
    End Sub
#End Region

#Region "统计查询 frmSearch"
    Private Function OpenSearch(ByVal searchClass As String, ByVal item As String) As frmSearch
        fx.Main.mnuSearch.PerformClick()
        Dim f As frmSearch = g_frmSearch
        f.cboSearchClass.Text = searchClass
        f.cboItem.Text = item
        Return f
    End Function

    ''' <summary>Precious metal of an order: weight and the paid fee.</summary>
    Private Sub Metal(ByVal mid As Integer, ByVal name As String, ByVal weight As Decimal, ByVal fee As Decimal)
        ' BInMaterial records the metal's weight in MCount and its fee in MSub. PriceList records
        ' the same fee as a payment of PayKind 1, and both are dated now.
        fx.Query("insert into BInMaterial (MID,ProName,MName,MCount,MSub,inputDate) values (@p0,'烤瓷冠',@p1,@p2,@p3,getdate())", mid, name, weight, fee)
        fx.Query("insert into PriceList (MID,PayKind,Money,MDate) values (@p0,1,@p1,getdate())", mid, fee)
    End Sub

    <Fact>
    Public Sub Search_MaterialMonthReport_SumsTheHospitalsMetalPerDoctor()
        ' MT1 and MT2 give 2.5 + 1.5 = 4 of the metal and 500 + 300 = 800. MT3 was accepted forty
        ' days earlier and MT4 belongs to another hospital, so neither enters the doctor's row or
        ' the 小计 row.
        Metal(NewOrder("MT1", "材料医院", Today, "烤瓷冠", 100, 11), "黄金" & sfx, 2.5D, 500)
        Metal(NewOrder("MT2", "材料医院", Today, "烤瓷冠", 100, 12), "黄金" & sfx, 1.5D, 300)
        Metal(NewOrder("MT3", "材料医院", Today.AddDays(-40), "烤瓷冠", 100, 13), "黄金" & sfx, 9, 900)
        Metal(NewOrder("MT4", "别的材料医院", Today, "烤瓷冠", 100, 14), "黄金" & sfx, 7, 700)
        Dim f As frmSearch = OpenSearch("材料表", "月报")
        f.cboTimeKind.SelectedIndex = 0
        f.cboHospital.Text = "材料医院" & sfx
        f.radDate.Checked = True
        f.dtpDate.Value = Today
        f.btnSearch.PerformClick()
        Dim g As AxMSFlexGridLib.AxMSFlexGrid = f.msgResult
        ' The grid has four rows in all: row 1 is the doctor ('医生', set by NewOrder) and row 2 is
        ' the 小计 row.
        Assert.Equal(4, g.Rows)
        Assert.Equal({"医生", "黄金" & sfx, "4", "800"}, {g.get_TextMatrix(1, 1), g.get_TextMatrix(1, 3), CDec(g.get_TextMatrix(1, 4)).ToString("0.##"), CDec(g.get_TextMatrix(1, 5)).ToString("0.##")})
        Assert.Equal({"小计:", "4", "800"}, {g.get_TextMatrix(2, 3), CDec(g.get_TextMatrix(2, 4)).ToString("0.##"), CDec(g.get_TextMatrix(2, 5)).ToString("0.##")})
        '另存为：表格写入 SalesDayRpt.xls
        Dim file As String = Path.Combine(Application.StartupPath, "SalesDayRpt.xls")
        f.cmdSaveAs.PerformClick()
        Dim rows As List(Of String()) = SheetRows(file)
        Assert.Equal({"医生", "黄金" & sfx, "4", "800"}, {rows(1)(1), rows(1)(3), rows(1)(4), rows(1)(5)})
        f.Close()
    End Sub

    <Fact>
    Public Sub Search_EndBeforeStart_IsRefused()
        NewOrder("RF1", "时间医院", Today, "烤瓷冠", 100, 11)
        Dim f As frmSearch = OpenSearch("业务员考核", "每日报")
        ' The range runs from today back to three days earlier, which the form rejects with one
        ' message box. The grid keeps just two rows, with an empty cell at row 1, column 1.
        f.radDates.Checked = True
        f.dtpStart.Value = Today
        f.dtpEnd.Value = Today.AddDays(-3)
        Using dlg As New Dialogs("OK")
            f.btnSearch.PerformClick()
            Assert.Equal({"请选择正确的时间！"}, dlg.Texts.ToArray())
        End Using
        Assert.Equal(2, f.msgResult.Rows)
        Assert.Equal("", f.msgResult.get_TextMatrix(1, 1))
        f.Close()
    End Sub
#End Region

#Region "制作流程统计 frmSearchPro、业务量合算 frmOperation、业务量监控 frmOperationControl"
    <Fact>
    Public Sub SearchPro_DeliveryStatistic_ListsTheDaysOrders()
        ' SP1 at midnight and SP2 at 10:00 share the day, while SP3 is a day earlier. Rows of
        ' other orders on that day are dropped by the suffix filter, and grid row r sits at list
        ' index r-1, hence the +1 when reading the hospital.
        Dim older As Date = Today.AddDays(-50)
        NewOrder("SP1", "流程医院", older, "烤瓷冠", 100, 11)
        NewOrder("SP2", "流程医院", older.AddHours(10), "烤瓷冠", 100, 12)
        NewOrder("SP3", "流程医院", older.AddDays(-1), "烤瓷冠", 100, 13)
        fx.Main.mnuSearchPro.PerformClick()
        Dim f As frmSearchPro = g_frmSearchPro
        f.cboSearchClass.Text = "发货情况统计"
        f.radDate.Checked = True
        f.dtpDate.Value = older
        f.btnSearch.PerformClick()
        Dim nos As New List(Of String)
        For r As Integer = 1 To f.msgResult.Rows - 1
            nos.Add(f.msgResult.TextMatrix(r, 1))
        Next
        Assert.Equal({"SP1" & sfx, "SP2" & sfx}, nos.Where(Function(n) n.EndsWith(sfx)).ToArray())
        Assert.Equal("流程医院" & sfx, f.msgResult.TextMatrix(nos.IndexOf("SP1" & sfx) + 1, 2))
        f.Close()
    End Sub

    <Fact>
    Public Sub SearchPro_ProductStatistic_SumsTheDepartmentsTeethPerProduct()
        Dim dept As String = "车瓷" & sfx
        For Each pair As Object() In {New Object() {NewOrder("PP1", "产品医院", Today, "烤瓷冠", 100, 11, 12), 1}, New Object() {NewOrder("PP2", "产品医院", Today, "全瓷冠", 300, 21), 1},
                                      New Object() {NewOrder("PP3", "产品医院", Today, "全瓷冠", 300, 22), 0}}
            ' Each order gets one step record in the department: PP1 (2 烤瓷冠) and PP2 (1 全瓷冠) are
            ' finished, and PP3 (1 全瓷冠) is not. ETime is a day later.
            fx.Query("insert into MProcedure (MID,DName,EName,STime,FTime,ETime,IsFinished) values (@p0,@p1,'员工',getdate(),getdate(),dateadd(dd,1,getdate()),@p2)", pair(0), dept, pair(1))
        Next
        fx.Main.mnuSearchPro.PerformClick()
        Dim f As frmSearchPro = g_frmSearchPro
        f.cboSearchClass.Text = "生产产品统计"
        f.cboItem.Text = "按部门统计"
        f.txtField.Text = dept
        f.radDate.Checked = True
        f.dtpDate.Value = Today
        f.btnSearch.PerformClick()
        Dim g As AxMSFlexGridLib.AxMSFlexGrid = f.msgResult
        ' Only finished records count: 全瓷冠 shows PP2's 1 tooth, 烤瓷冠 shows PP1's 2, and the total
        ' row gives 3. PP3 is left out.
        Assert.Equal({dept, "全瓷冠", "1", "1"}, Enumerable.Range(1, 4).Select(Function(c) g.TextMatrix(1, c)).ToArray())
        Assert.Equal({dept, "烤瓷冠", "2", "1"}, Enumerable.Range(1, 4).Select(Function(c) g.TextMatrix(2, c)).ToArray())
        Assert.Equal({"合计：", "3"}, {g.TextMatrix(3, 2), g.TextMatrix(3, 3)})
        f.Close()
    End Sub

    <Fact>
    Public Sub Operation_AllProducts_SumsTeethAndMoneyPerProduct()
        ' For the crown, OP1 2 × 100 + OP2 1 × 120 gives 3 teeth and 320. For the bridge, OP3
        ' gives 1 × 300. OP4, forty days back, is outside today's range.
        Dim crown As String = "冠" & sfx, bridge As String = "桥" & sfx
        NewOrder("OP1", "合算医院", Today, crown, 100, 11, 12)
        NewOrder("OP2", "合算医院", Today, crown, 120, 21)
        NewOrder("OP3", "合算医院", Today, bridge, 300, 31)
        NewOrder("OP4", "合算医院", Today.AddDays(-40), crown, 100, 41)
        fx.Main.mnuOperation.PerformClick()
        Dim f As frmOperation = g_frmOperation
        f.TabKind.SelectedIndex = 1
        f.cboTimeKind.SelectedIndex = 0
        f.dtpStart.Value = Today
        f.dtpEnd.Value = Today.AddHours(23).AddMinutes(59)
        f.cmdSearchAll.PerformClick()
        ' Rows are keyed by the first column, and each value is teeth/money formatted "0.##", so a
        ' decimal such as 320.00 compares as "320".
        Dim rows As Dictionary(Of String, String) = f.dgwDetail.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
            ToDictionary(Function(r) CStr(r.Cells(0).Value & ""), Function(r) CDec(r.Cells(1).Value).ToString("0.##") & "/" & CDec(r.Cells(2).Value).ToString("0.##"))
        Assert.Equal("3/320", rows(crown))
        Assert.Equal("1/300", rows(bridge))
        Assert.True(rows.ContainsKey("合计："))
        f.Close()
    End Sub

    <Fact>
    Public Sub OperationControl_ByHospital_CountsTheDaysOrdersAndMoney()
        ' On day, OC1 (2 teeth, 200) and OC2 (1 tooth, 300) give 数量 2 and 金额 500, so 数量 counts
        ' orders, not teeth. OC3 gives the next day 1 and 100, and the totals are 3 and 600.
        Dim day As Date = Today.AddDays(-60)
        NewOrder("OC1", "监控医院", day.AddHours(9), "烤瓷冠", 100, 11, 12)
        NewOrder("OC2", "监控医院", day.AddHours(15), "全瓷冠", 300, 21)
        NewOrder("OC3", "监控医院", day.AddDays(1), "烤瓷冠", 100, 11)
        fx.Main.mnuOperationControl.PerformClick()
        Dim f As frmOperationControl = g_frmOperationControl
        f.TabKind.SelectedIndex = 0
        f.cboxStatByCustomer.Text = "医院"
        f.cboHName.Text = "监控医院" & sfx
        f.rdbDay.Checked = True
        f.dtpStar.Value = day
        f.dtpEnd.Value = day.AddDays(1)
        f.btnSearch.PerformClick()
        Dim row As DataGridViewRow = f.dgwDetail.Rows.Cast(Of DataGridViewRow)().First(Function(r) (r.Cells(0).Value & "") = "监控医院" & sfx)
        Dim cell As Func(Of String, String) = Function(h) CDec(row.Cells(h).Value).ToString("0.##")
        ' Each column name is a date as MM-dd followed by 数量 or 金额, so the test builds the names
        ' from the same dates.
        Assert.Equal({"2", "500", "1", "100", "3", "600"}, {cell(day.ToString("MM-dd") & " 数量"), cell(day.ToString("MM-dd") & " 金额"),
                     cell(day.AddDays(1).ToString("MM-dd") & " 数量"), cell(day.AddDays(1).ToString("MM-dd") & " 金额"), cell("数量合计"), cell("金额合计")})
        f.Close()
    End Sub
#End Region

#Region "导入数据 frmGetOutData"
    ''' <summary>Opens 导入数据 (teeth in European numbering) on a workbook of a header row and the given rows, each a product
    ''' (单号、医院、医生、患者、收件、交货、完成、盒色、星级、备注、颜色、牙位、产品、数量、单价; 单价 empty: the hospital's price), every cell as text.</summary>
    Private Function ImportSheet(ByVal ParamArray rows()() As String) As frmGetOutData
        ' Row 1 gets headers 列1, 列2 and so on, and each value gets a leading apostrophe, which
        ' Excel reads as a text marker, so teeth lists such as "11,12" and dates stay text. The
        ' column count comes from the first row, so every row must be at least as long.
        Dim file As String = Path.Combine(Path.GetTempPath(), "import" & sfx & ".xls")
        Dim app As New Excel.Application
        Dim book As Excel.Workbook = app.Workbooks.Add()
        Dim sheet As Excel.Worksheet = book.Worksheets(1)
        For c As Integer = 1 To rows(0).Length
            sheet.Cells(1, c) = "列" & c
            For r As Integer = 0 To rows.Length - 1
                sheet.Cells(r + 2, c) = "'" & rows(r)(c - 1)
            Next
        Next
        book.SaveAs(file)
        fx.Main.mnuGetOutData.PerformClick()
        Dim f As frmGetOutData = g_frmGetOutData
        ' European numbering is chosen before the file is picked, because the grid is already
        ' filled once the pick below returns.
        f.radEurope.Checked = True
        f.ofdExcel.FileName = file
        Using dlg As New Dialogs()
            ' OnFileOk is protected, so it is invoked by reflection to raise the dialog's FileOk
            ' as if the user had confirmed the file. No message box may appear while the workbook
            ' is read.
            GetType(FileDialog).GetMethod("OnFileOk", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.ofdExcel, {New System.ComponentModel.CancelEventArgs()})
            Assert.Empty(dlg.Texts)
        End Using
        Return f
    End Function

    <Fact>
    Public Sub GetOutData_ImportsAWorkbookIntoOrders()
        Dim product As String = "导入冠" & sfx, hname As String = "导入医院" & sfx
        fx.Query("insert into Product (Name,Price,IsInvalid) values (@p0,150,0)", product)
        Dim hid As Integer = fx.Id("insert into Hospital (Name,Area,IsVip,IsExist) values (@p0,@p1,0,0)", hname, "导入地区" & sfx)
        fx.Query("insert into PValue (HID,PName,Price) values (@p0,@p1,150)", hid, product)
        ' The unit price is empty, so the hospital's PValue price of 150 applies: teeth 11 and 12
        ' give count 2, price 150 and sum 300 in grid columns 14 to 16.
        Dim f As frmGetOutData = ImportSheet({"IM1" & sfx, hname, "张医生", "李患者", Today.ToString("yyyy-MM-dd"), Today.AddDays(3).ToString("yyyy-MM-dd"), "", "红", "", "导入", "A2", "11,12", product, "", ""})
        Assert.Equal({"IM1" & sfx, hname, "2", "150", "300"}, {f.msgResult.TextMatrix(1, 1), f.msgResult.TextMatrix(1, 2), f.msgResult.TextMatrix(1, 14), f.msgResult.TextMatrix(1, 15), f.msgResult.TextMatrix(1, 16)})
        Using dlg As New Dialogs("OK")
            f.cmdSave.PerformClick()
            Assert.Equal({"保存成功！"}, dlg.Texts.ToArray())
        End Using
        ' Area comes from the hospital record, not from the sheet, and Sub equals the grid's 300.
        Dim m As DataTable = fx.Query("select ID,HName,Area,DName,PName,Sub from Mechanic where FactureNo=@p0", "IM1" & sfx)
        Assert.Equal(1, m.Rows.Count)
        Assert.Equal({hname, "导入地区" & sfx, "张医生", "李患者", "300"}, {m.Rows(0)("HName") & "", m.Rows(0)("Area") & "", m.Rows(0)("DName") & "", m.Rows(0)("PName") & "", CDec(m.Rows(0)("Sub")).ToString("0.##")})
        Dim d As DataTable = fx.Query("select ToothKind,TPosition,Price from MDetail where MID=@p0 order by TPosition", m.Rows(0)("ID"))
        Assert.Equal({product & " 11 150", product & " 12 150"}, d.Rows.Cast(Of DataRow)().Select(Function(r) r(0) & " " & r(1) & " " & CDec(r(2)).ToString("0.##")).ToArray())
        f.Close()
    End Sub

    <Fact>
    Public Sub GetOutData_OrderSumAddsUpTheTeethTimesTheUnitPriceOfEachOfItsRows()
        Dim product As String = "导入冠" & sfx, hname As String = "导入医院" & sfx
        fx.Query("insert into Product (Name,Price,IsInvalid) values (@p0,150,0)", product)
        fx.Query("insert into Hospital (Name,Area,IsVip,IsExist) values (@p0,'',0,0)", hname)
        Dim day As String = Today.ToString("yyyy-MM-dd")
        Dim row As Func(Of String, String, String, String()) = Function(fno, teeth, price) {fno & sfx, hname, "医生", "患者", day, day, "", "", "", "", "A2", teeth, product, "", price}
        '一张单一行（单价带角分），一张单两行
        Dim f As frmGetOutData = ImportSheet(row("IM2", "11,12,13", "99.5"), row("IM3", "11,12", "100"), row("IM3", "21", "99.5"))
        Assert.Equal({"298.5", "200", "99.5"}, {f.msgResult.TextMatrix(1, 16), f.msgResult.TextMatrix(2, 16), f.msgResult.TextMatrix(3, 16)})
        Using dlg As New Dialogs("OK")
            f.cmdSave.PerformClick()
            Assert.Equal({"保存成功！"}, dlg.Texts.ToArray())
        End Using
        Assert.Equal({298.5D, 299.5D}, fx.Query("select Sub from Mechanic where FactureNo in (@p0,@p1) order by FactureNo", "IM2" & sfx, "IM3" & sfx).Rows.Cast(Of DataRow)().Select(Function(r) CDec(r(0))).ToArray())
        f.Close()
    End Sub
#End Region

#Region "装箱发货查询 frmSendInfo、订单查询的详细查询"
    <Fact>
    Public Sub SendInfo_ListsTheShipmentWithItsOrdersAndMoney()
        Dim o1 As Integer = NewOrder("SI1", "发货医院", Today, "烤瓷冠", 100, 11, 12)
        Dim o2 As Integer = NewOrder("SI2", "发货医院", Today, "全瓷冠", 300, 21)
        ' One shipment of this hospital holds both orders, with IsSend 1 and ETime now.
        Dim siid As Integer = fx.Id("insert into SendInfo (sendnum,SendKind,CustomName,Delivercom,ETime,IsSend) values (@p0,0,@p1,'快递',getdate(),1)", "SH" & sfx, "发货医院" & sfx)
        For Each mid As Integer In {o1, o2}
            fx.Query("insert into SendDetail (SIID,MID) values (@p0,@p1)", siid, mid)
        Next
        fx.Main.mnuSendInfo.PerformClick()
        Dim f As frmSendInfo = g_frmSendInfo
        f.dtpStart.Value = Today
        f.dtpEnd.Value = Today
        f.txtSendNum.Text = "SH" & sfx
        f.btnSearch.PerformClick()
        Dim rows As DataGridViewRow() = f.dgvTotal.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).ToArray()
        Assert.Single(rows)
        ' 订单数量 counts the two orders, and 金额 adds their Sub: 200 + 300 = 500.
        Assert.Equal({"SH" & sfx, "发货医院" & sfx, "2", "500"}, {rows(0).Cells("送货单号").Value & "", rows(0).Cells("客户名称").Value & "",
                     rows(0).Cells("订单数量").Value & "", CDec(rows(0).Cells("金额").Value).ToString("0.##")})
        f.Close()
    End Sub

    <Fact>
    Public Sub NewSearch_ByOrderNumbers_ListsJustThoseOrders()
        ' AC1 and AC3 lie 100 and 300 days back and AC2 is today, so only the typed numbers decide
        ' the result, not the dates.
        Dim a As Integer = NewOrder("AC1", "详细医院", Today.AddDays(-100), "烤瓷冠", 100, 11)
        NewOrder("AC2", "详细医院", Today, "烤瓷冠", 100, 12)
        Dim c As Integer = NewOrder("AC3", "详细医院", Today.AddDays(-300), "烤瓷冠", 100, 13)
        fx.Main.mnuNewSearch.PerformClick()
        Dim f As frmNewSearch = g_frmNewSearch
        Dim txt As TextBox = Ctl(Of TextBox)(f, "txtAccurateInfo")
        For Each no As String In {"AC1" & sfx, "AC3" & sfx}
            txt.Text = no
            ' OnKeyPress is protected. Invoking it with Chr(13) acts as pressing Enter, which adds
            ' the typed number to the list and, as asserted below, ticks the exact-search box.
            txt.GetType().GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(txt, {New KeyPressEventArgs(Chr(13))})
        Next
        Dim lsb As ListBox = Ctl(Of ListBox)(f, "lsbAccurateInfo")
        Assert.Equal({"AC1" & sfx, "AC3" & sfx}, lsb.Items.Cast(Of String)().ToArray())
        Assert.True(Ctl(Of CheckBox)(f, "chkAccurateSearch").Checked)
        f.selectButton.PerformClick()
        Assert.Equal({a, c}, GridOrderIds(f).OrderBy(Function(i) i).ToArray())
        lsb.Items.Clear()
        f.Close()
    End Sub
#End Region

#Region "报表 frmReport"
    <Fact>
    Public Sub Report_PrintsTheOrdersOfItsTemplate()
        Dim o1 As Integer = NewOrder("RP1", "报表医院", Today, "烤瓷冠", 100, 11, 12)
        Dim o2 As Integer = NewOrder("RP2", "报表医院", Today, "全瓷冠", 300, 21)
        NewOrder("RP3", "报表医院", Today, "全瓷冠", 300, 22)
        '打印模版：单号、医院、产品三列，订单与明细按 ID=MID 关联
        Dim panel As Integer = fx.Id("insert into printpanel (PaperName,PaperSize,HorRoVer,TopMargin,BottomMargin,LeftMargin,RightMargin,RowHeight,startTableX) values ('A4',9,0,1,1,1,1,0.8,0.8)")
        ' The mechanic–mdetail relation is inserted only when missing, so repeated runs keep a
        ' single such row.
        If fx.Query("select ID from tablerelation where MainTablename='mechanic' and SendTableName='mdetail'").Rows.Count = 0 Then
            fx.Query("insert into tablerelation (MainTablename,MainKey,SendTableName,SMainKey) values ('mechanic','ID','mdetail','MID')")
        End If
        ' n numbers the columns 1 to 3 in order, and each field is a Varchar of its table printed
        ' at 9 point, not bold.
        Dim n As Integer = 0
        For Each col As String() In {New String() {"单号", "FactureNo", "mechanic"}, New String() {"医院", "HName", "mechanic"}, New String() {"产品", "ToothKind", "mdetail"}}
            n += 1
            Dim field As Integer = fx.Id("insert into printField (fieldName,fieldType,tableName,fieldfont,fieldsize,fieldbold,Isposition,fieldState) values (@p0,'Varchar',@p1,'宋体',9,0,0,0)", col(1), col(2))
            fx.Query("insert into printTable (panelID,fieldID,colName,ColNum,colWidth,ColumTime,ColumTimeSP,ColumTimeDetail,ColumMerger) values (@p0,@p1,@p2,@p3,10,-1,-1,0,0)", panel, field, col(0), n)
        Next
        ' PublicWhere limits the report to RP1 and RP2, so RP3 of the same hospital must not be
        ' printed.
        Dim f As New frmReport With {.PanelID = panel, .PublicWhere = " and mechanic.ID in (" & o1 & "," & o2 & ")"}
        Using dlg As New Dialogs()
            f.Show()
            Application.DoEvents()
            Assert.Empty(dlg.Texts)
        End Using
        Dim doc As Object = f.AxGRPrintViewer1.Document
        ' The document is late bound, so its Text is read by reflection. Each line's tab-separated
        ' cells are trimmed and rejoined with single spaces, and blank lines and cells are
        ' dropped.
        Dim text As String = CStr(doc.GetType().GetProperty("Text").GetValue(doc))
        Dim lines As String() = text.Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries).Select(Function(l) String.Join(" ", l.Split({vbTab}, StringSplitOptions.RemoveEmptyEntries).Select(Function(c) c.Trim()))).ToArray()
        Assert.Contains("单号 医院 产品", lines)
        Assert.Contains("RP1" & sfx & " 报表医院" & sfx & " 烤瓷冠", lines)
        Assert.Contains("RP2" & sfx & " 报表医院" & sfx & " 全瓷冠", lines)
        Assert.DoesNotContain(lines, Function(l) l.Contains("RP3" & sfx))
        f.Close()
    End Sub
#End Region

#Region "消毒记录查询 frmDisinfection"
    <Fact>
    Public Sub Disinfection_ListsTheHospitalsDisinfectionsOfThePeriod()
        Dim day As Date = Today.AddDays(-20)
        Dim mids As Integer() = {NewOrder("DI1", "消毒医院", day, "烤瓷冠", 100, 11), NewOrder("DI2", "消毒医院", day, "烤瓷冠", 100, 12), NewOrder("DI3", "别的消毒医院", day, "烤瓷冠", 100, 13)}
        ' DI1 is disinfected on day and DI2 five days before, outside day-1 to day; DI3 belongs to
        ' another hospital. Each record ends 30 minutes after it starts.
        For Each pair As Object() In {New Object() {mids(0), day.AddHours(9)}, New Object() {mids(1), day.AddDays(-5)}, New Object() {mids(2), day.AddHours(10)}}
            fx.Query("insert into Disinfect (MID,Dept,EName,STime,ETime) values (@p0,'模型消毒',@p1,@p2,dateadd(mi,30,@p2))", pair(0), "消毒员" & sfx, pair(1))
        Next
        fx.Main.mnuDisinfection.PerformClick()
        Dim f As frmDisinfection = g_frmDisinfection
        f.radDates.Checked = True
        f.dtpStart.Value = day.AddDays(-1)
        f.dtpEnd.Value = day
        f.cboHName.Text = "消毒医院" & sfx
        f.btnSelect.PerformClick()
        Dim rows As String() = f.dgwSet.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
            Select(Function(r) CStr(r.Cells("订单编号").Value & " " & r.Cells("工序").Value & " " & r.Cells("消毒员").Value)).ToArray()
        Assert.Equal({"DI1" & sfx & " 模型消毒 消毒员" & sfx}, rows)
        f.Close()
    End Sub
#End Region

#Region "图表分析 frmOperation → frmSelectChart → frmChart"
    <Fact>
    Public Sub Operation_Chart_DrawsTheProductsSumsAsBars()
        Dim crown As String = "图冠" & sfx, bridge As String = "图桥" & sfx
        Dim day As Date = Today.AddDays(-70)
        NewOrder("CH1", "图表医院", day, crown, 100, 11, 12)
        NewOrder("CH2", "图表医院", day, bridge, 300, 31)
        fx.Main.mnuOperation.PerformClick()
        Dim f As frmOperation = g_frmOperation
        f.TabKind.SelectedIndex = 1
        f.cboTimeKind.SelectedIndex = 0
        f.dtpStart.Value = day
        f.dtpEnd.Value = day.AddHours(23).AddMinutes(59)
        f.cmdSearchAll.PerformClick()
        '模态窗口：选图表（柱状图），再读出图表的柱子后关闭
        Dim bars As New Dictionary(Of String, Double)
        ' frmSelectChart and frmChart are modal, so PerformClick does not return until they close.
        ' The timer's Tick keeps firing every 100 ms inside their message loop.
        Using tmr As New Timer With {.Interval = 100}
            AddHandler tmr.Tick, Sub()
                                     ' OpenForms is copied with ToArray because closing a form
                                     ' while enumerating the live collection would change it.
                                     For Each w As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                         If TypeOf w Is frmSelectChart AndAlso w.Visible Then
                                             CType(w, frmSelectChart).cmdOk.PerformClick()
                                         ElseIf TypeOf w Is frmChart AndAlso w.Visible Then
                                             Dim pane As ZedGraph.GraphPane = CType(w, frmChart).ZGChart.GraphPane
                                             For i As Integer = 0 To pane.CurveList(0).Points.Count - 1
                                                 ' Each bar's label is a product name and its height
                                                 ' is money, not teeth: crown 2 × 100 = 200, bridge
                                                 ' 300. The 合计 row must not be drawn as a bar.
                                                 bars(pane.XAxis.Scale.TextLabels(i)) = pane.CurveList(0).Points(i).Y
                                             Next
                                             w.Close()
                                         End If
                                     Next
                                 End Sub
            tmr.Start()
            f.cmdChart.PerformClick()
        End Using
        Assert.Equal(200, bars(crown))
        Assert.Equal(300, bars(bridge))
        Assert.DoesNotContain("合计：", bars.Keys)
        f.Close()
    End Sub
#End Region
End Class
