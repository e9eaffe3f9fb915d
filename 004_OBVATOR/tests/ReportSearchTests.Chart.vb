Imports System.IO
Imports System.Reflection
Imports Microsoft.Office.Interop

Partial Public Class ReportSearchTests
#Region "返工对比 frmChartCanClick"
    ''' <summary>An inner redo of an order (as frmNewInnerRedo saves it): its teeth of one product and one reason.</summary>
    Private Sub ChartRedo(ByVal mid As Integer, ByVal product As String, ByVal reason As String, ByVal ParamArray positions() As Integer)
        ' fx.Id gives back the new redo's ID, and every product and reason row below is tied to
        ' it. The order's mid also goes into OrderDetailID.
        Dim rid As Integer = fx.Id("insert into InternalRedo (OrderID,RedoContent,RedoTime) values (@p0,'返修',getdate())", mid)
        ' Each position becomes its own InternalRedoProduct row, so a product's weight in the
        ' chart is the number of positions passed for it. For example, positions 11 and 12 give
        ' 烤瓷冠 a weight of 2.
        For Each pos As Integer In positions
            fx.Query("insert into InternalRedoProduct (InternalRedoID,OrderDetailID,TeethName,TeethPosition) values (@p0,@p1,@p2,@p3)", rid, mid, product, pos)
        Next
        ' One reason row is written per redo. It carries a fixed department and person, and
        ' ReasonID is 0.
        fx.Query("insert into InternalRedoReason (InternalRedoID,ReasonID,Reason,DepartmentName,ReasonPerson) values (@p0,0,@p1,'车瓷','员工')", rid, reason)
    End Sub

    ''' <summary>A left click right of the pie's centre: on the first slice when it spans more than 180 degrees from 12 o'clock.</summary>
    Private Shared Sub ClickFirstSlice(ByVal pie As Nexus.Windows.Forms.PieChart)
        ' The click moves up from the control's vertical middle by half the pie's thickness as
        ' seen at its tilt, so it lands on the top face and not on the rim. Math.Cos reads
        ' Inclination as radians. With Height 200, Thickness 20 and Inclination 0, y is 100 - 10 =
        ' 90.
        Dim y As Integer = pie.Height \ 2 - CInt(pie.Thickness * Math.Cos(pie.Inclination) / 2)
        ' OnMouseUp is protected on Control, so it is called through reflection. This raises the
        ' pie's click handling without a real mouse or message loop. x is 20 pixels right of the
        ' centre.
        GetType(Control).GetMethod("OnMouseUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(pie, {New MouseEventArgs(MouseButtons.Left, 1, pie.Width \ 2 + 20, y, 0)})
    End Sub

    <Fact>
    Public Sub ChartCanClick_HospitalSlice_ShowsItsRedoneProductsAndReasons()
        ' NewOrder below is given the bare hospital names, but the expected chart texts use these
        ' suffixed names.
        Dim hname As String = "返工医院" & sfx, other As String = "别的返工医院" & sfx
        For Each h As String In {hname, other}
            fx.Query("insert into Hospital (Name,Area,IsVip,IsExist) values (@p0,'地区',0,0)", h)
        Next
        ' 返工医院 gets two redos: two 烤瓷冠 teeth for one reason and one 全瓷冠 tooth for another. That
        ' makes 3 teeth, against 1 for the other hospital, which matches the counts passed to the
        ' form.
        ChartRedo(NewOrder("CC1", "返工医院", Today, "烤瓷冠", 100, 11, 12), "烤瓷冠", "崩瓷" & sfx, 11, 12)
        ChartRedo(NewOrder("CC2", "返工医院", Today, "全瓷冠", 300, 21), "全瓷冠", "颜色" & sfx, 21)
        ChartRedo(NewOrder("CC3", "别的返工医院", Today, "烤瓷冠", 100, 31), "烤瓷冠", "崩瓷" & sfx, 31)
        '主图：各医院的返工数（调用方算好），点一个医院看它的返工产品和原因
        Dim f As New frmChartCanClick With {.strCurve = "医院返工对比", .strCurve1 = "产品返工对比", .strCurve2 = "返工原因", .RedoAllCount = 4}
        f.listName1.AddRange({hname, other})
        f.listCount1.AddRange({3, 1, 0})
        f.Show()
        ' DoEvents lets the shown form finish loading and laying out the pie before its items are
        ' read.
        Application.DoEvents()
        ' The tooltip is the name, two spaces, then the share of RedoAllCount: 3/4 gives 75% and
        ' 1/4 gives 25%.
        Assert.Equal({hname & "  75%", other & "  25%"}, f.PieChart1.Items.Select(Function(i) i.ToolTipText).ToArray())
        ' The first slice is 75%, which is 270 degrees from 12 o'clock. That is well past 180, so
        ' the point right of the centre falls on it.
        ClickFirstSlice(f.PieChart1)
        ' An Offset of 30 shows the clicked slice has been pulled out of the pie.
        Assert.Equal(30, f.PieChart1.Items(0).Offset)
        ' The lower pies hold only the clicked hospital's redos, weighted per tooth. The 别的返工医院
        ' redo (CC3) counts neither in 烤瓷冠 nor in 崩瓷.
        Assert.Equal({"烤瓷冠 2", "全瓷冠 1"}, f.PieChart2.Items.Select(Function(i) i.Text & " " & i.Weight).ToArray())
        Assert.Equal({"崩瓷" & sfx & " 2", "颜色" & sfx & " 1"}, f.PieChart3.Items.Select(Function(i) i.Text & " " & i.Weight).ToArray())
        f.Close()
    End Sub
    <Fact>
    Public Sub ChartCanClick_ProductSliceOfOuterRedos_ShowsItsHospitalsAndReasons()
        ' Outer redos are stored differently from inner ones. MReason links each order to one
        ' InterOuterReason row, and ReDoPos lists its redone positions.
        Dim crown As String = "外返冠" & sfx
        For Each h As String In {"外返医院", "别的外返医院"}
            fx.Query("insert into Hospital (Name,Area,IsVip,IsExist) values (@p0,'地区',0,0)", h & sfx)
        Next
        Dim rid As Integer = fx.Id("insert into InterOuterReason (Reason,ReasonKind,ReasonDept,IsExit) values (@p0,'外返','车瓷',0)", "咬合高" & sfx)
        ' Each array holds the order's ID followed by its positions. Skip(1) walks just the
        ' positions, and CStr stores each one as text.
        For Each o As Object() In {New Object() {NewOrder("CO1", "外返医院", Today, crown, 100, 11, 12), 11, 12}, New Object() {NewOrder("CO2", "别的外返医院", Today, crown, 100, 21), 21}}
            fx.Query("insert into MReason (MID,OReasonID) values (@p0,@p1)", o(0), rid)
            For Each pos As Object In o.Skip(1)
                fx.Query("insert into ReDoPos (MID,Pos) values (@p0,@p1)", o(0), CStr(pos))
            Next
        Next
        ' InterOuterOrOuter set to 1 makes the form read the outer-redo tables. The one product
        ' carries all 3 teeth, so its slice is 100% and the click is sure to hit it.
        Dim f As New frmChartCanClick With {.strCurve = "产品返工对比", .InterOrOuter = 1, .RedoAllCount = 3}
        f.listName1.Add(crown)
        f.listCount1.AddRange({3, 0})
        f.Show()
        Application.DoEvents()
        ClickFirstSlice(f.PieChart1)
        ' Clicking the product splits it by hospital, per tooth: CO1 has two teeth and CO2 has
        ' one.
        Assert.Equal({"外返医院" & sfx & " 2", "别的外返医院" & sfx & " 1"}, f.PieChart2.Items.Select(Function(i) i.Text & " " & i.Weight).ToArray())
        ' Both orders share one reason, so its weight is all 3 teeth.
        Assert.Equal({"咬合高" & sfx & " 3"}, f.PieChart3.Items.Select(Function(i) i.Text & " " & i.Weight).ToArray())
        f.Close()
    End Sub
#End Region

#Region "饼图 frmChart"
    <Fact>
    Public Sub Chart_PiesOfFewerThanTenCategories_DrawEverySliceInEveryPane()
        ' Both kinds are drawn from the same two lists. Kind 3 draws four panes, and kind 5 draws
        ' two.
        For Each kind As Integer In {3, 5}
            Dim f As New frmChart With {.intKind = kind, .intReM = 1, .intReR = 2, .intFir = 9, .intRe = 1}
            f.listName1.AddRange({"烤瓷冠", "全瓷冠", "桥", "贴面"})
            f.listCount1.AddRange({5, 4, 3, 2})
            f.listName2.AddRange({"烤瓷冠", "全瓷冠"})
            f.listCount2.AddRange({2, 1})
            f.Show()
            Application.DoEvents()
            ' Each pane's curve count is its number of slices. The first pane has listName1's four
            ' categories, and the second has listName2's two.
            Assert.Equal(If(kind = 3, {4, 2, 2, 2}, {4, 2}), f.ZGChart.MasterPane.PaneList.Select(Function(p) p.CurveList.Count).ToArray())
            f.Close()
        Next
    End Sub
#End Region

#Region "Excel模板 FormExcel，订单统计的自定义导出 frmSPro"
    ''' <summary>A field of the Excel templates (tb_xm): the shipped item of that name, else a new one reading the given column; returns its ID.</summary>
    Private Function XmField(ByVal name As String, ByVal data As String) As Integer
        ' An existing row with that name is reused as is, and its data column is left unchanged.
        Dim shipped As DataTable = fx.Query("select xmid from tb_xm where xmname=@p0", name)
        If shipped.Rows.Count > 0 Then Return CInt(shipped.Rows(0)(0))
        ' xmid is not generated by the database, so the next ID is worked out here as the current
        ' maximum plus 1. On an empty table, isnull turns this into 0 + 1 = 1.
        Dim xmid As Integer = CInt(fx.Query("select isnull(max(xmid),0)+1 from tb_xm").Rows(0)(0))
        fx.Query("insert into tb_xm (xmid,xmname,xmdata,lxid) values (@p0,@p1,@p2,1)", xmid, name, data)
        Return xmid
    End Function

    <Fact>
    Public Sub SProTemplateExport_FillsTheOrdersIntoTheTemplatesFields()
        ' XL1 has two 烤瓷冠 teeth at 100 each, giving quantity 2 and subtotal 200. XL2 has one 全瓷冠
        ' at 300.
        NewOrder("XL1", "模板医院", Today, "烤瓷冠", 100, 11, 12)
        NewOrder("XL2", "模板医院", Today, "全瓷冠", 300, 21)
        '模板文件：表头一行，列名一行
        Dim file As String = Path.Combine(Path.GetTempPath(), "tpl" & sfx & ".xls")
        ' Excel is driven through COM interop to build the template. The saved file's bytes are
        ' then stored in ExcelFormwork as the template itself.
        Dim book As Excel.Workbook = New Excel.Application().Workbooks.Add()
        Dim sheet As Excel.Worksheet = book.Worksheets(1)
        sheet.Cells(1, 1) = "客户："
        For c As Integer = 1 To 4
            sheet.Cells(2, c) = {"单号", "产品", "数量", "小计"}(c - 1)
        Next
        book.SaveAs(file)
        Dim fid As Integer = fx.Id("insert into ExcelFormwork (FormworkName,FormworkFile,formworkkind,FKind,ToothKind) values (@p0,@p1,0,0,0)", "模板" & sfx, IO.File.ReadAllBytes(file))
        '字段：表头的医院（第1行第2列），明细的单号（每单一格）、产品、数量、小计（每个产品一行），从第3行起
        For Each d As Object() In {New Object() {XmField("医院" & sfx, "Mechanic.HName"), 1, 1, 2, 0}, New Object() {XmField("订单编号", ""), 0, 3, 1, 0},
                                   New Object() {XmField("产品" & sfx, "MDetail.ToothKind"), 0, 3, 2, 1}, New Object() {XmField("数量", ""), 0, 3, 3, 1}, New Object() {XmField("小计", ""), 0, 3, 4, 1}}
            ' Each array holds FieldID, FieldKind, X, Y and ColKind, in that order. Going by the
            ' layout described above, X is the sheet row and Y the column.
            fx.Query("insert into ExcelFormworkDetail (FID,FieldID,FieldKind,X,Y,ColKind) values (@p0,@p1,@p2,@p3,@p4,@p5)", fid, d(0), d(1), d(2), d(3), d(4))
        Next
        '设置Excel模板窗体列出它
        fx.Main.mnuOutput.PerformClick()
        ' The template has to appear in the template form's tree. That form is closed again before
        ' the export.
        Assert.Contains("模板" & sfx, g_frmexcel.tvName.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
        g_frmexcel.Close()
        '订单统计查出该医院的订单，自定义导出填入所选的模板
        fx.Query("insert into Hospital (Name,Area) values (@p0,'华东')", "模板医院" & sfx)
        ' An already open frmSPro is closed first. The menu then opens a fresh one, whose hospital
        ' list is loaded after the insert above. A ComboBox ignores a SelectedItem that is not
        ' among its items.
        If blnSPro Then g_frmSPro.Close()
        fx.Main.mnuSPro.PerformClick()
        Dim f As frmSPro = g_frmSPro
        f.cboHName.SelectedItem = "模板医院" & sfx
        f.cboTimeKind.SelectedIndex = 0
        f.radDates.Checked = True
        f.btnSearch.PerformClick()
        f.cmbMBname.SelectedItem = "模板" & sfx
        ' One second is taken off the start time, so LastShownWorkbook(start) still finds the
        ' workbook the export shows even if the clocks are close.
        Dim start As Date = Now.AddSeconds(-1)
        Using dlg As New Dialogs("OK")
            f.btnZDYExport.PerformClick()
            ' Dialogs answers OK to message boxes and keeps their texts. The success message must
            ' be the only one.
            Assert.Equal({"文件创建成功,准备导出"}, dlg.Texts.ToArray())
        End Using
        f.Close()
        ' Every sheet row is cut to its first four cells and joined with "|", so blank cells show
        ' up as empty fields.
        Dim rows As String() = SheetRows(LastShownWorkbook(start)).Select(Function(r) String.Join("|", r.Take(4))).ToArray()
        ' The template's first two rows survive. The header field fills row 1, column 2 with the
        ' hospital, and columns 3 and 4 stay empty.
        Assert.Equal({"客户：|模板医院" & sfx & "||", "单号|产品|数量|小计"}, rows.Take(2).ToArray())
        ' Detail rows start at row 3, one per product. They are sorted here before comparing, and
        ' quantity and subtotal come from the teeth: 2 × 100 = 200.
        Assert.Equal({"XL1" & sfx & "|烤瓷冠|2|200", "XL2" & sfx & "|全瓷冠|1|300"}, rows.Skip(2).OrderBy(Function(r) r).ToArray())
        IO.File.Delete(file)
        ' The export also leaves a copy of the template in the startup folder, named after the
        ' template, and that copy is deleted as well.
        IO.File.Delete(Path.Combine(Application.StartupPath, "模板" & sfx & ".xls"))
    End Sub
#End Region

#Region "报表设置 frmReportSet"
    <Fact>
    Public Sub ReportSet_MenuItems_ShowAndHideTheirLabelsInTitleAndTail()
        fx.Main.mnuReport.PerformClick()
        Dim f As frmReportSet = g_frmReportSet
        ' This returns the texts of the PictureBox's visible labels, in the order of its Controls
        ' collection.
        Dim labels As Func(Of PictureBox, String()) = Function(p) p.Controls.OfType(Of Label)().Where(Function(l) l.Visible).Select(Function(l) l.Text).ToArray()
        ' Each menu item toggles its own label. The first click shows it, and a second click hides
        ' it again, as the last check shows.
        f.TSMHName.PerformClick()
        f.TSMSalesman.PerformClick()
        f.TSMLTotalSum.PerformClick()
        Assert.Equal({"医院名称", "业务员"}, labels(f.picTableTitle))
        ' The total-sum item puts its label in the tail box, not in the title box.
        Assert.Equal({"金额合计"}, labels(f.picTableTail))
        f.TSMHName.PerformClick()
        Assert.Equal({"业务员"}, labels(f.picTableTitle))
        f.Close()
    End Sub
#End Region
End Class
