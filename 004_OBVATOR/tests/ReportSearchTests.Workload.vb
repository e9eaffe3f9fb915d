Imports System.IO
Imports System.Reflection
Imports Microsoft.Office.Interop

Partial Public Class ReportSearchTests

#Region "上报汇总 frmWasteSearch"
    ''' <summary>An order finished on the day, its product of an upload class, with the batches of its porcelain and
    ''' its alloy on its certificate; returns its ID.</summary>
    Private Function CertifiedOrder(ByVal fno As String, ByVal finish As Date, ByVal product As String, ByVal ParamArray positions() As Integer) As Integer
        ' NewOrder appends the suffix to the hospital, so the order belongs to "上报医院" plus suffix,
        ' which is the hospital that OpenWasteSearch creates. At price 100 its Sub is 100 times
        ' the number of positions.
        Dim mid As Integer = NewOrder(fno, "上报医院", finish, product, 100, positions)
        ' NewOrder left Finished at 0 and FinishDate at the accept day plus 3. This moves
        ' FinishDate to the given day, so an order finished on day falls in the window
        ' OpenWasteSearch sets (day-1 to day), and one finished ten days earlier does not.
        fx.Query("update Mechanic set Finished=1,FinishDate=@p1 where ID=@p0", mid, finish)
        fx.Query("insert into CertificateMaterial (MID,Material,CNum1) values (@p0,'瓷粉',@p1)", mid, "C-" & fno)
        ' The alloy material is named "合金" plus suffix, the same value OpenWasteSearch stores
        ' under UpLoadHeJin. Its batch, "J-" plus the order number, is what the tests expect in
        ' the alloy column.
        fx.Query("insert into CertificateMaterial (MID,Material,CNum1) values (@p0,@p1,@p2)", mid, "合金" & sfx, "J-" & fno)
        Return mid
    End Function

    Private Function OpenWasteSearch(ByVal day As Date) As frmWasteSearch
        Dim product As String = "上报冠" & sfx
        ' Product, hospital and the UpLoadHeJin setting are inserted before the menu click opens
        ' the form. OtherName 定制冠 and BigKind 固定义齿 are the values the export test reads back in
        ' the first and third workbook columns.
        fx.Query("insert into Product (Name,OtherName,BigKind,Price,IsInvalid) values (@p0,'定制冠','固定义齿',100,0)", product)
        fx.Query("insert into Hospital (Name,CusKind,IsVip,IsExist) values (@p0,'',0,0)", "上报医院" & sfx)
        fx.Query("insert into SystemSet (Kind,Value1) values ('UpLoadHeJin',@p0)", "合金" & sfx)
        fx.Main.mnuWasteSearch.PerformClick()
        Dim f As frmWasteSearch = g_frmWasteSearch
        Using dlg As New Dialogs()
            ' Index 1 is the product upload kind. The change runs inside an empty Dialogs scope,
            ' so the assertion fails if selecting it shows any message box.
            f.cbokind.SelectedIndex = 1
            Assert.Empty(dlg.Texts)
        End Using
        ' The window spans the day before and the day itself; for example, day = today-80 gives
        ' today-81 to today-80.
        f.dtpStartDate.Value = day.AddDays(-1)
        f.DtpEndDate.Value = day
        Return f
    End Function

    ''' <summary>The grid's data rows of the test's hospital: 单号, 数量, 瓷粉批号, 合金批号.</summary>
    Private Function WasteRows(ByVal f As frmWasteSearch) As String()
        ' Rows 1 to Rows-2 skip the header row 0 and the grid's last row. Only rows whose column 2
        ' is this test's hospital are kept, and their columns 5 to 8 are joined with spaces, e.g.
        ' order number, "2", "C-WS1", "J-WS1".
        Return Enumerable.Range(1, f.msgResult.Rows - 2).Where(Function(r) f.msgResult.TextMatrix(r, 2) = "上报医院" & sfx).
            Select(Function(r) String.Join(" ", Enumerable.Range(5, 4).Select(Function(c) f.msgResult.TextMatrix(r, c)))).ToArray()
    End Function

    ''' <summary>A number as "0.##" (the grids show decimals as the database gives them), other text as it is.</summary>
    Private Shared Function Num(ByVal text As String) As String
        ' For example, "2.50" gives "2.5" and "3.00" gives "3", while "回收" and "" stay as they are
        ' because IsNumeric is False for them.
        Return If(IsNumeric(text), CDec(text).ToString("0.##"), text)
    End Function

    <Fact>
    Public Sub WasteSearch_ProductUpload_ListsTheFinishedCertifiedOrders()
        ' WS1 (teeth 11 and 12) is finished on day and has certificates. WS2 is finished ten days
        ' earlier, outside the window. WS3 is never finished and has no certificate rows. So only
        ' WS1 is expected, with quantity 2.
        Dim day As Date = Today.AddDays(-80)
        CertifiedOrder("WS1", day, "上报冠" & sfx, 11, 12)
        CertifiedOrder("WS2", day.AddDays(-10), "上报冠" & sfx, 13)
        NewOrder("WS3", "上报医院", day, "上报冠" & sfx, 100, 14)
        Dim f As frmWasteSearch = OpenWasteSearch(day)
        f.cmdSearch.PerformClick()
        Assert.Equal({"WS1" & sfx & " 2 C-WS1 J-WS1"}, WasteRows(f))
        f.Close()
    End Sub

    <Fact>
    Public Sub WasteSearch_Export_WritesTheTemplateAndSavesTheUpload()
        Dim day As Date = Today.AddDays(-85)
        Dim mid As Integer = CertifiedOrder("WE1", day, "上报冠" & sfx, 21)
        Dim f As frmWasteSearch = OpenWasteSearch(day)
        f.cmdSearch.PerformClick()
        ' The start is one second back so that a workbook whose write time falls within the
        ' current second still passes LastShownWorkbook's >= test.
        Dim start As Date = Now.AddSeconds(-1)
        ' The two answers go to the two boxes in turn: Yes to also saving into the database, then
        ' OK to the success box.
        Using dlg As New Dialogs("Yes", "OK")
            f.cmdSave.PerformClick()
            Assert.Equal({"是否同时保存到数据库？", "保存成功。"}, dlg.Texts.ToArray())
        End Using
        ' The exported row is found by its order number in column 3. Column 5 is not compared, and
        ' the quantity is "1" because WE1 has the single position 21.
        Dim row As String() = SheetRows(LastShownWorkbook(start)).First(Function(r) r(3) = "WE1" & sfx)
        Assert.Equal({"定制冠", "上报医院" & sfx, "固定义齿", "WE1" & sfx, "1", "C-WE1", "J-WE1"}, {row(0), row(1), row(2), row(3), row(4), row(6), row(7)})
        Assert.Equal("WE1" & sfx, fx.Query("select FactoryNO from UpLoadProduct where MID=@p0", mid).Rows(0)(0))
        '已上报的订单不再列出；上报记录列出这次上报
        f.cmdSearch.PerformClick()
        Assert.Empty(WasteRows(f))
        ' Setting SelectedIndex to the value it already holds raises no change, so the form goes
        ' through kind 0 and back to 1 to reload its upload list. Row 1, column 2 of msgUpLoad
        ' then holds the current user's name.
        f.cbokind.SelectedIndex = 0
        f.cbokind.SelectedIndex = 1
        Assert.Equal(gUserName, f.msgUpLoad.TextMatrix(1, 2))
        f.Close()
    End Sub

    <Fact>
    Public Sub WasteSearch_MaterialUpload_SumsThePurchasesAndExportsTheirBatches()
        ' The material is registered under QCContent, and UpLoadMaterial gives it a previous
        ' LastAmount of 7.
        Dim day As Date = Today.AddDays(-90), name As String = "瓷粉" & sfx
        fx.Query("insert into SystemSet (Kind,Value1) values ('QCContent',@p0)", name)
        fx.Query("insert into UpLoadMaterial (UID,BID,MName,MType,LastAmount) values (0,0,@p0,'A2',7)", name)
        ' There are three purchases, each with batches P1 (2) and P2 (3), i.e. 5 apiece: the
        ' supplier's on day, a "盘盈入库" entry on day, and the supplier's forty days earlier. The
        ' single expected row (previous 7, this period 5) shows that only the first purchase is
        ' counted.
        For Each buy As Object() In {New Object() {"供方" & sfx, day}, New Object() {"盘盈入库", day}, New Object() {"供方" & sfx, day.AddDays(-40)}}
            Dim bid As Integer = fx.Id("insert into Buy (PName,BDate) values (@p0,@p1)", buy(0), buy(1))
            For Each batch As String() In {New String() {"P1", "B001", "2"}, New String() {"P2", "B002", "3"}}
                fx.Query("insert into BDetail (BID,Name,Type,Num,PostilNumber,Barcode,InputRemark) values (@p0,@p1,'A2',@p2,@p3,@p4,'')", bid, name, CDec(batch(2)), batch(0), batch(1))
            Next
        Next
        fx.Main.mnuWasteSearch.PerformClick()
        Dim f As frmWasteSearch = g_frmWasteSearch
        f.cbokind.SelectedIndex = 0
        f.dtpStartDate.Value = day
        f.DtpEndDate.Value = day
        f.cmdSearch.PerformClick()
        Dim g As AxMSFlexGridLib.AxMSFlexGrid = f.msgResult
        ' Column 3 holds the material name and is used to pick the rows, so the comparison below
        ' takes columns 2, 4, 5 and 6.
        Dim rows As Integer() = Enumerable.Range(1, g.Rows - 2).Where(Function(r) g.TextMatrix(r, 3) = name).ToArray()
        Assert.Equal({"供方" & sfx & " A2 7 5"}, rows.Select(Function(r) String.Join(" ", Enumerable.Range(2, 5).Where(Function(c) c <> 3).Select(Function(c) Num(g.TextMatrix(r, c))))).ToArray())
        '导出：每个批号一行（批号、条码、数量）
        Dim start As Date = Now.AddSeconds(-1)
        ' Answering No to the database question exports the workbook without saving the upload.
        Using dlg As New Dialogs("No")
            f.cmdSave.PerformClick()
        End Using
        ' Sheet columns 3, 4 and 7 hold batch, barcode and amount. There are two rows, one per
        ' BDetail batch of the counted purchase; the batches of the other two purchases are not
        ' exported.
        Dim sheet As String() = SheetRows(LastShownWorkbook(start)).Where(Function(r) r(0) = name).Select(Function(r) String.Join(" ", r(3), r(4), Num(r(7)))).ToArray()
        Assert.Equal({"P1 B001 2", "P2 B002 3"}, sheet)
        f.Close()
    End Sub

    <Fact>
    Public Sub WasteSearch_WasteSteel_AddsTheNewAmountToTheReportedBalance()
        ' UpLoadWasteSteel holds 12.5 already reported for the reason. Each of the two WasteSteel
        ' records adds 3, one on day and one forty days earlier.
        Dim day As Date = Today.AddDays(-95), reason As String = "磨削" & sfx
        fx.Query("insert into UpLoadWasteSteel (UID,WID,WReason,ThisAddAmount) values (0,0,@p0,12.5)", reason)
        For Each d As Date In {day, day.AddDays(-40)}
            Dim wid As Integer = fx.Id("insert into WasteSteel (InputDate,DealPerson,SupervisePerson) values (@p0,'处理人','监督人')", d)
            fx.Query("insert into WasteSteelDetail (WID,Reason,Amount,DealMethod) values (@p0,@p1,3,'回收')", wid, reason)
        Next
        fx.Main.mnuWasteSearch.PerformClick()
        Dim f As frmWasteSearch = g_frmWasteSearch
        f.cbokind.SelectedIndex = 2
        f.dtpStartDate.Value = day
        f.DtpEndDate.Value = day
        f.cmdSearch.PerformClick()
        Dim g As AxMSFlexGridLib.AxMSFlexGrid = f.msgResult
        Dim rows As Integer() = Enumerable.Range(1, g.Rows - 2).Where(Function(r) g.TextMatrix(r, 2) = reason).ToArray()
        ' Columns 3 to 6 read 12.5 reported, 3 new within day, 15.5 = 12.5 + 3, and the deal
        ' method. The record forty days back is left out.
        Assert.Equal({"12.5 3 15.5 回收"}, rows.Select(Function(r) String.Join(" ", Enumerable.Range(3, 4).Select(Function(c) Num(g.TextMatrix(r, c))))).ToArray())
        f.Close()
    End Sub

    <Fact>
    Public Sub WasteSearch_Staff_ListsTheDutysStaffAndRefusesASecondUploadOfThePeriod()
        Dim duty As String = "质检员" & sfx
        ' The duty is registered under UpDutyInfo and each employee gets it; OtherName repeats
        ' Name.
        fx.Query("insert into SystemSet (Kind,Value1) values ('UpDutyInfo',@p0)", duty)
        For Each person As String() In {New String() {"甲" & sfx, "在职"}, New String() {"乙" & sfx, "在职"}, New String() {"丙" & sfx, "离职"}}
            Dim eid As Integer = fx.Id("insert into Employ (Name,OtherName,Worked) values (@p0,@p0,@p1)", person(0), person(1))
            fx.Query("insert into Duty (EID,DutyName) values (@p0,@p1)", eid, duty)
        Next
        fx.Main.mnuWasteSearch.PerformClick()
        Dim f As frmWasteSearch = g_frmWasteSearch
        f.cbokind.SelectedIndex = 3
        f.dtpStartDate.Value = Today
        f.DtpEndDate.Value = Today
        f.cmdSearch.PerformClick()
        ' The duty's column is found by its header in row 0 among columns 2 to Cols-2. The names'
        ' order in the grid is not relied on, so blanks are dropped and the names sorted. The
        ' employee marked 离职 must be absent.
        Dim col As Integer = Enumerable.Range(2, f.msgResult.Cols - 3).First(Function(c) f.msgResult.TextMatrix(0, c) = duty)
        Assert.Equal({"乙" & sfx, "甲" & sfx}, Enumerable.Range(1, f.msgResult.Rows - 2).Select(Function(r) f.msgResult.TextMatrix(r, col)).Where(Function(t) t <> "").OrderBy(Function(t) t).ToArray())
        '人员信息没有导出模板（导出只报错），再问是否保存到数据库
        Using dlg As New Dialogs("OK", "Yes", "OK", "OK", "Yes", "OK")
            f.cmdSave.PerformClick()
            f.cmdSearch.PerformClick()
            f.cmdSave.PerformClick()
            Assert.Equal({"是否同时保存到数据库？", "保存成功。", "是否同时保存到数据库？", "此段时间内已经保存过企业人员信息，保存失败！"}, dlg.Texts.Where(Function(t) Not t.Contains("path")).ToArray())
        End Using
        ' Only one staff upload (UpLoadType 3) exists for today, because the second save was
        ' refused.
        Assert.Equal(1, fx.Query("select ID from UpLoadMain where UpLoadType=3 and UpLoadTime>=@p0", Today).Rows.Count)
        f.Close()
    End Sub
