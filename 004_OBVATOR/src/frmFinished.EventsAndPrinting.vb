Imports System.Drawing.Printing

Partial Public Class frmFinished
    Inherits System.Windows.Forms.Form

    '表格行 intRow 的订单ID（附加行为 0）
    Private Function RowMID(ByVal intRow As Integer) As Integer
        ' Grid row intRow maps to listID(intRow - 1) because row 0 is the header. For example,
        ' with listID = {101, 0, 102}, row 1 gives 101, row 2 gives 0 (an attached row), row 3
        ' gives 102, and row 0 or row 4 gives 0.
        If intRow < 1 Or intRow > listID.Count Then Return 0
        Return CInt(listID(intRow - 1))
    End Function

    '选中的各行（Row 到 RowSel）
    Private Function SelectedRows() As ArrayList
        Dim lst As New ArrayList
        ' Row and RowSel can be in either order depending on the drag direction, so they are
        ' normalised first. For example, Row = 5 and RowSel = 2 scans rows 2 to 5. Only rows with
        ' an order ID above 0 are returned.
        Dim intRow1 As Integer = Math.Min(msgResult.Row, msgResult.RowSel)
        Dim intRow2 As Integer = Math.Max(msgResult.Row, msgResult.RowSel)
        For r As Integer = intRow1 To intRow2
            If RowMID(r) > 0 Then lst.Add(r)
        Next
        Return lst
    End Function

    Private Sub frmFinished_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Column indexes are relied on elsewhere. Column 1 (制作单号) is read for printing and
            ' opening orders, column 14 (完成日期) is cleared when inspection is cancelled, and column
            ' 7 (牙位) is left out of the Excel export.
            Dim strTitle() As String = {"", "制作单号", "医院", "医生", "患者", "收模日期", "备注", "牙位", "修复项目", "数量", "单价", "金额", "附件", "预交货", "完成日期", "地区", "业务员", "客户单号"}
            msgResult.Cols = strTitle.Length
            msgResult.Rows = 1
            For i As Integer = 0 To strTitle.Length - 1
                msgResult.set_TextMatrix(0, i, strTitle(i))
            Next
            getArea()
            getPar()
            ReadXML()
            ResultToCBO(cboHName, "select Name from Hospital order by Name")
            ResultToCBO(cboSalesMan, "select distinct Salesman from Hospital where Isnull(Salesman,'')<>'' order by Salesman")
            dtpStart.Value = Today
            dtpEnd.Value = Today
            ' Setting these indexes fires their SelectedIndexChanged handlers. strTimeKind becomes
            ' "DeliverDate", cboFrmKind index 2 ticks both auto-finish and auto-send, and
            ' cboSearchKind reruns the search only if listID already has rows.
            cboTimeKind.SelectedIndex = 1
            cboSearchKind.SelectedIndex = 0
            cboFrmKind.SelectedIndex = 2
            clsResult()
            ' Orders handed over from another screen are shown only after clsResult has cleared
            ' the grid.
            If listSearchMID.Count > 0 Then ShowOrders(listSearchMID)
            Me.Top = 0
            Me.Left = 0
            txtENo.Focus()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            WriteErrLogFile("frmFinished", "frmFinished_Load", Err.Description)
        End Try
    End Sub

    '关闭时保存列宽
    Private Sub frmFinished_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try
            Dim strWidth As String = ""
            For i As Integer = 0 To msgResult.Cols - 1
                ' Column widths are joined with commas, starting with column 0, and saved under
                ' the single key Finished*ColsWidth*.
                strWidth &= IIf(i = 0, "", ",") & msgResult.get_ColWidth(i)
            Next
            SaveAllXml(New ArrayList(New String() {"Finished*ColsWidth*" & strWidth}))
        Catch ex As Exception
            WriteErrLogFile("frmFinished", "frmFinished_Closing", ex.Message)
        End Try
        ' Placed outside the Try so the flag is reset even when saving the widths fails.
        blnFinished = False
    End Sub

    '其它界面（订单统计）转来的订单
    Friend Sub ShowOrders(ByVal lstMID As ArrayList)
        Dim strID As String = ""
        For Each intMID As Integer In lstMID
            ' Builds a comma-separated ID list. For example, {12, 15} becomes "12,15", and an
            ' empty list skips the search.
            strID &= IIf(strID = "", "", ",") & intMID
        Next
        If strID <> "" Then SearchByID(strID)
        ' The counters are refreshed even when no orders were passed in.
        GetCount()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClear.Click
        clsResult()
        txtFNo.Clear()
        lblContents.Text = ""
        txtFNo.Focus()
    End Sub

    '出货员编号：回车取姓名和部门
    Private Sub txtENo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtENo.KeyUp
        If e.KeyCode <> Keys.Enter Then Exit Sub
        If Trim(txtENo.Text) = "" Then Exit Sub
        ' The typed number is matched against Employ.Name for employees whose Worked value is 在职
        ' only. Isnull makes the two returned fields empty strings instead of DBNull.
        Dim dt As DataTable = ParamTable("select Isnull(OtherName,'') OtherName,Isnull(Dept,'') Dept from Employ where Name=@p0 and Worked='在职'", Trim(txtENo.Text))
        If dt.Rows.Count = 0 Then
            MsgBox("出货员编号【" & txtENo.Text & "】不存在！")
            txtENo.SelectAll()
            Exit Sub
        End If
        ' An empty txtEName is what the finish and send actions check to decide that no shipper is
        ' set.
        txtEName.Text = dt.Rows(0)("OtherName")
        txtDept.Text = dt.Rows(0)("Dept")
        txtFNo.Focus()
    End Sub

    Private Sub txtENo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtENo.TextChanged
        ' Any edit to the shipper number drops the previous name and department, so a changed
        ' number must be confirmed with Enter again.
        txtEName.Clear()
        txtDept.Clear()
    End Sub

    '制作单号：回车显示订单，按勾选自动质检、发货和打印
    Private Sub txtFNo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFNo.KeyUp
        If e.KeyCode <> Keys.Enter Then Exit Sub
        Try
            Dim strFNo As String = Trim(txtFNo.Text)
            If strFNo = "" Then Exit Sub
            ' A shipper is required only for auto-inspect or auto-send. Printing alone does not
            ' need one.
            If (chkAutoFinish.Checked Or chkAutoSend.Checked) And txtEName.Text = "" Then
                MsgBox("请先输入出货员编号！")
                txtENo.Focus()
                Exit Sub
            End If
            ' An empty result is treated as an unknown production number.
            Dim strID As String = SearchFInfo(strFNo)
            txtFNo.SelectAll()
            If strID = "" Then
                MsgBox("订单号【" & strFNo & "】不存在！")
                Exit Sub
            End If
            ' IndexOf returns -1 for an ID not in listID, which gives row 0. Otherwise the list
            ' index is shifted past the header, so list index 4 becomes grid row 5.
            Dim intRow As Integer = listID.IndexOf(CInt(strID)) + 1
            ' Inspection runs before sending, and all printing follows, so the printed documents
            ' read the updated order state.
            If chkAutoFinish.Checked Then FinishBIn(strID, intRow)
            ' The offset is the number of minutes from now to the chosen send time. For example,
            ' at 10:00 with a send time of 14:00 it is 240; a time already past gives a negative
            ' number.
            If chkAutoSend.Checked Then SendBIn(strID, intRow, DateDiff(DateInterval.Minute, Now, dtpSendTime.Value))
            If chkPCard.Checked Then Printting(CInt(strID), strFNo)
            If chkLable.Checked Then PrintRows(pdocKTJ, Nothing, intRow)
            If chkPFinish.Checked Then PrintRows(pdoc, Nothing, intRow)
            GetCount()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            WriteErrLogFile("frmFinished", "txtFNo_KeyUp", Err.Description)
        End Try
    End Sub

    '按所选时间段、地区、医院、业务员和状态显示订单
    Private Sub cmdSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        Try
            ' strTimeKind is inserted as a column name rather than as a parameter; it is set only
            ' from the fixed list in cboTimeKind_SelectedIndexChanged. The date range is half-open
            ' with end date + 1. For example, start and end both today covers [today 00:00,
            ' tomorrow 00:00). Cancelled orders and those with TryState 1 or 2 are excluded.
            Dim strSQL As String = "select ID from Mechanic where Isnull(IsCancel,0)=0 and Isnull(TryState,0)<>1 and Isnull(TryState,0)<>2 and " & strTimeKind & ">=@p0 and " & strTimeKind & "<@p1"
            ' @p2 to @p4 are always passed to ParamTable, but each filter enters the SQL only when
            ' its combo is neither empty nor 全部.
            If cboArea.Text <> "" And cboArea.Text <> "全部" Then strSQL &= " and Area=@p2"
            If cboHName.Text <> "" And cboHName.Text <> "全部" Then strSQL &= " and HName=@p3"
            If cboSalesMan.Text <> "" And cboSalesMan.Text <> "全部" Then strSQL &= " and SendMan=@p4"
            ' Finished values 1 and 5 count as inspected, and NeedSend = 2 counts as shipped. Any
            ' other kind text adds no status filter.
            Select Case cboSearchKind.Text
                Case "未质检"
                    strSQL &= " and Isnull(Finished,0) not in (1,5)"
                Case "已质检未发货"
                    strSQL &= " and Finished in (1,5) and Isnull(NeedSend,0)<>2"
                Case "已质检"
                    strSQL &= " and Finished in (1,5)"
                Case "已发货"
                    strSQL &= " and NeedSend=2"
            End Select
            ' This is added on top of any status filter, for example narrowing 已质检 to inspected
            ' but not shipped.
            If chkOnlyNeedSend.Checked Then strSQL &= " and Isnull(NeedSend,0)<>2"
            strSQL &= " order by FactureNo"
            Dim strID As String = ""
            For Each dr As DataRow In ParamTable(strSQL, dtpStart.Value.Date, dtpEnd.Value.Date.AddDays(1), cboArea.Text, cboHName.Text, cboSalesMan.Text).Rows
                strID &= IIf(strID = "", "", ",") & dr(0)
            Next
            ' The grid is cleared even when the query returned no orders, so an empty result shows
            ' an empty grid.
            clsResult()
            If strID <> "" Then SearchByID(strID)
            GetCount()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            WriteErrLogFile("frmFinished", "cmdSearch_Click", Err.Description)
        End Try
    End Sub

    Private Sub cboArea_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboArea.SelectedIndexChanged
        ' Picking an area or a salesman each reloads the hospital list, so the one changed last
        ' decides its contents.
        ParResultToCBO(cboHName, "select Name from Hospital where Area=@p0 order by Name", 0, cboArea.Text)
    End Sub

    Private Sub cboSalesMan_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSalesMan.SelectedIndexChanged
        ParResultToCBO(cboHName, "select Name from Hospital where Salesman=@p0 order by Name", 0, cboSalesMan.Text)
    End Sub

    '按输入的文字筛选医院
    Private Sub txtField_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtField.TextChanged
        ' The text is wrapped in % to match anywhere in Name or NameCode. "[" is escaped as "[[]"
        ' so LIKE reads it literally, while a typed % or _ still acts as a wildcard.
        Dim strText As String = "%" & Replace(Trim(txtField.Text), "[", "[[]") & "%"
        ParResultToCBO(cboHName, "select Name from Hospital where Name like @p0 or NameCode like @p0 order by Name", 0, strText)
        ' A single match is selected automatically, which also triggers the customer summary
        ' below.
        If cboHName.Items.Count = 1 Then cboHName.SelectedIndex = 0
    End Sub

    '当前客户的发货情况
    Private Sub cboHName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboHName.SelectedIndexChanged
        If cboHName.Text = "" Then
            Label7.Visible = False
            Exit Sub
        End If
        ' Uses the same exclusions, time column and half-open date window as the search. The SUMs
        ' come back NULL when nothing matches, which Val(... & "") turns into 0, while COUNT gives
        ' 0 on its own.
        Dim dt As DataTable = ParamTable("select count(ID),sum(case when Finished in (1,5) then 1 else 0 end),sum(case when NeedSend=2 then 1 else 0 end) from Mechanic " & _
            "where HName=@p0 and Isnull(IsCancel,0)=0 and Isnull(TryState,0)<>1 and Isnull(TryState,0)<>2 and " & strTimeKind & ">=@p1 and " & strTimeKind & "<@p2", cboHName.Text, dtpStart.Value.Date, dtpEnd.Value.Date.AddDays(1))
        Label7.Text = "当前客户需要发货的共" & dt.Rows(0)(0) & "份，其中通过质检的有" & Val(dt.Rows(0)(1) & "") & "份," & Val(dt.Rows(0)(2) & "") & "份已发货。"
        Label7.Visible = True
    End Sub

    Private Sub cboSearchKind_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSearchKind.SelectedIndexChanged
        ' The search reruns only after a search has already filled the grid, so changing the
        ' filter beforehand does not query.
        If listID.Count > 0 Then cmdSearch_Click(sender, e)
    End Sub

    Private Sub chkOnlyNeedSend_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkOnlyNeedSend.CheckedChanged
        If listID.Count > 0 Then cmdSearch_Click(sender, e)
    End Sub

    Private Sub cboTimeKind_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTimeKind.SelectedIndexChanged
        ' Choose is 1-based, so index 0 gives AcceptDate and index 3 gives SendTime.
        strTimeKind = Choose(cboTimeKind.SelectedIndex + 1, "AcceptDate", "DeliverDate", "FinishDate", "SendTime")
    End Sub

    '质检 / 发货 / 质检发货：扫描单号时自动做的操作
    Private Sub cboFrmKind_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFrmKind.SelectedIndexChanged
        ' Index 0 ticks inspection only, index 1 ticks sending only, and index 2 ticks both.
        chkAutoFinish.Checked = cboFrmKind.SelectedIndex <> 1
        chkAutoSend.Checked = cboFrmKind.SelectedIndex <> 0
    End Sub

    '送货时间只在自动发货时使用
    Private Sub chkAutoSend_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAutoSend.CheckedChanged
        dtpSendTime.Enabled = chkAutoSend.Checked
        cboSendTT.Enabled = chkAutoSend.Checked
    End Sub

    '上午 9 点，下午 14 点，晚上 19 点
    Private Sub cboSendTT_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSendTT.SelectedIndexChanged
        ' Nothing changes when no slot is chosen or when setAmPm on the current send time already
        ' returns the chosen index, so a time inside that slot keeps its minutes.
        If cboSendTT.SelectedIndex < 0 Or cboSendTT.SelectedIndex = setAmPm(dtpSendTime.Value) Then Exit Sub
        ' The day is kept and the hour is replaced. For example, index 1 sets the same day at
        ' 14:00.
        dtpSendTime.Value = dtpSendTime.Value.Date.AddHours(Choose(cboSendTT.SelectedIndex + 1, 9, 14, 19))
    End Sub

    Private Sub mnuFinished_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFinished.Click, cmdFinished.Click
        If txtEName.Text = "" Then
            MsgBox("请先输入出货员编号！")
            txtENo.Focus()
            Exit Sub
        End If
        For Each intRow As Integer In SelectedRows()
            FinishBIn(RowMID(intRow), intRow)
        Next
        GetCount()
    End Sub

    Private Sub mnuSend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSend.Click
        If txtEName.Text = "" Then
            MsgBox("请先输入出货员编号！")
            txtENo.Focus()
            Exit Sub
        End If
        For Each intRow As Integer In SelectedRows()
            ' The minute offset is recomputed from Now for each row, so rows in one pass can
            ' differ by a minute.
            SendBIn(RowMID(intRow), intRow, DateDiff(DateInterval.Minute, Now, dtpSendTime.Value))
        Next
        GetCount()
    End Sub

    '取消质检：已发货的须先取消送货
    Private Sub mnuBackFinish_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBackFinish.Click
        For Each intRow As Integer In SelectedRows()
            Dim dt As DataTable = ParamTable("select Isnull(Finished,0),Isnull(NeedSend,0),FactureNo from Mechanic where ID=@p0", RowMID(intRow))
            ' A shipped order (NeedSend = 2) must have shipping cancelled first. Continue For
            ' skips only that order and carries on with the rest of the selection.
            If dt.Rows(0)(1) = 2 Then
                MsgBox("订单【" & dt.Rows(0)(2) & "】已经" & strContrastS & "，请先取消" & strContrastS & "！")
                Continue For
            End If
            If dt.Rows(0)(0) <> 1 And dt.Rows(0)(0) <> 5 Then
                MsgBox("订单【" & dt.Rows(0)(2) & "】还没有" & strContrastF & "！")
                Continue For
            End If
            ' Finished 5 goes back to 4 and any other inspected value goes to 0. NeedSend and both
            ' dates are reset together so the row no longer counts as inspected or shipped.
            ParamExecute("update Mechanic set Finished=@p0,NeedSend=0,FinishDate=null,CountDate=null where ID=@p1", IIf(dt.Rows(0)(0) = 5, 4, 0), RowMID(intRow))
            SaveBLog("取消" & strContrastF, RowMID(intRow), dt.Rows(0)(2), "质检发货界面", "")
            ' Row and Col must be set before CellForeColor because the colour applies to the
            ' current cell. This moves the grid's current cell to column 1 of this row.
            msgResult.Row = intRow
            msgResult.Col = 1
            msgResult.CellForeColor = Color.Black
            msgResult.set_TextMatrix(intRow, 14, "")
        Next
        GetCount()
    End Sub

    '取消送货：订单回到已质检待发货
    Private Sub mnuBackSend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBackSend.Click
        For Each intRow As Integer In SelectedRows()
            Dim dt As DataTable = ParamTable("select Isnull(NeedSend,0),FactureNo from Mechanic where ID=@p0", RowMID(intRow))
            If dt.Rows(0)(0) <> 2 Then
                MsgBox("订单【" & dt.Rows(0)(1) & "】还没有" & strContrastS & "！")
                Continue For
            End If
            ' NeedSend = 1 returns the order to inspected and awaiting shipment.
            ParamExecute("update Mechanic set NeedSend=1,SendTime=null where ID=@p0", RowMID(intRow))
            SaveBLog("取消" & strContrastS, RowMID(intRow), dt.Rows(0)(1), "质检发货界面", "")
            ' Extends over the attached rows that follow the order. For example, with listID =
            ' {101, 0, 0, 102} and intRow = 1, intLast becomes 3.
            Dim intLast As Integer = intRow
            While intLast < listID.Count AndAlso RowMID(intLast + 1) = 0
                intLast += 1
            End While
            SelectRow(msgResult, intRow, intLast, 0, 1, True)
        Next
        GetCount()
    End Sub

    '排除：从表格中去掉所选订单（连同它的附加行）
    Private Sub mnuRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRemove.Click
        Dim lstRows As ArrayList = SelectedRows()
        ' Works from the last selected order upward, so removing rows never shifts the indexes of
        ' selected rows still waiting to be processed.
        For i As Integer = lstRows.Count - 1 To 0 Step -1
            Dim intRow As Integer = lstRows(i)
            Dim intLast As Integer = intRow
            While intLast < listID.Count AndAlso RowMID(intLast + 1) = 0
                intLast += 1
            End While
            ' Deletes the order's block from bottom to top, keeping listID(r - 1) aligned with
            ' grid row r after each removal.
            For r As Integer = intLast To intRow Step -1
                msgResult.RemoveItem(r)
                listID.RemoveAt(r - 1)
            Next
        Next
        GetCount()
    End Sub

    Private Sub mnuCard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCard.Click
        For Each intRow As Integer In SelectedRows()
            Printting(RowMID(intRow), msgResult.get_TextMatrix(intRow, 1))
        Next
    End Sub

    Private Sub cmdPCard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPCard.Click
        ' Prints a card for every order row in the grid, whatever is selected.
        For intRow As Integer = 1 To listID.Count
            If RowMID(intRow) > 0 Then Printting(RowMID(intRow), msgResult.get_TextMatrix(intRow, 1))
        Next
    End Sub

    Private Sub mnuLable_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuLable.Click
        ' Passing Nothing as the preview sends the labels straight to the printer.
        PrintRows(pdocKTJ, Nothing, 0)
    End Sub

    Private Sub mnuPrintFinished_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPrintFinished.Click
        PrintRows(pdoc, PrintPreFinish, 0)
    End Sub

    '送货单：表格中的全部订单，并记入发货结算
    Private Sub cmdPrintTable_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPrintTable.Click
        If listID.Count = 0 Then Exit Sub
        ' listPrintMID is the shared list that the PrintPage handlers walk through, so it must be
        ' filled before SaveSend and the preview.
        listPrintMID.Clear()
        For intRow As Integer = 1 To listID.Count
            If RowMID(intRow) > 0 Then listPrintMID.Add(RowMID(intRow))
        Next
        SaveSend()
        For Each intMID As Integer In listPrintMID
            SaveBLog("送货单", intMID, "", "质检发货界面", "")
        Next
        ' The paging counters are reset because the PrintPage handlers advance them.
        intCurrentRowNum = 0
        intPageNum = 1
        PrintPreviewDialog1.Document = pdoc
        PrintPreviewDialog1.ShowDialog()
    End Sub

    '打印所选（intRow>0 时只打该行）订单；有预览窗口时先预览
    Private Sub PrintRows(ByVal pdocPrint As PrintDocument, ByVal dlgPreview As PrintPreviewDialog, ByVal intRow As Integer)
        listPrintMID.Clear()
        ' A positive intRow prints just that row; 0 prints the current selection.
        If intRow > 0 Then
            listPrintMID.Add(RowMID(intRow))
        Else
            For Each r As Integer In SelectedRows()
                listPrintMID.Add(RowMID(r))
            Next
        End If
        ' An empty list means no order rows were chosen, so nothing is printed or previewed.
        If listPrintMID.Count = 0 Then Exit Sub
        intCurrentRowNum = 0
        intPageNum = 1
        If dlgPreview Is Nothing Then
            pdocPrint.Print()
        Else
            dlgPreview.Document = pdocPrint
            dlgPreview.ShowDialog()
        End If
    End Sub

    '制作过程
    Private Sub mnuPro_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPro.Click
        If RowMID(msgResult.Row) <= 0 Then Exit Sub
        Dim f As New frmNewControl
        f.Text = "制作过程 " & msgResult.get_TextMatrix(msgResult.Row, 1)
        f.getReCount(RowMID(msgResult.Row))
        f.MdiParent = g_frmMain
        f.Show()
    End Sub

    '返工到：登记外返
    Private Sub cmdReDoTo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdReDoTo.Click
        If RowMID(msgResult.Row) <= 0 Then
            MsgBox("请先选择订单！")
            Exit Sub
        End If
        Dim f As New frmBackReDoInfo
        f.intMID = RowMID(msgResult.Row)
        f.ShowDialog()
        f.Dispose()
    End Sub

    '双击打开订单
    Private Sub msgResult_DblClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles msgResult.DblClick
        If RowMID(msgResult.Row) <= 0 Then Exit Sub
        ShowOrder(msgResult.get_TextMatrix(msgResult.Row, 1))
        ActiveFNO()
    End Sub

    Private Sub msgResult_MouseUpEvent(ByVal sender As Object, ByVal e As AxMSFlexGridLib.DMSFlexGridEvents_MouseUpEvent) Handles msgResult.MouseUpEvent
        If e.button = 2 Then ctmMsg.Show(msgResult, New Point(e.x, e.y))
    End Sub

    Private Sub cmdSaveAs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSaveAs.Click
        Dim dlg As New SaveFileDialog
        dlg.Filter = "Excel文件(*.xls)|*.xls"
        dlg.FileName = "质检发货" & Today.ToString("yyyyMMdd") & ".xls"
        If dlg.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
        Dim colList As New ArrayList
        For i As Integer = 1 To msgResult.Cols - 1
            If msgResult.get_ColWidth(i) > 0 And i <> 7 Then colList.Add(i)
        Next
        SaveExcel(msgResult, dlg.FileName, msgResult.Cols, colList, 0)
    End Sub

