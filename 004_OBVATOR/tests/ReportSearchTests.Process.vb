Imports System.IO
Imports System.Reflection
Imports System.Xml

Partial Public Class ReportSearchTests
#Region "产量变化 frmToothCC"
    ''' <summary>An employee of a department of the test's own; returns its ID.</summary>
    Private Function ChangeWorker(ByVal name As String, ByVal dept As String) As Integer
        ' Name and department both get the suffix, and OtherName repeats the name.
        Return fx.Id("insert into Employ (Name,OtherName,Dept) values (@p0,@p0,@p1)", name & sfx, dept & sfx)
    End Function

    ''' <summary>A change of an order's tooth count (kind 1 添加, -1 删除, 0 修改) by a worker on a day.</summary>
    Private Sub ToothChange(ByVal mid As Integer, ByVal fno As String, ByVal product As String, ByVal kind As Integer, ByVal count As Integer,
                            ByVal worker As Integer, ByVal day As Date)
        ' @p4 fills both toothcount and dotcount, and @p5 both OperatorID and WorkerID. So a
        ' change's points equal its count, and its operator is its worker.
        fx.Query("insert into toothcountchange (MID,FactureNo,toothkind,kind,toothcount,dotcount,TProcedure,TRemark,OperatorID,WorkerID,OperatDate) " &
                 "values (@p0,@p1,@p2,@p3,@p4,@p4,'车瓷','',@p5,@p5,@p6)", mid, fno & sfx, product, kind, count, worker, day)
    End Sub

    Private Function ChangeRows(ByVal lv As ListView) As String()
        ' Each ListView item becomes its subitem texts joined with "|".
        Return lv.Items.Cast(Of ListViewItem)().Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text))).ToArray()
    End Function

    <Fact>
    Public Sub ToothCC_Total_SumsTheWorkersChangesPerKind()
        Dim day As Date = Today.AddDays(-5)
        Dim w As Integer = ChangeWorker("变化员工", "变化部门"), other As Integer = ChangeWorker("别的员工", "变化部门")
        Dim mid As Integer = NewOrder("TC1", "变化医院", day, "烤瓷冠", 100, 11)
        ' Inside the day this worker adds 5 + 2 = 7 and deletes 1.
        ToothChange(mid, "TC1", "烤瓷冠", 1, 5, w, day.AddHours(9))
        ToothChange(mid, "TC1", "烤瓷冠", 1, 2, w, day.AddHours(15))
        ToothChange(mid, "TC1", "烤瓷冠", -1, 1, w, day.AddHours(16))
        ' This change is 40 days before the day, so the date range leaves it out.
        ToothChange(mid, "TC1", "烤瓷冠", 1, 9, w, day.AddDays(-40))
        ' Another worker's change on the same day is left out by the person filter.
        ToothChange(mid, "TC1", "烤瓷冠", 1, 4, other, day)
        fx.Main.mnuToothCC.PerformClick()
        Dim f As frmToothCC = g_frmToothCC
        f.cbo_depart.Text = "变化部门" & sfx
        f.cbo_person.Text = "变化员工" & sfx
        f.dtp_Start.Value = day
        f.dtp_End.Value = day
        f.bt_SubMit.PerformClick()
        ' Each kind gets its own row, and points show four decimals. The total is 7 - 1 = 6, so
        ' deletions count against it. The sort puts the total row last and the other rows in text
        ' order.
        Assert.Equal({"变化员工" & sfx & "|烤瓷冠|1|1.0000|删除", "变化员工" & sfx & "|烤瓷冠|7|7.0000|添加", "合计：||6"}, ChangeRows(f.lv_Total).OrderBy(Function(r) r.StartsWith("合计")).ThenBy(Function(r) r).ToArray())
        '导出：列表写入工作簿
        Dim start As Date = Now.AddSeconds(-1)
        Using dlg As New Dialogs()
            f.bt_Export.PerformClick()
            Assert.Empty(dlg.Texts)
        End Using
        Dim rows As List(Of String()) = SheetRows(LastShownWorkbook(start))
        Assert.Equal({"员工", "义齿名称", "数量", "点数", "操作类型"}, rows(0).Take(5).ToArray())
        ' The sheet holds a header row, the two kind rows and the total row.
        Assert.Equal(4, rows.Count)
        Assert.Equal({"合计：", "", "6"}, rows(3).Take(3).ToArray())
        f.Close()
    End Sub

    <Fact>
    Public Sub ToothCC_Detail_ListsTheOrdersChanges()
        Dim day As Date = Today.AddDays(-6)
        Dim w As Integer = ChangeWorker("明细员工", "明细部门")
        Dim m1 As Integer = NewOrder("TD1", "明细医院", day, "烤瓷冠", 100, 11), m2 As Integer = NewOrder("TD2", "明细医院", day, "烤瓷冠", 100, 12)
        ToothChange(m1, "TD1", "烤瓷冠", 1, 3, w, day.AddHours(9))
        ToothChange(m2, "TD2", "全瓷冠", -1, 2, ChangeWorker("别的明细员工", "明细部门"), day.AddHours(10))
        fx.Main.mnuToothCC.PerformClick()
        Dim f As frmToothCC = g_frmToothCC
        ' In detail mode each change is listed with its order rather than summed per kind.
        f.rbt_Detail.Checked = True
        f.cbo_person.Text = "明细员工" & sfx
        f.dtp_Start.Value = day
        f.dtp_End.Value = day
        f.bt_SubMit.PerformClick()
        ' The second worker is in the same department, but the person filter leaves that change
        ' out.
        Dim rows As String() = ChangeRows(f.lv_Total)
        Assert.Single(rows)
        ' Only the leading columns are compared: order, product, count, points, kind and worker.
        ' The columns after the worker, such as the time, are not checked.
        Assert.StartsWith("TD1" & sfx & "|烤瓷冠|3|3.0000|添加|明细员工" & sfx & "|", rows(0))
        f.Close()
    End Sub

    <Fact>
    Public Sub ToothCC_ScanErrors_ListsTheEmployeesErrorsOfThePeriod()
        Dim day As Date = Today.AddDays(-7)
        ChangeWorker("扫描员工", "扫描部门")
        ' SE2 falls three days before the period. SE3's person was never added to the department.
        For Each r As Object() In {New Object() {"SE1", "扫描员工", day.AddHours(9)}, New Object() {"SE2", "扫描员工", day.AddDays(-3)}, New Object() {"SE3", "别的扫描员工", day}}
            fx.Query("insert into MprocedureErrLog (FactureNo,Operson,OTime,Remark) values (@p0,@p1,@p2,'重复扫描')", r(0) & sfx, r(1) & sfx, r(2))
        Next
        fx.Main.mnuToothCC.PerformClick()
        Dim f As frmToothCC = g_frmToothCC
        ' The scan-error search is on the second tab and filters by department, not by one person.
        f.TabControl1.SelectedIndex = 1
        f.cboDept.Text = "扫描部门" & sfx
        f.dtpStarTime.Value = day
        f.dtpEndTime.Value = day
        f.btnSearch.PerformClick()
        Dim rows As String() = f.dgvDetail.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
            Select(Function(r) CStr(r.Cells("订单号").Value & " " & r.Cells("扫描人").Value & " " & r.Cells("备注").Value)).ToArray()
        Assert.Equal({"SE1" & sfx & " 扫描员工" & sfx & " 重复扫描"}, rows)
        f.Close()
    End Sub