#End Region

#Region "员工工作量 frmEmployWork"
    ''' <summary>A worker (工号 W + suffix) with piece-work records on the day: a first-made order with two teeth of
    ''' 冠 at 车瓷, a returned order (Finished 4) with one tooth of 冠 at 上瓷, a cancelled order with three teeth of 桥
    ''' at 车瓷, and a record of the day before; opens the form on the day with the worker's number typed in.</summary>
    Private Function OpenEmployWork(ByVal day As Date) As frmEmployWork
        Dim worker As String = "员工" & sfx
        ' Name holds the worker number "W" plus suffix that is typed into txtEID, and OtherName
        ' holds the display name. MDDetail rows name the worker by the display name.
        fx.Query("insert into Employ (Name,OtherName,Dept,Worked) values (@p0,@p1,'车瓷部','在职')", "W" & sfx, worker)
        Dim work As Action(Of Integer, String, String, Integer, Date) =
            Sub(mid, pro, proc, teeth, time) fx.Query("insert into MDDetail (MID,EName,ProName,EProcedure,TeethCount,DoTime) values (@p0,@p1,@p2,@p3,@p4,@p5)", mid, worker, pro, proc, teeth, time)
        work(NewOrder("EW1", "工作量医院", day, "冠", 100, 11, 12), "冠", "车瓷", 2, day.AddHours(9))
        Dim redo As Integer = NewOrder("EW2", "工作量医院", day, "冠", 100, 21)
        fx.Query("update Mechanic set Finished=4 where ID=@p0", redo)
        work(redo, "冠", "上瓷", 1, day.AddHours(10))
        Dim back As Integer = NewOrder("EW3", "工作量医院", day, "桥", 100, 31, 32, 33)
        fx.Query("update Mechanic set IsCancel=1 where ID=@p0", back)
        work(back, "桥", "车瓷", 3, day.AddHours(11))
        ' EW4's record is dated the day before, so it falls outside dtpTime's day.
        work(NewOrder("EW4", "工作量医院", day, "冠", 100, 41), "冠", "车瓷", 1, day.AddDays(-1))
        fx.Main.mnuEmployWorkCount.PerformClick()
        Dim f As frmEmployWork = g_frmEmployWork
        f.dtpTime.Value = day
        f.txtEID.Text = "W" & sfx
        Return f
    End Function

    Private Shared Sub PressEnter(ByVal txt As TextBox)
        ' OnKeyUp is protected, so it is called through reflection to raise the text box's KeyUp
        ' with Enter, as if the key were released. The form's handler runs before Invoke returns.
        GetType(Control).GetMethod("OnKeyUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(txt, {New KeyEventArgs(Keys.Enter)})
    End Sub

    Private Shared Function GridRows(ByVal g As DataGridView) As String()
        ' The new-row placeholder is skipped. Each cell's value is joined with spaces and Nothing
        ' becomes "", so a row with empty cells shows doubled or trailing spaces, as in the
        ' summary row "订单份数  3份 6   ".
        Return g.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
            Select(Function(r) String.Join(" ", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) c.Value & ""))).ToArray()
    End Function

    <Fact>
    Public Sub EmployWork_ByProduct_SumsTheWorkersTeethOfTheDay()
        Dim f As frmEmployWork = OpenEmployWork(Today.AddDays(-30))
        PressEnter(f.txtEID)
        Assert.Equal("员工" & sfx, f.txtName.Text)
        Dim rows As String() = GridRows(f.dgwTotal)
        ' The two product rows may come in either order; sorting on StartsWith("桥") puts 冠 first.
        ' For 冠, 3 = EW1's 2 + EW2's 1, with the returned order's tooth in the third column. 桥's 3
        ' teeth, from the cancelled EW3, appear in the second and last columns.
        Assert.Equal({"冠 3 2 1 0", "桥 3 3 0 3"}, rows.Take(2).OrderBy(Function(r) r.StartsWith("桥")).ToArray())
        ' Row 2 counts 3 orders and 6 teeth (2 + 1 + 3); EW4 of the previous day is not included.
        Assert.Equal("订单份数  3份 6   ", rows(2))
        f.Close()
    End Sub

    <Fact>
    Public Sub EmployWork_ByProcedure_SumsAndListsTheStepsOrders()
        Dim f As frmEmployWork = OpenEmployWork(Today.AddDays(-31))
        f.rdbProcedure.Checked = True
        PressEnter(f.txtEID)
        Dim rows As String() = GridRows(f.dgwTotal)
        ' 上瓷 has only EW2's returned tooth. 车瓷 has EW1's 2 and EW3's 3, making 5, of which the
        ' cancelled 3 also fill the last column.
        Assert.Equal({"上瓷 1 0 1 0", "车瓷 5 5 0 3"}, rows.Take(2).OrderBy(Function(r) r.StartsWith("车瓷")).ToArray())
        Assert.Equal("订单份数  3份 6   ", rows(2))
        '点汇总的一行：明细列出这道工序的订单
        f.dgwTotal.CurrentCell = f.dgwTotal.Rows(Array.FindIndex(rows, Function(r) r.StartsWith("车瓷"))).Cells(0)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.dgwTotal, {EventArgs.Empty})
        Dim nos As String() = f.dgwDetail.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells("Factureno").Value)).OrderBy(Function(n) n).ToArray()
        Assert.Equal({"EW1" & sfx, "EW3" & sfx}, nos)
        f.Close()
    End Sub

    <Fact>
    Public Sub EmployWork_UnknownWorkerNumber_IsRefused()
        fx.Main.mnuEmployWorkCount.PerformClick()
        Dim f As frmEmployWork = g_frmEmployWork
        f.txtEID.Text = "无此工号" & sfx
        Using dlg As New Dialogs("OK")
            PressEnter(f.txtEID)
            Assert.Equal({"不存在该员工工号！"}, dlg.Texts.ToArray())
        End Using
        ' The refused number leaves txtName empty.
        Assert.Equal("", f.txtName.Text)
        f.Close()
    End Sub
#End Region

#Region "生产进度监控 frmDeptCondition"
    ''' <summary>A production line (NewDept 生产线 + suffix) with one step 车瓷 + suffix (Dept, RemindDays 2) that makes 冠 +
    ''' suffix; returns the step's name.</summary>
    Private Function ProductionLine() As String
        ' The step is a Dept row with RemindDays 2. DProduct ties the product 冠 plus suffix to it,
        ' and NewDeptProcedure puts the step on the line using the IDs that fx.Id returns.
        Dim proc As String = "车瓷" & sfx
        Dim line As Integer = fx.Id("insert into NewDept (DName,IsExist) values (@p0,0)", "生产线" & sfx)
        Dim dept As Integer = fx.Id("insert into Dept (Name,IsExist,RemindDays) values (@p0,0,2)", proc)
        fx.Query("insert into DProduct (DID,PName) values (@p0,@p1)", dept, "冠" & sfx)
        fx.Query("insert into NewDeptProcedure (NewDID,PID,NDName) values (@p0,@p1,@p2)", line, dept, "生产线" & sfx)
        Return proc
    End Function

    ''' <summary>A scan of an order at a step of a line.</summary>
    Private Sub Scan(ByVal mid As Integer, ByVal line As String, ByVal proc As String, ByVal finished As Integer)
        ' DName takes the line's name and DProcedure the step's. OTime and PTime are the server's
        ' current time, and finished 1 marks the step as done.
        fx.Query("insert into MProcedure (MID,DName,DProcedure,OTime,PTime,IsFinished) values (@p0,@p1,@p2,getdate(),getdate(),@p3)", mid, line, proc, finished)
    End Sub

    ''' <summary>Opens the form from the main window and ticks the test's line in the tree.</summary>
    Private Function OpenDeptCondition() As frmDeptCondition
        fx.Main.mnuDeptWork.PerformClick()
        Dim f As frmDeptCondition = g_frmDeptCondition
        Using dlg As New Dialogs()
            ' Ticking the line's node makes the form load its steps, and the Dialogs scope asserts
            ' that no message box appears.
            f.tvDept.Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = "生产线" & sfx).Checked = True
            Assert.Empty(dlg.Texts)
        End Using
        Return f
    End Function

    ''' <summary>Clicks the row of the step in the left grid (the right grids show its orders).</summary>
    Private Shared Sub ClickStep(ByVal f As frmDeptCondition, ByVal proc As String)
        ' Cells("工序") may hold Nothing, hence the & "" before comparing. First throws if the step
        ' is not listed.
        Dim row As DataGridViewRow = f.dgvProduce.Rows.Cast(Of DataGridViewRow)().First(Function(r) (r.Cells("工序").Value & "") = proc)
        f.dgvProduce.CurrentCell = row.Cells(0)
        ' OnCellClick is protected, so it is invoked by reflection with column 0 and the row's
        ' index, after CurrentCell has been moved there as a user click would.
        GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.dgvProduce, {New DataGridViewCellEventArgs(0, row.Index)})
    End Sub

    <Fact>
    Public Sub DeptCondition_Doing_CountsAndListsTheOrdersAtTheLinesSteps()
        Dim proc As String = ProductionLine()
        Dim o1 As Integer = NewOrder("DC1", "进度医院", Today, "冠" & sfx, 100, 11, 12)
        Dim o2 As Integer = NewOrder("DC2", "进度医院", Today, "冠" & sfx, 100, 21)
        Dim o3 As Integer = NewOrder("DC3", "进度医院", Today, "冠" & sfx, 100, 31)
        Scan(o1, "生产线" & sfx, proc, 0)
        Scan(o2, "生产线" & sfx, proc, 0)
        ' DC3's scan is finished, so only DC1 and DC2 count: 2 orders and 3 teeth (2 + 1), and the
        ' same figures appear in the 合计 row.
        Scan(o3, "生产线" & sfx, proc, 1)
        Dim f As frmDeptCondition = OpenDeptCondition()
        Assert.Equal({proc & " 2 3", "合计 2 3"}, GridRows(f.dgvProduce))
        ClickStep(f, proc)
        Assert.Equal({"DC1" & sfx, "DC2" & sfx}, f.dgvDetail.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells("单号").Value)).OrderBy(Function(n) n).ToArray())
        '产品归类：这道工序的产品与颗数
        f.TabControl1.SelectedIndex = 1
        ' The product tab's first cell is empty, hence the leading space; 3 is the teeth count of
        ' the two orders.
        Assert.Equal({" 冠" & sfx & " 3"}, GridRows(f.dgvTotalCount))
        f.TabControl1.SelectedIndex = 0
        '另存为：明细写入工作簿
        Dim start As Date = Now.AddSeconds(-1)
        f.btnOutput.PerformClick()
        Dim rows As List(Of String()) = SheetRows(LastShownWorkbook(start))
        ' The sheet has a header row plus one row per listed order. The 单号 column is located by
        ' its header, so its position is not assumed.
        Assert.Equal(3, rows.Count)
        Assert.Contains("单号", rows(0))
        Assert.Equal({"DC1" & sfx, "DC2" & sfx}, rows.Skip(1).Select(Function(r) r(Array.IndexOf(rows(0), "单号"))).OrderBy(Function(n) n).ToArray())
        f.Close()
    End Sub

    <Fact>
    Public Sub DeptCondition_NotArrived_GroupsTheOrdersNotYetAtTheLineByTheirLastStep()
        Dim proc As String = ProductionLine()
        ' NA1 was last scanned, finished, at a step of another line. NA2 has no scan. NA3 is
        ' already at this line. NA4 is accepted today.
        Dim o1 As Integer = NewOrder("NA1", "进度医院", Today.AddDays(-3), "冠" & sfx, 100, 11, 12)
        Scan(o1, "模型线" & sfx, "模型" & sfx, 1)
        NewOrder("NA2", "进度医院", Today.AddDays(-3), "冠" & sfx, 100, 21)
        Scan(NewOrder("NA3", "进度医院", Today.AddDays(-3), "冠" & sfx, 100, 31), "生产线" & sfx, proc, 0)
        NewOrder("NA4", "进度医院", Today, "冠" & sfx, 100, 41)
        Dim f As frmDeptCondition = OpenDeptCondition()
        f.rdbNotArrive.Checked = True
        ' "**" holds NA2, the one counted order without a scan (1 order, 1 tooth). The 模型 step
        ' holds NA1 with 2 teeth. NA3 and NA4 are not counted, so 合计 is 2 orders and 3 teeth. The
        ' sort puts ** first and 合计 last.
        Assert.Equal({"** 1 1", "模型" & sfx & " 1 2", "合计 2 3"}, GridRows(f.dgvProduce).OrderBy(Function(r) r.StartsWith("合计")).ThenBy(Function(r) r.StartsWith("模型")).ToArray())
        ClickStep(f, "模型" & sfx)
        Assert.Equal({"NA1" & sfx}, f.dgvDetail.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells("单号").Value)).ToArray())
        f.Close()
    End Sub
#End Region
End Class
