Imports System.IO
Imports System.Reflection

Partial Public Class ReportSearchTests
#Region "返工订单统计 frmReProS"
    ''' <summary>An inner redo of an order as frmNewInnerRedo saves it (返修: the responsible process redoes it), on the
    ''' given day, with its teeth, reason and responsible person.</summary>
    Private Sub InnerRedo(ByVal mid As Integer, ByVal day As Date, ByVal process As String, ByVal person As String, ByVal reason As String, ByVal ParamArray positions() As Integer)
        ' The ID returned for the InternalRedo row is the parent key for the product, detail and
        ' reason rows written below. RedoContent is always '返修', which is why every expected grid
        ' row ends in 返修.
        Dim rid As Integer = fx.Id("insert into InternalRedo (OrderID,RedoContent,RedoTime) values (@p0,'返修',@p1)", mid, day)
        ' One InternalRedoProduct row is written per tooth position. An empty positions array
        ' writes none and gives a TeethCount of 0.
        For Each pos As Integer In positions
            fx.Query("insert into InternalRedoProduct (InternalRedoID,OrderDetailID,TeethName,TeethPosition) values (@p0,@p1,'烤瓷冠',@p2)", rid, mid, pos)
        Next
        ' @p1 fills both ProcessName and DepartmentName, so the process doubles as the department.
        ' TeethCount is the number of positions: 11 and 12 give 2, the "2" in RD1's expected row.
        fx.Query("insert into InternalRedoDetail (InternalRedoID,ProcessName,DepartmentName,EmployeeName,ProcessCount,TeethCount,TeethName,Up,Down,UpOrDown,IsRedo) " &
                 "values (@p0,@p1,@p1,@p2,1,@p3,'烤瓷冠',0,0,3,0)", rid, process, person, positions.Length)
        ' The reason row repeats the process as DepartmentName and the person as ReasonPerson,
        ' matching the detail row above.
        fx.Query("insert into InternalRedoReason (InternalRedoID,ReasonID,Reason,DepartmentName,ReasonPerson) values (@p0,0,@p1,@p2,@p3)", rid, reason, process, person)
    End Sub

    Private Function OpenReProS(ByVal fromDay As Date, ByVal toDay As Date) As frmReProS
        ' The form is read from g_frmReProS only after the menu click. The click has to come
        ' first.
        fx.Main.mnuInterOuterRedoSearch.PerformClick()
        Dim f As frmReProS = g_frmReProS
        ' This sets only date-range mode and its bounds. Each caller picks the grouping and scope
        ' radios and clicks cmdSearch itself.
        f.radDates.Checked = True
        f.dtpStart.Value = fromDay
        f.dtpEnd.Value = toDay
        Return f
    End Function

    ''' <summary>The grid rows of this test's orders: order number, then the given columns.</summary>
    Private Function RedoRows(ByVal f As frmReProS, ByVal ParamArray cols() As Integer) As String()
        ' Row 0 of msgResult is skipped, so r runs from 1 to Rows - 1. Only rows whose column 4
        ' ends with sfx are kept, which drops orders from other tests. Each kept row becomes
        ' column 4 followed by the requested columns, each trimmed and joined by spaces. For
        ' example, cols 1, 2 and 7 give "RD1… 车瓷… 张… 2".
        Return Enumerable.Range(1, f.msgResult.Rows - 1).Where(Function(r) f.msgResult.TextMatrix(r, 4).EndsWith(sfx)).
            Select(Function(r) String.Join(" ", {4}.Concat(cols).Select(Function(c) f.msgResult.TextMatrix(r, c).Trim()))).ToArray()
    End Function

    <Fact>
    Public Sub ReProS_ByProcessAll_ListsThePeriodsRedosAndSavesThem()
        ' Each test uses its own day offset (-80, -90, -100), so their date ranges do not overlap.
        Dim day As Date = Today.AddDays(-80)
        ' RD1 is redone at 09:00 on day with teeth 11 and 12, which gives count 2 and positions
        ' "11,12" in the grid.
        InnerRedo(NewOrder("RD1", "返工医院", day, "烤瓷冠", 100, 11, 12), day.AddHours(9), "车瓷" & sfx, "张" & sfx, "崩瓷", 11, 12)
        ' RD2's redo is at midnight of day+1. It is still inside the range day..day+1 searched
        ' below.
        InnerRedo(NewOrder("RD2", "返工医院", day, "烤瓷冠", 100, 21), day.AddDays(1), "上瓷" & sfx, "李" & sfx, "颜色不对", 21)
        ' RD3 is redone five days before day, outside the searched range, so it must not appear.
        InnerRedo(NewOrder("RD3", "返工医院", day, "烤瓷冠", 100, 31), day.AddDays(-5), "车瓷" & sfx, "张" & sfx, "崩瓷", 31)
        Dim f As frmReProS = OpenReProS(day, day.AddDays(1))
        f.radDept.Checked = True
        f.radAll.Checked = True
        f.cmdSearch.PerformClick()
        ' Going by the expected text, the columns are 1 process, 2 person, 7 tooth count, 10
        ' positions, 11 reason and 12 content. RD1 is listed before RD2.
        Assert.Equal({"RD1" & sfx & " 车瓷" & sfx & " 张" & sfx & " 2 11,12 崩瓷 返修", "RD2" & sfx & " 上瓷" & sfx & " 李" & sfx & " 1 21 颜色不对 返修"}, RedoRows(f, 1, 2, 7, 10, 11, 12))
        '另存为：前 10 列写入 SalesDayRpt.xls
        f.cmdSave.PerformClick()
        ' The file written by cmdSave is read back from the startup path and filtered on column 4,
        ' like the grid. The same column indexes (4, 1, 7) must then hold the same values.
        Dim rows As String()() = SheetRows(Path.Combine(Application.StartupPath, "SalesDayRpt.xls")).Where(Function(r) r(4).EndsWith(sfx)).ToArray()
        Assert.Equal({"RD1" & sfx, "车瓷" & sfx, "2"}, {rows(0)(4), rows(0)(1), rows(0)(7)})
        Assert.Equal("RD2" & sfx, rows(1)(4))
        f.Close()
    End Sub

    <Fact>
    Public Sub ReProS_ByEmployeePart_ListsJustThatPersonsRedos()
        Dim day As Date = Today.AddDays(-90)
        InnerRedo(NewOrder("RE1", "返工医院", day, "烤瓷冠", 100, 11), day, "车瓷" & sfx, "王" & sfx, "崩瓷", 11)
        InnerRedo(NewOrder("RE2", "返工医院", day, "烤瓷冠", 100, 21), day, "车瓷" & sfx, "赵" & sfx, "崩瓷", 21)
        Dim f As frmReProS = OpenReProS(day, day)
        f.radEmploy.Checked = True
        f.radPart.Checked = True
        f.cmdSearch.PerformClick()
        ' A search is run before this pick. The picked person is then added with cmdAdd, and the
        ' second search should list only RE2, the redo recorded for 赵.
        f.lstAll.SelectedItem = "赵" & sfx
        f.cmdAdd.PerformClick()
        f.cmdSearch.PerformClick()
        Assert.Equal({"RE2" & sfx & " 赵" & sfx}, RedoRows(f, 2))
        f.lstPart.Items.Clear()
        f.Close()
    End Sub

    <Fact>
    Public Sub ReProS_EndBeforeStart_IsRefusedAndFindsNothing()
        Dim day As Date = Today.AddDays(-100)
        InnerRedo(NewOrder("RF1", "返工医院", day, "烤瓷冠", 100, 11), day, "车瓷" & sfx, "孙" & sfx, "崩瓷", 11)
        Dim f As frmReProS = OpenReProS(day, day)
        f.radDept.Checked = True
        f.radAll.Checked = True
        ' The end date is set one day before the start. The search is expected to show exactly the
        ' one refusal text collected by the Dialogs scope.
        f.dtpEnd.Value = day.AddDays(-1)
        Using dlg As New Dialogs("OK")
            f.cmdSearch.PerformClick()
            Assert.Equal({"请选择正确的时间！"}, dlg.Texts.ToArray())
        End Using
        ' After the refusal the grid's Rows count is expected to stay at 2.
        Assert.Equal(2, f.msgResult.Rows)
        f.Close()
    End Sub
#End Region

#Region "质检查询 frmNewCheckQCGather"
    ''' <summary>A quality check of an order's process (its MProcedure row made too) on the given day: the overall result
    ''' and one mark per standard content item (content ID, 1 合格 / 0 不合格).</summary>
    Private Sub QCCheck(ByVal mid As Integer, ByVal proc As String, ByVal day As Date, ByVal result As Integer, ByVal ParamArray marks()() As Integer)
        ' The MProcedure row is finished (IsFinished 1) with STime = FTime = day. Its ID links the
        ' StanderCheck row, whose Content holds the overall result passed in.
        Dim mpid As Integer = fx.Id("insert into MProcedure (MID,DProcedure,EName,STime,FTime,Accepter,IsFinished) values (@p0,@p1,'技师',@p2,@p2,'接收人',1)", mid, proc, day)
        Dim scid As Integer = fx.Id("insert into StanderCheck (MID,MPID,CheckProcedure,CheckPerson,OperatTime,Content) values (@p0,@p1,@p2,@p3,@p4,@p5)", mid, mpid, proc, "质检员" & sfx, day, result)
        ' Each mark is a pair: m(0) is a StanderKindContent ID and m(1) is 1 or 0. Content IDs
        ' left out get no detail row.
        For Each m As Integer() In marks
            fx.Query("insert into StanderCheckdetail (StanderCheckID,StanderKindContentID,Content) values (@p0,@p1,@p2)", scid, m(0), m(1))
        Next
    End Sub

    ''' <summary>A product of a kind of its own under a standard kind with two content items of the process; returns
    ''' the product name and the two content IDs.</summary>
    Private Function QCStandard(ByVal proc As String, ByRef c1 As Integer, ByRef c2 As Integer) As String
        ' The product and its Kind carry sfx, so the kind is used only by this test. Kind
        ' "质检种类"&sfx is what the summary test types into cboPKind.
        Dim product As String = "质检冠" & sfx
        Dim pid As Integer = fx.Id("insert into Product (Name,Kind,Price,IsInvalid) values (@p0,@p1,100,0)", product, "质检种类" & sfx)
        Dim kid As Integer = fx.Id("insert into StanderKind (Name) values (@p0)", "质检大类" & sfx)
        ' StanderProduct ties the standard kind to the product. Both content items below are tied
        ' to the kind, with Dept set to the process.
        fx.Query("insert into StanderProduct (KindID,ProductID) values (@p0,@p1)", kid, pid)
        ' c1 and c2 are returned ByRef. Their Content text ("边缘密合"/"颜色一致" plus sfx) later becomes
        ' column headings in the summary grid.
        c1 = fx.Id("insert into StanderKindContent (KindID,Dept,Content) values (@p0,@p1,@p2)", kid, proc, "边缘密合" & sfx)
        c2 = fx.Id("insert into StanderKindContent (KindID,Dept,Content) values (@p0,@p1,@p2)", kid, proc, "颜色一致" & sfx)
        Return product
    End Function

    Private Function OpenQCGather() As frmNewCheckQCGather
        fx.Main.mnuSearchQC.PerformClick()
        Return g_frmCheckQCGather
    End Function

    <Fact>
    Public Sub QCGather_SingleReport_ShowsTheOrdersProcessesWithTheirChecks()
        Dim proc As String = "车瓷" & sfx, c1, c2 As Integer
        Dim product As String = QCStandard(proc, c1, c2)
        Dim mid As Integer = NewOrder("QS1", "质检医院", Today, product, 100, 11)
        ' A '模型' step with no StanderCheck. The assertion prints "0" for rows whose SID is not
        ' positive, so this row is expected as "模型 0".
        fx.Query("insert into MProcedure (MID,DProcedure,EName,STime,FTime,IsFinished) values (@p0,'模型',@p1,dateadd(hh,-1,getdate()),getdate(),1)", mid, "技师" & sfx)
        ' The overall result is 0 and c1 is marked 0, so the process row shows 不合格. c2 gets no
        ' mark.
        QCCheck(mid, proc, Now, 0, {c1, 0})
        Dim f As frmNewCheckQCGather = OpenQCGather()
        f.cboKind.SelectedIndex = 0
        f.NumTextBox.Text = "QS1" & sfx
        Using dlg As New Dialogs()
            ' OnKeyUp is protected on Control, so it is called by reflection with an Enter key.
            ' That is the keystroke that submits the typed order number.
            GetType(Control).GetMethod("OnKeyUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.NumTextBox, {New KeyEventArgs(Keys.Enter)})
            Assert.Empty(dlg.Texts)
        End Using
        Assert.Equal("QS1" & sfx, f.FnoListBox.SelectedItem)
        Dim rows As DataGridViewRow() = f.dgwSet.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).ToArray()
        ' Each non-new row becomes its process name and then either the check result or "0" when
        ' SID is not positive.
        Assert.Equal({"模型 0", proc & " 不合格"}, rows.Select(Function(r) r.Cells("工序名称").Value & " " & If(CInt(r.Cells("SID").Value) > 0, r.Cells("过程质检结果").Value, "0")).ToArray())
        ' The checked process row (index 1) is expected to be highlighted LightBlue.
        Assert.Equal(Drawing.Color.LightBlue, rows(1).Cells("工序名称").Style.BackColor)
        f.FnoListBox.Items.Clear()
        f.Close()
    End Sub

    <Fact>
    Public Sub QCGather_Summary_PivotsThePeriodsChecksAndExportsThem()
        Dim proc As String = "上瓷" & sfx, c1, c2 As Integer
        Dim product As String = QCStandard(proc, c1, c2)
        Dim day As Date = Today.AddDays(-120)
        ' QG1 has an overall result of 1 and both marks at 1, so it shows as √ √ √.
        QCCheck(NewOrder("QG1", "质检医院", day, product, 100, 11), proc, day.AddHours(10), 1, {c1, 1}, {c2, 1})
        ' QG2 has c2 marked 0 and an overall result of 0, so it shows as √ × ×.
        QCCheck(NewOrder("QG2", "质检医院", day, product, 100, 21), proc, day.AddHours(11), 0, {c1, 1}, {c2, 0})
        ' QG3 is three days before day, outside the single-day range, so it must not be listed.
        QCCheck(NewOrder("QG3", "质检医院", day, product, 100, 31), proc, day.AddDays(-3), 1, {c1, 1}, {c2, 1})
        ' Without a DirectOut SystemSet row the summary search is refused (see the last test). The
        ' Finally block removes this row again.
        fx.Query("insert into SystemSet (Kind,Value1) values ('DirectOut',@p0)", "出厂" & sfx)
        Try
            Dim f As frmNewCheckQCGather = OpenQCGather()
            f.cboKind.SelectedIndex = 1
            f.dtpStart.Value = day
            f.dtpend.Value = day
            f.rdbProcess.Checked = True
            f.lstProcedure.SelectedItem = proc
            f.cboPBigKind.SelectedIndex = 0
            f.cboPKind.Text = "质检种类" & sfx
            Using dlg As New Dialogs()
                f.cmdSearch.PerformClick()
                Assert.Empty(dlg.Texts)
            End Using
            Dim rows As String() = f.dgwSet.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
                Select(Function(r) String.Join(" ", {"订单号", "品种", "质检人", "边缘密合" & sfx, "颜色一致" & sfx, "质检结果"}.Select(Function(c) r.Cells(c).Value & ""))).OrderBy(Function(r) r).ToArray()
            Assert.Equal({"QG1" & sfx & " " & product & " 质检员" & sfx & " √ √ √", "QG2" & sfx & " " & product & " 质检员" & sfx & " √ × ×"}, rows)
            '导出：标题、表头，其后每单一行（隐藏的 MID、SCID 列空着）
            Dim start As Date = Now.AddSeconds(-1)
            f.btnExcel.PerformClick()
            Dim sheet As List(Of String()) = SheetRows(LastShownWorkbook(start))
            ' Row 0 holds the title and row 1 the headings. From row 2 there is one row per order,
            ' with the order number in column 0.
            Assert.Contains("质检查询结果", sheet(0))
            Assert.Equal({"订单号", "品种", "质检人"}, sheet(1).Take(3).ToArray())
            Assert.Equal({"QG1" & sfx, "QG2" & sfx}, sheet.Skip(2).Select(Function(r) r(0)).OrderBy(Function(n) n).ToArray())
            f.Close()
        Finally
            fx.Query("delete from SystemSet where Kind='DirectOut' and Value1=@p0", "出厂" & sfx)
        End Try
    End Sub

    <Fact>
    Public Sub QCGather_RefusesAnUnknownOrderAndASummaryWithoutOutgoingProcess()
        Dim f As frmNewCheckQCGather = OpenQCGather()
        f.NumTextBox.Text = "无此单" & sfx
        ' The scope is given two "OK" answers, one for each expected refusal: the unknown order
        ' number, then the summary without a DirectOut process.
        Using dlg As New Dialogs("OK", "OK")
            GetType(Control).GetMethod("OnKeyUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.NumTextBox, {New KeyEventArgs(Keys.Enter)})
            f.cboKind.SelectedIndex = 1
            f.cmdSearch.PerformClick()
            Assert.Equal({"不存在此单号！请重新输入。", "请先在系统设置中指定出厂质检工序！"}, dlg.Texts.ToArray())
        End Using
        ' The unknown number must not be added to FnoListBox.
        Assert.False(f.FnoListBox.Items.Contains("无此单" & sfx))
        f.Close()
    End Sub
#End Region
End Class