#End Region

#Region "订单流程 frmSpecial"
    ''' <summary>A product of a first and second kind of its own, so it stands in the product trees.</summary>
    Private Sub TreeProduct(ByVal product As String)
        ' FirstKind, SecondKind and Product are chained by ID, so the product sits under its own
        ' first and second kind in the product trees.
        Dim first As Integer = fx.Id("insert into FirstKind (FirstKindName) values (@p0)", "大类" & product)
        Dim second As Integer = fx.Id("insert into SecondKind (FirstKindID,KindName) values (@p0,@p1)", first, "小类" & product)
        fx.Query("insert into Product (Name,Kind,KindID,IsInvalid) values (@p0,@p1,@p2,0)", product, "小类" & product, second)
    End Sub

    ''' <summary>A department that makes the product; returns its ID.</summary>
    Private Function StepDept(ByVal name As String, ByVal order As Integer, ByVal product As String) As Integer
        ' A department is linked to the products it makes through DProduct rows keyed by its ID.
        ' Dorder is taken as given.
        Dim did As Integer = fx.Id("insert into Dept (Name,Dorder,IsExist) values (@p0,@p1,0)", name, order)
        fx.Query("insert into DProduct (DID,PName) values (@p0,@p1)", did, product)
        Return did
    End Function

    ''' <summary>A scanned step of an order; returns its ID.</summary>
    Private Function ScannedStep(ByVal mid As Integer, ByVal dept As String, ByVal ename As String, ByVal time As Date) As Integer
        ' DProcedure and DName both get the department name. STime, FTime and OTime are the same
        ' moment, and the step is finished and not a redo.
        Return fx.Id("insert into MProcedure (MID,DProcedure,DName,EName,STime,FTime,OTime,IsFinished,IsRedo) values (@p0,@p1,@p1,@p2,@p3,@p3,@p3,1,0)", mid, dept, ename, time)
    End Function

    ''' <summary>
    ''' The search is depth-first and returns the first node whose text matches. When none matches
    ''' it returns Nothing, and the callers' .Checked would then throw.
    ''' </summary>
    Private Shared Function ProductNode(ByVal nodes As TreeNodeCollection, ByVal text As String) As TreeNode
        For Each n As TreeNode In nodes
            If n.Text = text Then Return n
            Dim found As TreeNode = ProductNode(n.Nodes, text)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    <Fact>
    Public Sub Special_ListsTheProductsOrdersWithTheirSteps()
        Dim day As Date = Today.AddDays(-80), product As String = "流程冠" & sfx
        Dim model As String = "模型" & sfx, porcelain As String = "车瓷" & sfx
        TreeProduct(product)
        ' Only the model department is linked to the product. The porcelain step has no Dept row,
        ' yet it still shows as the second step.
        StepDept(model, 1, product)
        Dim m1 As Integer = NewOrder("SF1", "流程医院", day, product, 100, 11, 12)
        ' SF2 is another product and SF3 is 40 days earlier, so neither reaches the single-day
        ' search.
        NewOrder("SF2", "流程医院", day, "烤瓷冠", 100, 13)
        NewOrder("SF3", "流程医院", day.AddDays(-40), product, 100, 14)
        ScannedStep(m1, model, "甲", day.AddHours(9))
        Dim s2 As Integer = ScannedStep(m1, porcelain, "乙", day.AddHours(12))
        ' This MDDetail row points at the second step through mpid, and that step's cell is the
        ' one expected in yellow.
        fx.Query("insert into MDDetail (MID,mpid,ProName,TeethCount) values (@p0,@p1,@p2,0)", m1, s2, product)
        fx.Main.mnuProcedureSearch.PerformClick()
        Dim f As frmSpecial = g_frmSpecial
        ProductNode(f.tvProduct.Nodes, product).Checked = True
        f.cboTimeKind.SelectedIndex = 0
        f.dtpStart.Value = day
        f.dtpEnd.Value = day
        Using dlg As New Dialogs()
            f.btnSearch.PerformClick()
            Assert.Empty(dlg.Texts)
        End Using
        Dim rows As DataGridViewRow() = f.dgvDetail.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).ToArray()
        Assert.Single(rows)
        ' Count is 2 because of SF1's two teeth. The step columns follow the scan times: 模型 at
        ' 9:00, then 车瓷 at 12:00.
        Assert.Equal({"SF1" & sfx, product, "2", model, porcelain}, {rows(0).Cells("fac").Value & "", rows(0).Cells("ProName").Value & "", rows(0).Cells("Count").Value & "", rows(0).Cells("工序1").Value & "", rows(0).Cells("工序2").Value & ""})
        Assert.Equal(Drawing.Color.Yellow, rows(0).Cells("工序2").Style.BackColor)
        '点订单：右边列出它的工序
        f.dgvDetail.CurrentCell = rows(0).Cells(0)
        ' OnCellClick is protected on DataGridView, so it is invoked through reflection.
        ' CurrentCell is set first so the handler sees the clicked row.
        GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.dgvDetail, {New DataGridViewCellEventArgs(0, 0)})
        Assert.Equal({model, porcelain}, f.dgwOrder.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells("工序").Value)).ToArray())
        '导出：订单与工序写入工作簿
        Dim start As Date = Now.AddSeconds(-1)
        Using dlg As New Dialogs()
            f.btnOutput.PerformClick()
            Assert.Empty(dlg.Texts)
        End Using
        Dim sheet As List(Of String()) = SheetRows(LastShownWorkbook(start))
        ' The sheet holds a header row and the one order.
        Assert.Equal(2, sheet.Count)
        Assert.Equal({"SF1" & sfx, product, "2", model}, sheet(1).Take(4).ToArray())
        f.Close()
    End Sub
#End Region

#Region "流程打印 frmPrintProcess"
    <Fact>
    Public Sub PrintProcess_ListsWhoDidEachSetStepOfTheProductsOrders()
        Dim day As Date = Today.AddDays(-85), product As String = "打印冠" & sfx
        Dim d1 As String = "打印车瓷" & sfx, d2 As String = "打印上瓷" & sfx
        TreeProduct(product)
        ' The two department IDs are joined with a comma, the form in which the print setting is
        ' written.
        Dim ids As String = StepDept(d1, 1, product) & "," & StepDept(d2, 2, product)
        Dim o1 As Integer = NewOrder("PR1", "打印医院", day, product, 100, 11), o2 As Integer = NewOrder("PR2", "打印医院", day, product, 100, 12)
        Dim o3 As Integer = NewOrder("PR3", "打印医院", day, "烤瓷冠", 100, 13), o4 As Integer = NewOrder("PR4", "打印医院", day, product, 100, 14)
        ' PR1 is scanned at both steps and PR2 only at the first. PR3 is another product, and PR4
        ' is two days before the day, so both are left out.
        ScannedStep(o1, d1, "甲", day.AddHours(9))
        ScannedStep(o1, d2, "乙", day.AddHours(15))
        ScannedStep(o2, d1, "丙", day.AddHours(10))
        ScannedStep(o3, d1, "丁", day.AddHours(10))
        ScannedStep(o4, d1, "戊", day.AddDays(-2))
        '本机打印设置：要打印的工序（部门ID）
        Dim file As String = Path.Combine(Application.StartupPath, "set.xml")
        Dim saved As String = IO.File.ReadAllText(file)
        Try
            Dim xml As New XmlDocument
            xml.Load(file)
            ' The setting is reached by position in set.xml. That node's text is replaced with the
            ' department IDs.
            xml.ChildNodes(1).ChildNodes(4).ChildNodes(15).InnerText = ids
            xml.Save(file)
            fx.Main.mnuProcessPrint.PerformClick()
        Finally
            ' The file is put back right after the menu click, yet the search below still prints
            ' the two steps. So the form has read its setting by the time it opens.
            IO.File.WriteAllText(file, saved)
        End Try
        Dim f As frmPrintProcess = g_frmPrintProcess
        ProductNode(f.tvProduct.Nodes, product).Checked = True
        f.cboDateKind.SelectedIndex = 0
        f.radOneDay.Checked = True
        f.dtpOneDay.Value = day
        Using dlg As New Dialogs()
            f.btnSearch.PerformClick()
            Assert.Empty(dlg.Texts)
        End Using
        Dim rows As String() = f.dgwList.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
            Select(Function(r) CStr(r.Cells("订单号").Value & " " & r.Cells(d1).Value & " " & r.Cells(d2).Value)).OrderBy(Function(r) r).ToArray()
        ' PR2 has no scan for the second department, so its cell is empty and the line ends in a
        ' space.
        Assert.Equal({"PR1" & sfx & " 甲 乙", "PR2" & sfx & " 丙 "}, rows)
        '导出
        Dim start As Date = Now.AddSeconds(-1)
        Using dlg As New Dialogs()
            f.btnExport.PerformClick()
            Assert.Empty(dlg.Texts)
        End Using
        Dim sheet As List(Of String()) = SheetRows(LastShownWorkbook(start))
        Assert.Equal({"订单号", d1, d2}, sheet(0).Take(3).ToArray())
        ' The sheet holds a header row and the two orders.
        Assert.Equal(3, sheet.Count)
        f.Close()
    End Sub

    <Fact>
    Public Sub PrintProcess_NoStepsSet_AsksForTheSettingFirst()
        ' set.xml is back to its saved content here, and this test expects that content to name no
        ' steps.
        fx.Main.mnuProcessPrint.PerformClick()
        Dim f As frmPrintProcess = g_frmPrintProcess
        Dim setting As Boolean = False
        ' The timer runs while the message box and setting window are modal. It closes any visible
        ' frmProSetting and records that one appeared.
        Using dlg As New Dialogs("OK"), tmr As New Timer With {.Interval = 100}
            AddHandler tmr.Tick, Sub()
                                     For Each w As frmProSetting In Application.OpenForms.OfType(Of frmProSetting)().Where(Function(x) x.Visible).ToArray()
                                         setting = True
                                         w.Close()
                                     Next
                                 End Sub
            tmr.Start()
            f.btnSearch.PerformClick()
            ' The message comes before the setting window opens, and OK lets the code go on to it.
            Assert.Equal({"请先设置要打印的工序！"}, dlg.Texts.ToArray())
        End Using
        Assert.True(setting)
        ' No search runs without steps, so the list stays empty.
        Assert.Equal(0, f.dgwList.Rows.Cast(Of DataGridViewRow)().Count(Function(r) Not r.IsNewRow))
        f.Close()
    End Sub
#End Region
End Class
