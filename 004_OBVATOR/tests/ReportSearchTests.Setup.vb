Imports System.ComponentModel
Imports System.IO
Imports System.Reflection
Imports Microsoft.Office.Interop

''' <summary>
''' The settings behind the exports and printouts, made in their own windows as a user makes them: an Excel
''' template in 自定义导出设置 (FormExcel) used by 订单统计's 自定义导出; the steps 流程打印 prints, chosen in its setting;
''' 业务量监控's conditions, whole in a main window lower than it; a report template of 报表设置 (frmReportSet) printed by
''' frmReport.
''' </summary>
Partial Public Class ReportSearchTests
#Region "自定义导出设置 FormExcel"
    ''' <summary>A field dragged from 字段内容 and dropped on 已选内容.</summary>
    Private Shared Sub DropField(ByVal f As FormExcel, ByVal name As String)
        ' The field name travels as the DataObject's data, with Copy as both the allowed and the
        ' requested effect. It is dropped on lbchoosed at (0, 0).
        Raise(f.lbchoosed, "OnDragDrop", New DragEventArgs(New DataObject(name), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
    End Sub

    ''' <summary>A workbook whose first row holds the given headings; returns its path.</summary>
    Private Function HeadingFile(ByVal ParamArray headings() As String) As String
        ' The file name carries sfx and lives in the temp folder. The caller deletes it at the end
        ' of its test.
        Dim file As String = Path.Combine(Path.GetTempPath(), "tpl" & sfx & ".xls")
        Dim book As Excel.Workbook = New Excel.Application().Workbooks.Add()
        Dim sheet As Excel.Worksheet = book.Worksheets(1)
        ' Excel cells are 1-based while the array is 0-based, so heading c - 1 goes to column c of
        ' row 1.
        For c As Integer = 1 To headings.Length
            sheet.Cells(1, c) = headings(c - 1)
        Next
        book.SaveAs(file)
        Return file
    End Function

    <Fact>
    Public Sub ExcelTemplate_MadeInItsWindow_IsFilledBy自定义导出()
        NewOrder("XT1", "导出医院", Today, "烤瓷冠", 100, 11)
        NewOrder("XT2", "导出医院", Today, "全瓷冠", 300, 21)
        ' A Hospital row with this name is added alongside the two orders.
        fx.Query("insert into Hospital (Name,Area) values (@p0,'华东')", "导出医院" & sfx)
        fx.Main.mnuOutput.PerformClick()
        Dim f As FormExcel = g_frmexcel
        ' The field list must offer 订单编号 and must not offer "line".
        Assert.Contains("订单编号", f.lbColums.Items.Cast(Of String)())
        Assert.DoesNotContain("line", f.lbColums.Items.Cast(Of String)())
        '新建：医院名称、订单编号拖入已选内容，订单编号上移到第一列
        f.TabControl1.SelectedTab = f.TabPage2
        f.txtMBname.Text = "导出模板" & sfx
        DropField(f, "医院名称")
        DropField(f, "订单编号")
        ' 医院名称 is dropped a second time, yet only two items are expected afterwards, so a repeated
        ' field is not added again.
        DropField(f, "医院名称")
        ' Index 1 is 订单编号. Moving it up puts it first.
        f.lbchoosed.SelectedIndex = 1
        f.btnUp.PerformClick()
        Assert.Equal({"订单编号", "医院名称"}, f.lbchoosed.Items.Cast(Of String)().ToArray())
        f.chkHName.Checked = True
        Using dlg As New Dialogs("OK")
            f.btnSave.PerformClick()
            Assert.Equal({"保存成功！"}, dlg.Texts.ToArray())
        End Using
        Assert.Equal("导出模板" & sfx, f.tvName.SelectedNode.Text)
        ' Going by the detail query in the next test, cells 0 and 1 are the row (X) and column
        ' (Y). The chosen fields get row 2 and columns 1, 2 in list order.
        Assert.Equal({"2 1 订单编号", "2 2 医院名称"}, f.dgvFormwork.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
                     Select(Function(r) r.Cells(0).Value & " " & r.Cells(1).Value & " " & r.Cells(2).Value).ToArray())
        Assert.Equal(1, CInt(fx.Query("select FKind from ExcelFormwork where FormworkName=@p0", "导出模板" & sfx).Rows(0)(0)))
        '导入模板文件：第一行为列名
        Dim file As String = HeadingFile("单号", "医院")
        f.OpenFileDialog1.FileName = file
        Using dlg As New Dialogs("OK")
            ' FileName is set and FileOk is raised directly, so no file dialog is shown. The
            ' headings in row 1 of the file are imported.
            Raise(f.OpenFileDialog1, "OnFileOk", New CancelEventArgs())
            Assert.Equal({"导入成功！"}, dlg.Texts.ToArray())
        End Using
        f.btnClosed.PerformClick()
        Assert.False(blnfrmExcel)
        '订单统计查出该医院的订单，自定义导出按模板逐单填写（分医院：每家医院一张表）
        If blnSPro Then g_frmSPro.Close()
        fx.Main.mnuSPro.PerformClick()
        Dim s As frmSPro = g_frmSPro
        s.cboHName.SelectedItem = "导出医院" & sfx
        s.cboTimeKind.SelectedIndex = 0
        s.radDates.Checked = True
        s.btnSearch.PerformClick()
        s.cmbMBname.SelectedItem = "导出模板" & sfx
        Dim start As Date = Now.AddSeconds(-1)
        Using dlg As New Dialogs("OK")
            s.btnZDYExport.PerformClick()
            Assert.Equal({"文件创建成功,准备导出"}, dlg.Texts.ToArray())
        End Using
        s.Close()
        Dim book As Excel.Workbook = New Excel.Application().Workbooks.Open(LastShownWorkbook(start))
        Dim sheet As Excel.Worksheet = book.Worksheets(2)
        ' Worksheet 2 is named after the hospital with a leading space. Worksheet 1 is not
        ' checked.
        Assert.Equal(" 导出医院" & sfx, sheet.Name)
        ' Excel row 1 holds the template headings ("单号|医院") and rows 2–3 hold the two orders. The
        ' orders are sorted before comparing.
        Dim rows As String() = Enumerable.Range(1, 3).Select(Function(r) CStr(sheet.Cells(r, 1).Value & "|" & sheet.Cells(r, 2).Value)).ToArray()
        Assert.Equal("单号|医院", rows(0))
        Assert.Equal({"XT1" & sfx & "|导出医院" & sfx, "XT2" & sfx & "|导出医院" & sfx}, rows.Skip(1).OrderBy(Function(r) r).ToArray())
        IO.File.Delete(file)
        ' The template file written to the startup path by the export is deleted, along with the
        ' temp heading file.
        IO.File.Delete(Path.Combine(Application.StartupPath, "导出模板" & sfx & ".xls"))
    End Sub

    <Fact>
    Public Sub ExcelTemplate_RowsEditedRenamedAndDeleted_InItsWindow()
        fx.Main.mnuOutput.PerformClick()
        Dim f As FormExcel = g_frmexcel
        f.TabControl1.SelectedTab = f.TabPage2
        f.txtMBname.Text = "改模板" & sfx
        For Each name As String In {"订单编号", "患者", "合计"}
            DropField(f, name)
        Next
        Using dlg As New Dialogs("OK", "OK")
            f.btnSave.PerformClick()
            f.TabControl1.SelectedTab = f.TabPage2
            f.txtMBname.Text = "改模板" & sfx
            DropField(f, "患者")
            f.btnSave.PerformClick()
            ' A second save under the same name is refused with 模板名已存在！.
            Assert.Equal({"保存成功！", "模板名已存在！"}, dlg.Texts.ToArray())
        End Using
        ' The selected tree node's Tag holds the template's ExcelFormwork ID, used in the database
        ' checks below.
        Dim id As Integer = CInt(f.tvName.SelectedNode.Tag)
        '已有模板：删去患者一行，合计改为表尾第9行第3列，未填列号的行不存
        f.TabControl1.SelectedTab = f.TabPage1
        ' Row 1 (患者) is deleted, which moves 合计 up to row 1.
        f.dgvFormwork.CurrentCell = f.dgvFormwork.Rows(1).Cells(0)
        f.CTSMdelete.PerformClick()
        With f.dgvFormwork.Rows(1)
            .Cells(0).Value = "9"
            .Cells(1).Value = "3"
            ' ColumnKind item 1 is stored as FieldKind 1, as the detail query below shows.
            .Cells(3).Value = f.ColumnKind.Items(1)
        End With
        ' With row 0's column emptied, the first save is refused with the message naming row 1.
        ' After "1" is restored, the second save succeeds.
        f.dgvFormwork.Rows(0).Cells(1).Value = ""
        Using dlg As New Dialogs("OK", "OK")
            f.btnSave.PerformClick()
            f.dgvFormwork.Rows(0).Cells(1).Value = "1"
            f.btnSave.PerformClick()
            Assert.Equal({"请填写第1行的行号、列号和字段内容！", "保存成功！"}, dlg.Texts.ToArray())
        End Using
        ' The query joins tb_xm to get field names and orders by FieldKind. 订单编号 stays kind 0 at
        ' (2,1) and 合计 becomes kind 1 at (9,3).
        Assert.Equal({"订单编号 0 2 1", "合计 1 9 3"}, fx.Query("select t.xmname,d.FieldKind,d.X,d.Y from ExcelFormworkDetail d join tb_xm t on t.xmid=d.FieldID where d.FID=@p0 order by d.FieldKind", id).
                     Rows.Cast(Of DataRow)().Select(Function(r) String.Join(" ", r.ItemArray)).ToArray())
        '右键改名、删除（两个模板树都跟着变）
        f.ContextMenuStrip1.Show(f.tvName, New Drawing.Point(5, 5))
        f.tsmChangeName.PerformClick()
        ' Raising AfterLabelEdit with the new label renames the template in ExcelFormwork and in
        ' tvNewName.
        Raise(f.tvName, "OnAfterLabelEdit", New NodeLabelEditEventArgs(f.tvName.SelectedNode, "新名" & sfx))
        Assert.Equal("新名" & sfx, CStr(fx.Query("select FormworkName from ExcelFormwork where ID=@p0", id).Rows(0)(0)))
        Assert.Contains("新名" & sfx, f.tvNewName.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
        ' The confirmation is answered Yes. Afterwards neither the ExcelFormwork row nor any
        ' ExcelFormworkDetail row may remain, so the union must return 0 rows.
        Using dlg As New Dialogs("Yes")
            f.TsmDelete.PerformClick()
            Assert.Equal({"确定删除模板[新名" & sfx & "]？"}, dlg.Texts.ToArray())
        End Using
        f.ContextMenuStrip1.Close()
        Assert.Equal(0, fx.Query("select ID from ExcelFormwork where ID=@p0 union select FID from ExcelFormworkDetail where FID=@p0", id).Rows.Count)
        Assert.DoesNotContain("新名" & sfx, f.tvName.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
        f.Close()
    End Sub
#End Region

#Region "流程打印 frmPrintProcess：设置要打印的工序 frmProSetting"
    <Fact>
    Public Sub PrintProcess_StepsChosenWhenAskedFor_FindTheProcessSheet()
        Dim day As Date = Today.AddDays(-87), product As String = "设置冠" & sfx, dept As String = "设置车瓷" & sfx
        TreeProduct(product)
        StepDept(dept, 1, product)
        ' One step for dept is scanned on day at 09:00 by worker 甲. The worker's name is expected
        ' under the dept column of the list.
        ScannedStep(NewOrder("PS1", "设置医院", day, product, 100, 11), dept, "甲", day.AddHours(9))
        Dim file As String = Path.Combine(Application.StartupPath, "set.xml")
        ' set.xml is read before the test and written back in Finally, so the file is always
        ' restored.
        Dim saved As String = IO.File.ReadAllText(file)
        Try
            fx.Main.mnuProcessPrint.PerformClick()
            Dim f As frmPrintProcess = g_frmPrintProcess
            '查询时尚未设置：先问，在设置窗中勾选工序并保存
            Using dlg As New Dialogs("OK"), tmr As New Timer With {.Interval = 100}
                ' The Tick handler finds any visible frmProSetting, checks dept's item and clicks
                ' its save, answering the settings window opened after 请先设置要打印的工序！.
                AddHandler tmr.Tick, Sub()
                                         For Each w As frmProSetting In Application.OpenForms.OfType(Of frmProSetting)().Where(Function(x) x.Visible).ToArray()
                                             w.clbDept.SetItemChecked(w.clbDept.Items.IndexOf(dept), True)
                                             w.cmdSave.PerformClick()
                                         Next
                                     End Sub
                tmr.Start()
                f.btnSearch.PerformClick()
                Assert.Equal({"请先设置要打印的工序！"}, dlg.Texts.ToArray())
            End Using
            ProductNode(f.tvProduct.Nodes, product).Checked = True
            f.radOneDay.Checked = True
            f.dtpOneDay.Value = day
            Using dlg As New Dialogs()
                f.btnSearch.PerformClick()
                Assert.Empty(dlg.Texts)
            End Using
            ' The list has a column named after dept, holding the worker who scanned that step.
            Assert.Equal({"PS1" & sfx & " 甲"}, f.dgwList.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
                         Select(Function(r) CStr(r.Cells("订单号").Value & " " & r.Cells(dept).Value)).ToArray())
            f.Close()
            '本机设置文件只改这一项
            Dim withoutSteps As Func(Of String, String) = Function(t) Text.RegularExpressions.Regex.Replace(t, "<p16>[^<]*</p16>", "<p16/>")
            Assert.Equal(withoutSteps(saved), withoutSteps(IO.File.ReadAllText(file)))
            ' No second settings file that differs only in case may appear in the startup folder.
            Assert.DoesNotContain("Set.xml", Directory.GetFiles(Application.StartupPath).Select(Function(n) Path.GetFileName(n)))
        Finally
            IO.File.WriteAllText(file, saved)
        End Try
    End Sub
#End Region

#Region "业务量监控 frmOperationControl"
    <Fact>
    Public Sub OperationControl_WholePanelInTheMainWindow_CountsAProductsTeethAndMoney()
        Dim day As Date = Today.AddDays(-63), product As String = "监控冠" & sfx
        TreeProduct(product)
        NewOrder("OP1", "监控医院", day.AddHours(9), product, 100, 11, 12)
        ' The expected 3 teeth and 500 match 2 + 1 teeth and 2 × 100 + 300. Both orders fall on
        ' the same day.
        NewOrder("OP2", "监控医院", day.AddHours(15), product, 300, 21)
        fx.Main.mnuOperationControl.PerformClick()
        Dim f As frmOperationControl = g_frmOperationControl
        '左边的条件区：查询按钮和订单状态都在窗体里
        For Each c As Control In New Control() {f.btnSearch, f.Panel1}
            ' btnSearch and Panel1 must lie wholly inside grpLeft's client area. The failure
            ' message gives both bounds.
            Assert.True(f.grpLeft.ClientRectangle.Contains(c.Bounds), c.Name & " " & c.Bounds.ToString() & " " & f.grpLeft.ClientSize.ToString())
        Next
        '按义齿：该产品当天的牙数与金额
        f.TabKind.SelectedIndex = 1
        ProductNode(f.tvSB.Nodes, product).Checked = True
        f.rdbDay.Checked = True
        f.dtpStar.Value = day
        f.dtpEnd.Value = day
        f.btnSearch.PerformClick()
        ' The product's row is found by its name in cell 2. The day's columns are named "MM-dd 数量"
        ' and "MM-dd 金额".
        Dim row As DataGridViewRow = f.dgwDetail.Rows.Cast(Of DataGridViewRow)().First(Function(r) (r.Cells(2).Value & "") = product)
        ' The values are formatted with "0.##", so a decimal like 500.00 compares as "500".
        Assert.Equal({"3", "500"}, {CDec(row.Cells(day.ToString("MM-dd") & " 数量").Value).ToString("0.##"), CDec(row.Cells(day.ToString("MM-dd") & " 金额").Value).ToString("0.##")})
        f.Close()
    End Sub
#End Region

#Region "报表设置 frmReportSet"
    <Fact>
    Public Sub ReportSet_TemplateSaved_IsReadBackPrintedAndDeleted()
        NewOrder("RS1", "模版医院", Today, "烤瓷冠", 100, 11)
        ' The mechanic→mdetail relation is inserted only when it is missing, so repeated runs add
        ' no duplicate row.
        If fx.Query("select ID from tablerelation where MainTablename='mechanic' and SendTableName='mdetail'").Rows.Count = 0 Then
            fx.Query("insert into tablerelation (MainTablename,MainKey,SendTableName,SMainKey) values ('mechanic','ID','mdetail','MID')")
        End If
        Dim name As String = "模版" & sfx
        fx.Main.mnuReport.PerformClick()
        Dim f As frmReportSet = g_frmReportSet
        f.cboPrintName.Text = name
        '表头：公司名称；表尾：生产地址，末页显示
        f.TSMCompanyName.PerformClick()
        f.TSMLCompanyAddress.PerformClick()
        ' Exactly one tail label is visible after adding 生产地址. Pressing and releasing the mouse on
        ' it comes before rdbEnd, which read-back shows as the label's Tag "End".
        Dim tail As Label = f.picTableTail.Controls.OfType(Of Label)().Single(Function(l) l.Visible)
        Raise(tail, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0))
        Raise(tail, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0))
        f.rdbEnd.Checked = True
        '表内容：双击加入订单号、医院名称两列，订单号列宽 8
        For Each col As String In {"订单号", "医院名称"}
            f.lsvAll.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = col).Selected = True
            ' Double-clicking the selected item adds it to lsvCurrent, with its field name
            ' (FactureNo, HName) as Tag.
            Raise(f.lsvAll, "OnDoubleClick", EventArgs.Empty)
        Next
        f.lsvCurrent.Items(0).Selected = True
        ' txtWeight sets the width of the item selected in lsvCurrent: 8 for 订单号, 12 for 医院名称.
        ' After reopening, 8 is read back.
        f.txtWeight.Text = "8"
        f.lsvCurrent.Items(1).Selected = True
        f.txtWeight.Text = "12"
        f.rdbLeftRight.Checked = True
        f.TxtLeftMargin.Text = "1.5"
        Using dlg As New Dialogs("OK")
            f.btnSave.PerformClick()
            Assert.Equal({"保存成功！"}, dlg.Texts.ToArray())
        End Using
        f.Close()
        '重开，选该模版：设置、标签、列读回
        fx.Main.mnuReport.PerformClick()
        ' Reopening replaces f with the new window from g_frmReportSet.
        f = g_frmReportSet
        f.cboPrintName.SelectedItem = name
        Assert.Equal({"公司名称"}, f.picTableTitle.Controls.OfType(Of Label)().Where(Function(l) l.Visible).Select(Function(l) l.Text).ToArray())
        Assert.Equal({"生产地址 End"}, f.picTableTail.Controls.OfType(Of Label)().Where(Function(l) l.Visible).Select(Function(l) l.Text & " " & l.Tag).ToArray())
        Assert.True(f.rdbLeftRight.Checked)
        Assert.Equal("1.5", f.TxtLeftMargin.Text)
        Assert.Equal({"订单号 FactureNo", "医院名称 HName"}, f.lsvCurrent.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text & " " & i.Tag).ToArray())
        f.lsvCurrent.Items(0).Selected = True
        Assert.Equal("8", f.txtWeight.Text)
        '报表按模版打印
        Dim panel As Integer = CInt(fx.Query("select id from printpanel where PanelName=@p0", name).Rows(0)(0))
        ' The report is built from the saved panel's ID, and PublicWhere limits it to order RS1.
        Dim rpt As New frmReport With {.PanelID = panel, .PublicWhere = " and mechanic.FactureNo='RS1" & sfx & "'"}
        Using dlg As New Dialogs()
            rpt.Show()
            ' DoEvents lets the shown report process its pending messages before any dialog texts
            ' are checked.
            Application.DoEvents()
            Assert.Empty(dlg.Texts)
        End Using
        Dim doc As Object = rpt.AxGRPrintViewer1.Document
        Dim text As String = CStr(doc.GetType().GetProperty("Text").GetValue(doc))
        ' The document text is split into lines on CRLF or LF. Each line's tab-separated cells are
        ' trimmed and joined by single spaces, so headings read "订单号 医院名称".
        Dim lines As String() = text.Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries).Select(Function(l) String.Join(" ", l.Split({vbTab}, StringSplitOptions.RemoveEmptyEntries).Select(Function(c) c.Trim()))).ToArray()
        Assert.Contains("订单号 医院名称", lines)
        Assert.Contains("RS1" & sfx & " 模版医院" & sfx, lines)
        rpt.Close()
        '删
        Using dlg As New Dialogs("Yes")
            f.btnDelete.PerformClick()
            Assert.Equal({"确定删除模版[" & name & "]？"}, dlg.Texts.ToArray())
        End Using
        ' After the delete, printpanel, printItems and printTable must hold no row for the panel's
        ' ID.
        Assert.Equal(0, fx.Query("select id from printpanel where id=@p0 union select PanelID from printItems where PanelID=@p0 union select panelID from printTable where panelID=@p0", panel).Rows.Count)
        Assert.DoesNotContain(name, f.cboPrintName.Items.Cast(Of Object)().Select(Function(i) CStr(i)))
        f.Close()
    End Sub
#End Region
End Class