#Region "打印"
    '质检发货单：每份订单一行
    Private Sub pdoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdoc.PrintPage
        Dim g As Graphics = e.Graphics
        Dim fTitle As New Font("黑体", 16, FontStyle.Bold)
        Dim f As New Font("宋体", 10)
        Dim intLeft As Integer = e.MarginBounds.Left
        Dim intTop As Integer = e.MarginBounds.Top
        ' Each line is 1.6 times the font height.
        Dim intLine As Integer = CInt(f.GetHeight(g) * 1.6)
        ' Offsets from the left margin in the same units as MarginBounds (hundredths of an inch),
        ' one per entry in strHead.
        Dim intColX() As Integer = {0, 120, 300, 380, 460, 640, 690}
        Dim strHead() As String = {"制作单号", "医院", "医生", "患者", "修复项目", "数量", "金额"}
        g.DrawString(GetFirstRecord("select Value1 from SystemSet where Kind='CapName'", 0, 0) & " 发货单", fTitle, Brushes.Black, intLeft, intTop)
        intTop += CInt(fTitle.GetHeight(g) * 1.5)
        g.DrawString("日期：" & Today.ToShortDateString & "    第" & intPageNum & "页", f, Brushes.Black, intLeft, intTop)
        intTop += intLine
        For i As Integer = 0 To strHead.Length - 1
            g.DrawString(strHead(i), f, Brushes.Black, intLeft + intColX(i), intTop)
        Next
        intTop += intLine
        g.DrawLine(Pens.Black, intLeft, intTop - 3, e.MarginBounds.Right, intTop - 3)
        While intCurrentRowNum < listPrintMID.Count
            ' When the next line will not fit, the handler stops without advancing
            ' intCurrentRowNum, so that order starts the next page, which redraws the title and
            ' header.
            If intTop + intLine > e.MarginBounds.Bottom Then
                intPageNum += 1
                e.HasMorePages = True
                Exit Sub
            End If
            ' One query per order. Num counts its MDetail rows, and Kind is whichever ToothKind
            ' TOP 1 returns without an ORDER BY.
            Dim dt As DataTable = ParamTable("select FactureNo,HName,DName,PName,Isnull(Sub,0) Sub,(select count(ID) from MDetail where MID=m.ID) Num," & _
                "(select top 1 ToothKind from MDetail where MID=m.ID) Kind from Mechanic m where ID=@p0", listPrintMID(intCurrentRowNum))
            If dt.Rows.Count > 0 Then
                Dim dr As DataRow = dt.Rows(0)
                ' The amount appears only when chkPrintPrice is ticked and gUserPurview has "1" at
                ' index 28. Because IIf evaluates both branches, Format always runs, and Isnull
                ' keeps Sub non-null. For example, 1234.56 prints as "1234.6".
                Dim strValue() As String = {dr("FactureNo") & "", dr("HName") & "", dr("DName") & "", dr("PName") & "", dr("Kind") & "", dr("Num") & "", IIf(chkPrintPrice.Checked And gUserPurview.Substring(28, 1) = "1", Format(dr("Sub"), "##0.0"), "")}
                For i As Integer = 0 To strValue.Length - 1
                    g.DrawString(strValue(i), f, Brushes.Black, intLeft + intColX(i), intTop)
                Next
                intTop += intLine
            End If
            ' Advances even when the ID no longer exists, so a missing order is skipped instead of
            ' looping.
            intCurrentRowNum += 1
        End While
        e.HasMorePages = False
        ' Resets the counters at the end so a later print from the preview window starts again at
        ' the first order.
        intCurrentRowNum = 0
        intPageNum = 1
    End Sub

    '标签：每份订单一页，医院、医生、患者、单号和产品
    Private Sub pdocKTJ_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdocKTJ.PrintPage
        Dim g As Graphics = e.Graphics
        Dim f As New Font("黑体", 9, FontStyle.Bold)
        Dim intLine As Integer = CInt(f.GetHeight(g) * 1.3)
        ' 3.94 is about 100/25.4, the number of hundredths of an inch in one millimetre. For
        ' example, 10 becomes 39.
        Dim intTop As Integer = intCardTop * 3.94
        Dim intLeft As Integer = intCardLeft * 3.94
        ' Prints one order per page.
        If intCurrentRowNum < listPrintMID.Count Then
            Dim intMID As Integer = listPrintMID(intCurrentRowNum)
            Dim dt As DataTable = ParamTable("select FactureNo,HName,DName,PName,BoxNo from Mechanic where ID=@p0", intMID)
            If dt.Rows.Count > 0 Then
                Dim strPro As String = ""
                ' Groups the details by kind. For example, two details of kind A and one of kind B
                ' give "A2个，B1个".
                For Each dr As DataRow In ParamTable("select ToothKind,count(ID) from MDetail where MID=@p0 group by ToothKind", intMID).Rows
                    strPro &= IIf(strPro = "", "", "，") & dr(0) & dr(1) & "个"
                Next
                Dim strLine() As String = {"单号:" & dt.Rows(0)("FactureNo") & "  盒号:" & dt.Rows(0)("BoxNo"), "医院:" & dt.Rows(0)("HName"), _
                                           "医生:" & dt.Rows(0)("DName") & "  患者:" & dt.Rows(0)("PName"), "产品:" & strPro}
                For i As Integer = 0 To strLine.Length - 1
                    g.DrawString(strLine(i), f, Brushes.Black, intLeft, intTop + i * intLine)
                Next
                ' A log entry is written each time this page is rendered.
                SaveBLog("标签", intMID, dt.Rows(0)("FactureNo") & "", "质检发货界面", "")
            End If
            intCurrentRowNum += 1
        End If
        ' Keeps requesting pages until every order has a label, then rewinds for the next run.
        e.HasMorePages = intCurrentRowNum < listPrintMID.Count
        If Not e.HasMorePages Then intCurrentRowNum = 0
    End Sub

    '卡片格式一、格式二：只打该格式的产品
    Private Sub pdocKTJC1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdocKTJC1.PrintPage
        ' Prints a card only for the order in intCardMID, limited to the products in listCPKind1
        ' (listCPKind2 in the next handler).
        PrintDefCardF(e, New ArrayList(New Integer() {intCardMID}), True, "one", 1, KindList(listCPKind1))
    End Sub

    Private Sub pdocKTJC2_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdocKTJC2.PrintPage
        PrintDefCardF(e, New ArrayList(New Integer() {intCardMID}), True, "one", 2, KindList(listCPKind2))
    End Sub

    Private Sub pdocDefCard_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdocDefCard.PrintPage
        PrintDefCardF(e, New ArrayList(New Integer() {intCardMID}), blnHaveCardFormat, "one", 0, "", cboCard.Text)
    End Sub

    '产品名列表写成 SQL 的 in 列表
    Private Function KindList(ByVal lst As ArrayList) As String
        Dim str As String = ""
        For Each strKind As String In lst
            ' Each name is quoted with any apostrophes doubled. For example, {A, O'B} becomes
            ' 'A','O''B', and an empty list gives "".
            str &= IIf(str = "", "", ",") & "'" & Replace(strKind, "'", "''") & "'"
        Next
        Return str
    End Function
#End Region
End Class
