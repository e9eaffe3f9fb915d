Imports System.IO
Imports NPOI.HSSF.UserModel
Imports NPOI.SS.UserModel

''' <summary>frmSearch, the main window: orders of a date window or by number, the export to Excel, its saved options.</summary>
<Collection("3C")>
Public Class SearchTests
    Private ReadOnly db As TestDb

    Public Sub New(ByVal db As TestDb)
        Me.db = db
        ' The shared database is reset, so the searches see 钴铬烤瓷冠 as 钴铬合金烤瓷牙 and 钛支架 as a support.
        db.StandardSetUp()
    End Sub

    Private Shared Function OpenSearch() As frmSearch
        Dim frm As New frmSearch
        frm.Show()
        ' DoEvents lets pending startup messages run before a test drives the form.
        Application.DoEvents()
        Return frm
    End Function

    Private Shared Sub Search(ByVal frm As frmSearch, ByVal first As Date, ByVal last As Date, ByVal dateKind As Integer)
        frm.radSomeDays.Checked = True
        frm.dtpStart.Value = first
        frm.dtpEnd.Value = last
        ' The index picks the date that filters the search. Index 2 with 3/16 finds A001, whose 发货
        ' date is 3/10 + 6. Index 1 with 3/17 finds A002, whose 预交货 date is 3/12 + 5.
        frm.cboDateKind.SelectedIndex = dateKind
        frm.btnSearch.PerformClick()
    End Sub

    Private Shared Function Rows(ByVal frm As frmSearch) As List(Of DataGridViewRow)
        ' The grid's new-row placeholder is skipped, so empty results give an empty list.
        Return frm.dgwList.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).ToList()
    End Function

    Private Shared Function Col(ByVal frm As frmSearch, ByVal index As Integer) As String()
        ' Convert.ToString turns Nothing or DBNull into "".
        Return Rows(frm).Select(Function(r) Convert.ToString(r.Cells(index).Value)).ToArray()
    End Function

    <Fact>
    Public Sub DateWindowOrOneDay_ListsItsOrdersWithAStandardProduct_PasswordAndDateKindAsChosen()
        Using frm As frmSearch = OpenSearch()
            frm.rdbFuXin.Checked = True
            Search(frm, #3/10/2024#, #3/12/2024#, 0)
            ' A003, received 3/20, is outside the window. A004 is left out because 全瓷冠 has no
            ' standard name.
            Assert.Equal({"A001", "A002"}, Col(frm, 1).OrderBy(Function(s) s).ToArray())
            Dim a001 As DataGridViewRow = Rows(frm).First(Function(r) r.Cells(1).Value = "A001")
            Assert.Equal("√", a001.Cells(0).Value)
            ' With rdbFuXin, column 2 shows 预交货 as yyMMdd: 3/10 + 5 gives "240315". With rdbChenDu
            ' below, it shows 录入: 3/10 − 1 gives "240309".
            Assert.Equal("240315", a001.Cells(2).Value)
            Assert.Equal("患者A001", a001.Cells(3).Value)
            ' Tooth positions are joined with a trailing comma.
            Assert.Equal("11,21,36,", a001.Cells(13).Value)
            ' Column 14 holds Mechanic.ID. That is the value the print test later expects in
            ' modPra.listMID.
            Assert.Equal(db.Query("select ID from Mechanic where FactureNo='A001'").Rows(0)(0), a001.Cells(14).Value)

            frm.rdbChenDu.Checked = True
            Search(frm, #3/10/2024#, #3/12/2024#, 0)
            Assert.Equal("240309", Rows(frm).First(Function(r) r.Cells(1).Value = "A001").Cells(2).Value)

            Search(frm, #3/16/2024#, #3/16/2024#, 2)
            Assert.Equal({"A001"}, Col(frm, 1))
            Search(frm, #3/17/2024#, #3/17/2024#, 1)
            Assert.Equal({"A002"}, Col(frm, 1))
            frm.radOne.Checked = True
            ' In one-day mode on 收模, 3/12 matches only A002.
            frm.dtpOneDay.Value = #3/12/2024#
            frm.cboDateKind.SelectedIndex = 0
            frm.btnSearch.PerformClick()
            Assert.Equal({"A002"}, Col(frm, 1))
        End Using
    End Sub

    <Fact>
    Public Sub EmptyWindow_GivesNoRows_AndPrintingIsRefused()
        Using frm As frmSearch = OpenSearch(), dlg As New Dialogs("OK")
            Search(frm, #1/1/2023#, #1/31/2023#, 0)
            Assert.Empty(Rows(frm))
            frm.btnPrint.PerformClick()
            ' With no rows, printing shows this message and opens no preview.
            Assert.Equal({"不能打印空结果！"}, dlg.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub OrderNumber_AddsTheOrderOnce_UnknownOrNonStandardRefused_RemoveTakesItOff()
        ' There are two "OK" answers, one for each refused number, Z999 (unknown) and A004 (no
        ' standard product).
        Using frm As frmSearch = OpenSearch(), dlg As New Dialogs("OK", "OK")
            frm.rdbFuXin.Checked = True
            For Each no As String In {"A003", "A001", "A003", "Z999", "A004"}
                frm.txtOrderNo.Text = no
                Dialogs.Raise(frm, "txtOrderNo_KeyUp", frm.txtOrderNo, New KeyEventArgs(Keys.Enter))
            Next
            ' The second A003 adds nothing and shows no message. That is why exactly two texts are
            ' expected.
            Assert.Equal({"A003", "A001"}, Col(frm, 1))
            Assert.Equal({"A003", "A001"}, frm.lstOrder.Items.Cast(Of String)().ToArray())
            ' A003 was received on 3/20, so 3/20 + 5 gives "240325".
            Assert.Equal("240325", Rows(frm)(0).Cells(2).Value)
            Assert.Equal("11,", Rows(frm)(0).Cells(13).Value)
            Assert.Equal(2, dlg.Texts.Count)
            Assert.All(dlg.Texts, Sub(t) Assert.StartsWith("未检索到订单或订单中没有可导出的产品", t))

            frm.lstOrder.SelectedIndex = 0
            ' Removing the selected list entry also drops that order's rows from the grid.
            frm.mnuRemove.PerformClick()
            Assert.Equal({"A001"}, Col(frm, 1))
            Assert.Equal({"A001"}, frm.lstOrder.Items.Cast(Of String)().ToArray())
            frm.mnuClear.PerformClick()
            Assert.Empty(Rows(frm))
            Assert.Equal(0, frm.lstOrder.Items.Count)
        End Using
    End Sub

    <Fact>
    Public Sub DateSearch_EmptiesTheOrderList_SoTheNextOrderNumberStartsAFreshList()
        ' With no answers, any message box is simply closed. The check at 324 confirms none
        ' appears.
        Using frm As frmSearch = OpenSearch(), dlg As New Dialogs()
            frm.txtOrderNo.Text = "A003"
            Dialogs.Raise(frm, "txtOrderNo_KeyUp", frm.txtOrderNo, New KeyEventArgs(Keys.Enter))
            ' A date search empties lstOrder, so A001 starts a new list instead of joining A003.
            Search(frm, #3/10/2024#, #3/12/2024#, 0)
            Assert.Equal(0, frm.lstOrder.Items.Count)
            frm.txtOrderNo.Text = "A001"
            Dialogs.Raise(frm, "txtOrderNo_KeyUp", frm.txtOrderNo, New KeyEventArgs(Keys.Enter))
            Assert.Empty(dlg.Texts)
            Assert.Equal({"A001"}, Col(frm, 1))
            Assert.Equal({"A001"}, frm.lstOrder.Items.Cast(Of String)().ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub Export_WritesTheTickedRowsToTheSheet_ToothPositionsAndSupportInTheirColumns()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "Excel")
        ' The start time is moved one second back, so a file written in the same second still
        ' passes the check at 345.
        Dim started As Date = Date.Now.AddSeconds(-1)
        Using frm As frmSearch = OpenSearch()
            ' Auto print is turned off, so the export does not also print.
            frm.chkAutoPrint.Checked = False
            frm.rdbFuXin.Checked = True
            Search(frm, #3/10/2024#, #3/12/2024#, 0)
            Dim a002 As Integer = Rows(frm).First(Function(r) r.Cells(1).Value = "A002").Index
            ' A right-button mouse-up on column 0 toggles the tick to "×", which leaves only A001
            ' to export.
            Dialogs.Raise(frm, "dgwList_CellMouseUp", frm.dgwList, New DataGridViewCellMouseEventArgs(0, a002, 0, 0, New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0)))
            Assert.Equal("×", frm.dgwList.Rows(a002).Cells(0).Value)
            frm.btnExport.PerformClick()
            Application.RaiseIdle(EventArgs.Empty)
        End Using
        ' The newest .xls file in the Excel folder under the temp path is taken as this export's
        ' output.
        Dim file As FileInfo = New DirectoryInfo(dir).GetFiles("*.xls").OrderBy(Function(f) f.LastWriteTime).Last()
        Assert.True(file.LastWriteTime >= started)
        Dim sheet As ISheet
        Using fs As New FileStream(file.FullName, FileMode.Open, FileAccess.Read)
            sheet = New HSSFWorkbook(fs).GetSheetAt(0)
        End Using
        ' The helper turns 1-based row and column numbers into NPOI's 0-based ones. A missing row
        ' or cell gives "".
        Dim cell = Function(r As Integer, c As Integer) If(sheet.GetRow(r - 1)?.GetCell(c - 1)?.ToString(), "")
        Assert.Equal("用户列表", sheet.SheetName)
        Assert.Equal({"用户名", "年龄", "性别", "左上8", "左上1", "右上1", "右下8"}, {1, 14, 15, 17, 24, 25, 48}.Select(Function(c) cell(1, c)).ToArray())
        Assert.Equal({"A001", "240315", "患者A001", "纯钛支架", "北京", "仁爱医院", "李医生", "A2", "35", "男"},
                     {1, 2, 3, 4, 6, 8, 9, 11, 14, 15}.Select(Function(c) cell(2, c)).ToArray())
        ' A001's crowns at 11 and 21 fill columns 24 and 25 with the standard name. The support
        ' 钛支架 goes to column 4 as 纯钛支架 and not into a tooth column.
        Assert.Equal({"钴铬合金烤瓷牙", "钴铬合金烤瓷牙", "", ""}, {24, 25, 26, 35}.Select(Function(c) cell(2, c)).ToArray())
        ' The third row is missing because the unticked A002 was not written.
        Assert.Null(sheet.GetRow(2))
    End Sub

    <Fact>
    Public Sub Print_AsksForACardKind_ThenPreviewsTheTickedOrdersOnThatCard()
        ' A tb_mb row with mblx 1 becomes a selectable card kind.
        db.Exec("INSERT INTO tb_mb (mbname,mblx) VALUES (@p0,1)", "3C打印卡")
        Using frm As frmSearch = OpenSearch(), dlg As New Dialogs()
            frm.chkAutoPrint.Checked = False
            frm.chkPreView.Checked = True
            frm.cboCardKind.Text = ""
            Search(frm, #3/10/2024#, #3/12/2024#, 0)
            frm.btnPrint.PerformClick()
            ' With an empty card kind, printing is refused before any preview opens.
            Assert.Equal({"请选择要打印的卡片格式！"}, dlg.Texts)
            ' Unticking row 0 leaves only row 1, so listMID must end up holding just that order's
            ' ID.
            Dialogs.Raise(frm, "dgwList_CellMouseUp", frm.dgwList, New DataGridViewCellMouseEventArgs(0, 0, 0, 0, New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0)))
            frm.cboCardKind.Text = "3C打印卡"
            frm.btnPrint.PerformClick()
            Assert.Contains("[preview]", dlg.Texts)
            ' Printing sets ClassAddControl.MBid to the chosen template's mbid.
            Assert.Equal(db.Query("select mbid from tb_mb where mbname=@p0", "3C打印卡").Rows(0)(0), DentalLibrary.ClassAddControl.MBid)
            Assert.Equal({Rows(frm)(1).Cells(14).Value.ToString()}, modPra.listMID)
        End Using
    End Sub

    <Fact>
    Public Sub Options_AreSavedAndRestoredAtTheNextStart()
        db.Exec("INSERT INTO tb_mb (mbname,mblx) VALUES (@p0,1)", "3C合格证")
        Using frm As frmSearch = OpenSearch()
            Dialogs.Raise(frm, "cboCardKind_DropDown", frm.cboCardKind, EventArgs.Empty)
            ' Opening the drop-down fills it from tb_mb and adds the refresh entry at the end.
            Assert.Equal({"3C合格证", "点击此处刷新"}, frm.cboCardKind.Items.Cast(Of Object)().Select(Function(o) o.ToString()).ToArray())
            frm.cboCardKind.SelectedIndex = 0
            frm.chkAutoPrint.Checked = False
            frm.chkPreView.Checked = True
            frm.cboDateKind.SelectedIndex = 2
            frm.radOne.Checked = True
        End Using
        Using frm As frmSearch = OpenSearch()
            ' These options were saved when the first form closed and are restored at the next
            ' start. radOne also enables dtpOneDay and disables dtpStart.
            Assert.Equal("3C合格证", frm.cboCardKind.Text)
            Assert.False(frm.chkAutoPrint.Checked)
            Assert.True(frm.chkPreView.Checked)
            Assert.Equal(2, frm.cboDateKind.SelectedIndex)
            Assert.True(frm.radOne.Checked)
            Assert.True(frm.dtpOneDay.Enabled)
            Assert.False(frm.dtpStart.Enabled)
            ' The defaults are put back, so later tests start in range mode with auto print on.
            frm.radSomeDays.Checked = True
            frm.chkAutoPrint.Checked = True
        End Using
    End Sub
End Class
