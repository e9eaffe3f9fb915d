Imports System.Data.SqlClient
Imports System.Drawing.Printing

Partial Public Class frmSPro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The result of the last query. It is set by the worker thread, read by ShowResult after its
    ''' wait loop, and edited in place by cmnuRemove.
    ''' </summary>
    Private dtSearch As DataTable
    Private strSearchSQL As String = ""
    Private lstSearchPar As New List(Of SqlParameter)
    ''' <summary>
    ''' The orders to print and the current position. The page handlers advance intPrintIndex and
    ''' reset it to 0 at the end, so printing again from the preview starts over.
    ''' </summary>
    Private lstPrintMID As New ArrayList
    Private intPrintIndex As Integer = 0
    ''' <summary>
    ''' Both documents read lstPrintMID; WithEvents connects their PrintPage handlers.
    ''' </summary>
    Private WithEvents pdocFinish As New PrintDocument
    Private WithEvents pdocLable As New PrintDocument

    Private Sub frmSPro_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' The filter lists are loaded from Hospital, SystemSet and Product. The export
            ' template list is loaded from ExcelFormwork rows of kind 0.
            ResultToCBO(cboHName, "select Name from Hospital order by Name", 1)
            ResultToCBO(cboArea, "select distinct Area from Hospital where Isnull(Area,'')<>'' order by Area", 1)
            ResultToCBO(cboArea1, "select distinct Province from Hospital where Isnull(Province,'')<>'' order by Province", 1)
            ResultToCBO(cboSaleMan, "select distinct Salesman from Hospital where Isnull(Salesman,'')<>'' order by Salesman", 1)
            ResultToCBO(cboCusKind, "select distinct CusKind from Hospital where Isnull(CusKind,'')<>'' order by CusKind", 1)
            ResultToCBO(cboProKind, "select Value1 from SystemSet where Kind='ProKind' and Isnull(Value1,'')<>''", 1)
            ResultToCBO(cboPro, "select Name from Product where Isnull(Name,'')<>'' order by Name", 1)
            ResultToCBO(cmbMBname, "select FormworkName from ExcelFormwork where formworkkind=0 order by ID")
            cboApt.Items.Clear()
            ' The report formats are the .apt files in the report folder under the startup path;
            ' the list stays empty if the folder does not exist.
            If IO.Directory.Exists(Application.StartupPath & "\report") Then
                For Each strFile As String In IO.Directory.GetFiles(Application.StartupPath & "\report", "*.apt")
                    cboApt.Items.Add(IO.Path.GetFileName(strFile))
                Next
            End If
            ' Index 0 maps to m.AcceptDate in the Choose call in btnSearch_Click.
            cboTimeKind.SelectedIndex = 0
            cboReDoKind.SelectedIndex = 0
            cboReDoKind.Enabled = chkReDo.Checked
            pnlTry.Visible = chkTry.Checked Or chkFirstTry.Checked
            dtpDate.Value = Today
            dtpStart.Value = Today
            dtpEnd.Value = Today
            ' Called directly so the date pickers start enabled correctly, because CheckedChanged
            ' fires only on a change.
            radDate_CheckedChanged(sender, e)
            lblShowRows.Text = ""
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            WriteErrLogFile("frmSPro", "frmSPro_Load", Err.Description)
        End Try
    End Sub

    Private Sub frmSPro_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Requests cancellation of a query that is still running when the form closes.
        If BackgroundWorker1.IsBusy Then BackgroundWorker1.CancelAsync()
    End Sub

    Private Sub frmSPro_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        blnSPro = False
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

#Region "查询"
    '后台执行查询，界面等候时仍能响应
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        ' The rows go into a local table that is stored only at the end, so if Fill throws,
        ' dtSearch stays Nothing and ShowResult stops.
        Dim dt As New DataTable
        ' The provider part is removed from the shared connection string so SqlConnection accepts
        ' it.
        Using conn As New SqlConnection(strConStr.Replace("Provider=sqloledb;", ""))
            Dim ada As New SqlDataAdapter(strSearchSQL, conn)
            ' Allows up to 200 seconds for large searches.
            ada.SelectCommand.CommandTimeout = 200
            For Each par As SqlParameter In lstSearchPar
                ' Each parameter is copied by name and value, because a SqlParameter already in
                ' one collection cannot be added to another.
                ada.SelectCommand.Parameters.AddWithValue(par.ParameterName, par.Value)
            Next
            ada.Fill(dt)
        End Using
        dtSearch = dt
    End Sub

    '按条件显示订单：每份订单一行（表格的选择列 ColDgvStr，按 GroupStr 分组）
    Private Sub ShowResult(ByVal strWhere As String)
        ' Orders are sorted by factory number, with hospital first if that option is checked; the
        ' doctor option replaces both with hospital, doctor, factory number.
        Dim strOrder As String = "m.FactureNo"
        If chkOrderByCompany.Checked Then strOrder = "m.HName," & strOrder
        If chkDoctor.Checked Then strOrder = "m.HName,m.DName,m.FactureNo"
        ' ColDgvStr and GroupStr give the select list and grouping that btnAptPrint also uses.
        ' strWhere must start with a condition because it follows "where".
        strSearchSQL = "select m.ID," & ColDgvStr & " from Mechanic m left join MDetail md on m.ID=md.MID where " & strWhere & GroupStr & " order by " & strOrder
        ' Cleared first so a failed run leaves Nothing rather than the old result.
        dtSearch = Nothing
        ' The worker is started and messages are pumped every 10 ms until it finishes. ShowResult
        ' therefore returns only after the query, while the form keeps repainting and taking
        ' input.
        BackgroundWorker1.RunWorkerAsync()
        Do While BackgroundWorker1.IsBusy
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        ' On error the grid keeps its previous data.
        If dtSearch Is Nothing Then Exit Sub
        dgwDetail.DataSource = dtSearch
        ' The ID column stays in the data for SelectedMID and the context menu, but it is hidden.
        dgwDetail.Columns("ID").Visible = False
        If dgwDetail.Columns.Contains("金额") Then dgwDetail.Columns("金额").Visible = chkMoney.Checked
        For Each strCol As String In New String() {"颜色", "收费材料", "收费材料重量", "当前工序"}
            If dgwDetail.Columns.Contains(strCol) Then dgwDetail.Columns(strCol).Visible = Not chkNotShowDetail.Checked
        Next
        ' listID mirrors the rows shown; export, report printing and continuous delivery-note
        ' printing all use it.
        listID.Clear()
        ' The select list must contain 发货时间, or dr("发货时间") throws for every search.
        Dim intSend As Integer = 0
        For Each dr As DataRow In dtSearch.Rows
            listID.Add(CInt(dr("ID")))
            If Not IsDBNull(dr("发货时间")) AndAlso dr("发货时间") < #9/9/9990# Then intSend += 1 '未发货的订单发货时间为 9990-09-09
        Next
        ' For example, 10 rows with 7 sent gives "共10条：7条已发货记录；3条未发货记录。"
        lblShowRows.Text = "共" & dtSearch.Rows.Count & "条：" & intSend & "条已发货记录；" & dtSearch.Rows.Count - intSend & "条未发货记录。"
    End Sub

    Private Sub AddPar(ByRef strWhere As String, ByVal strCondition As String, ByVal objValue As Object)
        ' The name comes from the current count, so the first call gives @s0 and the next @s1, and
        ' "m.HName=@v" becomes "m.HName=@s0".
        Dim strName As String = "@s" & lstSearchPar.Count
        ' Each condition is ANDed onto the caller's string, which is passed ByRef.
        strWhere &= " and " & strCondition.Replace("@v", strName)
        lstSearchPar.Add(New SqlParameter(strName, objValue))
    End Sub

    '两个相对的勾选项只勾一个时才作为条件
    Private Sub AddPair(ByRef strWhere As String, ByVal chk1 As CheckBox, ByVal str1 As String, ByVal chk2 As CheckBox, ByVal str2 As String)
        ' If both boxes or neither are checked, no condition is added. For example, only chkFirst
        ' checked adds ReDoKind=0.
        If chk1.Checked And Not chk2.Checked Then strWhere &= " and " & str1
        If chk2.Checked And Not chk1.Checked Then strWhere &= " and " & str2
    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            ' Stops a second search while one is running, since the DoEvents wait still handles
            ' clicks and Enter keys.
            If BackgroundWorker1.IsBusy Then Exit Sub
            lstSearchPar.Clear()
            Dim datStart As Date = dtpStart.Value.Date
            ' The end date is exclusive, set to midnight of the next day. For example, 1 to 3
            ' March becomes >= 1 March and < 4 March, which covers all of the 3rd.
            Dim datEnd As Date = dtpEnd.Value.Date.AddDays(1)
            ' Single-day mode ignores the range pickers.
            If radDate.Checked Then
                datStart = dtpDate.Value.Date
                datEnd = datStart.AddDays(1)
            ElseIf datEnd <= datStart Then
                MsgBox("结束日期不能早于开始日期！")
                Exit Sub
            End If
            Dim strWhere As String = "1=1"
            ' Choose is 1-based, hence +1. Index 4 gives "", which selects the scan-time subquery
            ' on MProcedure.
            Dim strTime As String = Choose(cboTimeKind.SelectedIndex + 1, "m.AcceptDate", "m.DeliverDate", "m.FinishDate", "m.SendTime", "", "m.CancelTime", "m.CountDate")
            If strTime = "" Then
                '扫描时间：订单在这段时间内有工序完成
                strWhere &= " and m.ID in (select MID from MProcedure where FTime>=@s0 and FTime<@s1)"
                ' These are added directly because the subquery uses both values. The list was
                ' just cleared, so @s0 and @s1 match, and later AddPar calls continue at @s2.
                lstSearchPar.Add(New SqlParameter("@s0", datStart))
                lstSearchPar.Add(New SqlParameter("@s1", datEnd))
            Else
                AddPar(strWhere, strTime & ">=@v", datStart)
                AddPar(strWhere, strTime & "<@v", datEnd)
            End If
            ' An empty box or "全部" means no filter on that field.
            If cboHName.Text <> "" And cboHName.Text <> "全部" Then AddPar(strWhere, "m.HName=@v", cboHName.Text)
            If cboArea.Text <> "" And cboArea.Text <> "全部" Then AddPar(strWhere, "m.Area=@v", cboArea.Text)
            ' Province, city, county and customer kind are matched through the names of hospitals
            ' that have that value.
            If cboArea1.Text <> "" And cboArea1.Text <> "全部" Then AddPar(strWhere, "m.HName in (select Name from Hospital where Province=@v)", cboArea1.Text)
            If cboCity.Text <> "" And cboCity.Text <> "全部" Then AddPar(strWhere, "m.HName in (select Name from Hospital where City=@v)", cboCity.Text)
            If cboCounty.Text <> "" And cboCounty.Text <> "全部" Then AddPar(strWhere, "m.HName in (select Name from Hospital where County=@v)", cboCounty.Text)
            If cboCusKind.Text <> "" And cboCusKind.Text <> "全部" Then AddPar(strWhere, "m.HName in (select Name from Hospital where CusKind=@v)", cboCusKind.Text)
            If cboDoctor.Text <> "" And cboDoctor.Text <> "全部" Then AddPar(strWhere, "m.DName=@v", cboDoctor.Text)
            If cboSaleMan.Text <> "" And cboSaleMan.Text <> "全部" Then AddPar(strWhere, "m.SendMan=@v", cboSaleMan.Text)
            If cboProKind.Text <> "" And cboProKind.Text <> "全部" Then AddPar(strWhere, "m.ProKind=@v", cboProKind.Text)
            If cboPro.Text <> "" And cboPro.Text <> "全部" Then AddPar(strWhere, "m.ID in (select MID from MDetail where ToothKind=@v)", cboPro.Text)
            ' Patient name and customer number match any substring; box number must match exactly.
            If Trim(txtPatient.Text) <> "" Then AddPar(strWhere, "m.PName like @v", "%" & Trim(txtPatient.Text) & "%")
            If Trim(txtBoxNo.Text) <> "" Then AddPar(strWhere, "m.BoxNo=@v", Trim(txtBoxNo.Text))
            If Trim(txtCustomNum.Text) <> "" Then AddPar(strWhere, "m.CustomNum like @v", "%" & Trim(txtCustomNum.Text) & "%")
            AddPair(strWhere, chkFirst, "Isnull(m.ReDoKind,0)=0", chkReDo, "Isnull(m.ReDoKind,0)>0")
            ' A specific redo kind applies only when redo is checked; index 0 means any kind, and
            ' other indexes are used as the ReDoKind value.
            If chkReDo.Checked And cboReDoKind.SelectedIndex > 0 Then AddPar(strWhere, "m.ReDoKind=@v", cboReDoKind.SelectedIndex)
            AddPair(strWhere, chkFirstTry, "Isnull(m.TryState,0)=1", chkTry, "Isnull(m.TryState,0)>1")
            ' Finished values 1 and 5 count as delivered, the same two values cmnuFinished_Click
            ' writes.
            AddPair(strWhere, chkUnFinished, "Isnull(m.Finished,0) not in (1,5)", chkIsFinished, "m.Finished in (1,5)")
            AddPair(strWhere, chkUnSend, "Isnull(m.NeedSend,0)<>2", chkIsSend, "m.NeedSend=2")
            AddPair(strWhere, chkNotCancel, "Isnull(m.IsCancel,0)=0", chkCancel, "m.IsCancel=1")
            AddPair(strWhere, chkUnFree, "Isnull(m.IsFree,0)=0", chkFree, "m.IsFree=1")
            ShowResult(strWhere)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            WriteErrLogFile("frmSPro", "btnSearch_Click", Err.Description)
        End Try
    End Sub

    '批量查询：列表中的制作单号（或客户单号）
    Private Sub cmdSearchByID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSearchByID.Click
        If lstNum.Items.Count = 0 Then
            MsgBox("请先输入单号！")
            txtNum.Focus()
            Exit Sub
        End If
        lstSearchPar.Clear()
        Dim strIn As String = ""
        ' Each entered number gets its own string parameter (@s0, @s1, ...), and the column
        ' searched depends on radCusNo.
        For Each objNum As Object In lstNum.Items
            strIn &= IIf(strIn = "", "", ",") & "@s" & lstSearchPar.Count
            lstSearchPar.Add(New SqlParameter("@s" & lstSearchPar.Count, CStr(objNum)))
        Next
        ShowResult(IIf(radCusNo.Checked, "m.CustomNum", "m.FactureNo") & " in (" & strIn & ")")
    End Sub

    Private Sub txtNum_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNum.KeyUp
        ' Enter adds the trimmed text to the list; blank text and numbers already in the list are
        ' ignored.
        If e.KeyCode <> Keys.Enter Or Trim(txtNum.Text) = "" Then Exit Sub
        If lstNum.Items.IndexOf(Trim(txtNum.Text)) < 0 Then lstNum.Items.Add(Trim(txtNum.Text))
        txtNum.Clear()
    End Sub

    Private Sub radFNo_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radFNo.CheckedChanged
        ' Fires whenever the choice between factory and customer numbers changes in either
        ' direction, because entries of the old kind no longer apply.
        lstNum.Items.Clear()
        txtNum.Focus()
    End Sub

    Private Sub cmnuDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuDelete.Click
        If lstNum.SelectedIndex >= 0 Then lstNum.Items.RemoveAt(lstNum.SelectedIndex)
    End Sub

    Private Sub ccmnuClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ccmnuClear.Click
        lstNum.Items.Clear()
    End Sub

    '在输入框中回车即查询
    Private Sub SearchOnEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPatient.KeyUp, txtCustomNum.KeyUp, cboDoctor.KeyUp, cboSaleMan.KeyUp
        ' The KeyEventArgs is passed on as EventArgs; btnSearch_Click does not use it.
        If e.KeyCode = Keys.Enter Then btnSearch_Click(sender, e)
    End Sub

    Private Sub radDate_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radDate.CheckedChanged
        dtpDate.Enabled = radDate.Checked
        dtpStart.Enabled = Not radDate.Checked
        dtpEnd.Enabled = Not radDate.Checked
    End Sub

    Private Sub cmdCSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCSearch.Click
        pnlConcretion.Visible = Not pnlConcretion.Visible
    End Sub

    Private Sub chkTry_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTry.CheckedChanged, chkFirstTry.CheckedChanged
        pnlTry.Visible = chkTry.Checked Or chkFirstTry.Checked
    End Sub

    Private Sub chkReDo_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkReDo.CheckedChanged
        cboReDoKind.Enabled = chkReDo.Checked
    End Sub
#End Region

#Region "条件下拉框"
    Private Sub cboArea_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboArea.SelectedIndexChanged, cboArea.TextChanged
        ' Also handles TextChanged, so typing an area narrows the hospital list at once; a blank
        ' area or "全部" restores all hospitals.
        If cboArea.Text = "" Or cboArea.Text = "全部" Then
            ResultToCBO(cboHName, "select Name from Hospital order by Name", 1)
        Else
            ParResultToCBO(cboHName, "select Name from Hospital where Area=@p0 order by Name", 1, cboArea.Text)
        End If
    End Sub

    Private Sub cboArea1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboArea1.SelectedIndexChanged
        ParResultToCBO(cboCity, "select distinct City from Hospital where Province=@p0 and Isnull(City,'')<>'' order by City", 1, cboArea1.Text)
        ' The county list belonged to the previous province's cities, so it is emptied.
        cboCounty.Items.Clear()
    End Sub

    Private Sub cboCity_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCity.SelectedIndexChanged
        ParResultToCBO(cboCounty, "select distinct County from Hospital where City=@p0 and Isnull(County,'')<>'' order by County", 1, cboCity.Text)
    End Sub

    Private Sub cboCusKind_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCusKind.SelectedIndexChanged
        If cboCusKind.Text = "全部" Then
            ResultToCBO(cboHName, "select Name from Hospital order by Name", 1)
        Else
            ParResultToCBO(cboHName, "select Name from Hospital where CusKind=@p0 order by Name", 1, cboCusKind.Text)
        End If
    End Sub

    Private Sub cboSaleMan_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSaleMan.SelectedIndexChanged
        If cboSaleMan.Text = "全部" Then
            ResultToCBO(cboHName, "select Name from Hospital order by Name", 1)
        Else
            ParResultToCBO(cboHName, "select Name from Hospital where Salesman=@p0 order by Name", 1, cboSaleMan.Text)
        End If
    End Sub

    '医院是用鼠标选的（IsSelect），还是键盘输入时筛选列表改变了选中项
    Private Sub cboHName_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboHName.MouseDown
        ' A mouse press marks the next selection change as a real choice.
        IsSelect = True
    End Sub

    Private Sub cboHName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboHName.KeyDown
        ' Key presses clear the flag, so selection changes from typing or the filter reload below
        ' do not query doctors.
        IsSelect = False
    End Sub

    Private Sub cboHName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboHName.SelectedIndexChanged
        ' Doctors are reloaded only for selections made with the mouse; Enter in KeyUp loads them
        ' explicitly.
        If IsSelect Then FillDoctor()
    End Sub

    '医院的医生
    Private Sub FillDoctor()
        ParResultToCBO(cboDoctor, "select Name from Doctor where HID in (select ID from Hospital where Name=@p0) order by Name", 1, cboHName.Text)
    End Sub

    Private Sub cboHName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboHName.TextChanged
        ' Clearing the hospital empties the doctor list.
        If cboHName.Text = "" Then cboDoctor.Items.Clear()
    End Sub

    '医院：回车查询，其它键按输入的文字筛选
    Private Sub cboHName_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboHName.KeyUp
        If e.KeyCode = Keys.Enter Then
            FillDoctor()
            btnSearch_Click(sender, e)
        ElseIf e.KeyCode <> Keys.Up And e.KeyCode <> Keys.Down Then
            Dim strText As String = cboHName.Text
            ' Matches hospital name or NameCode containing the text. "[" is written as "[[]" so
            ' LIKE treats it literally, and the typed text and caret are put back because
            ' reloading the items can change them.
            ParResultToCBO(cboHName, "select Name from Hospital where Name like @p0 or NameCode like @p0 order by Name", 1, "%" & Replace(strText, "[", "[[]") & "%")
            cboHName.Text = strText
            cboHName.SelectionStart = strText.Length
        End If
    End Sub
#End Region

#Region "表格与右键菜单"
    '所选的订单ID
    Private Function SelectedMID() As ArrayList
        ' Each ID is inserted at the front, so the result is in reverse of the order SelectedRows
        ' gives.
        Dim lst As New ArrayList
        For Each dgvRow As DataGridViewRow In dgwDetail.SelectedRows
            If Not dgvRow.IsNewRow Then lst.Insert(0, CInt(dgvRow.Cells("ID").Value))
        Next
        Return lst
    End Function

    Private Function SelectedFNo() As String
        ' Appending "" turns a null cell into an empty string; there must be a current row.
        Return dgwDetail.CurrentRow.Cells("制作单号").Value & ""
    End Function

    Private Sub CContextMenuStrip1_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles CContextMenuStrip1.Opening
        ' With no row selected, the menu does not open.
        If dgwDetail.SelectedRows.Count = 0 Then
            e.Cancel = True
            Exit Sub
        End If
        '权限：交货（36）、发货（110）
        cmnuFinished.Visible = gUserPurview.Substring(36, 1) = "1"
        cUnDoFinished.Visible = gUserPurview.Substring(36, 1) = "1"
        cmnuSendToFinish.Visible = gUserPurview.Substring(110, 1) = "1"
        ' Whether Cancel or UnCancel is offered depends only on the current row's IsCancel,
        ' although both act on every selected row.
        Dim blnCancel As Boolean = Val(ParFirst("select Isnull(IsCancel,0) from Mechanic where ID=@p0", CInt(dgwDetail.CurrentRow.Cells("ID").Value))) = 1
        cmnuCancel.Visible = Not blnCancel
        cmnuUnCancel.Visible = blnCancel
    End Sub

    '右键时选中鼠标下的行
    Private Sub dgwDetail_CellMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgwDetail.CellMouseUp
        If e.Button <> MouseButtons.Right Or e.RowIndex < 0 Then Exit Sub
        If Not dgwDetail.Rows(e.RowIndex).Selected Then
            dgwDetail.ClearSelection()
            dgwDetail.Rows(e.RowIndex).Selected = True
        End If
        ' ID is the first column and hidden, and a hidden cell cannot become current, so the
        ' column is at least 1. A row already in a multi-row selection keeps that selection.
        dgwDetail.CurrentCell = dgwDetail.Rows(e.RowIndex).Cells(Math.Max(e.ColumnIndex, 1))
    End Sub

    '双击打开订单
    Private Sub dgwDetail_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgwDetail.DoubleClick
        If dgwDetail.CurrentRow Is Nothing Then Exit Sub
        ShowOrder(SelectedFNo())
        ActiveFNO()
    End Sub

    '交货 / 取消交货
    Private Sub cmnuFinished_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuFinished.Click
        For Each intMID As Integer In SelectedMID()
            ' Only orders not yet delivered change: Finished 4 or higher becomes 5 and the rest
            ' become 1 (for example 0→1, 4→5). A log line is saved even when no row matched.
            ParamExecute("update Mechanic set Finished=(case when Isnull(Finished,0)>=4 then 5 else 1 end),FinishDate=getdate(),CountDate=getdate(),NeedSend=1 where ID=@p0 and Isnull(Finished,0) not in (1,5)", intMID)
            SaveBLog("交货", intMID, "", "订单统计", "")
        Next
        ' Re-runs the search using the current filter controls to show the new state.
        btnSearch_Click(sender, e)
    End Sub

    Private Sub cUnDoFinished_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cUnDoFinished.Click
        For Each intMID As Integer In SelectedMID()
            ' Orders already sent (NeedSend 2) are skipped with a message; the rest are undone.
            If Val(ParFirst("select Isnull(NeedSend,0) from Mechanic where ID=@p0", intMID)) = 2 Then
                MsgBox("订单【" & ParFirst("select FactureNo from Mechanic where ID=@p0", intMID) & "】已经发货，不能取消交货！")
                Continue For
            End If
            ' Reverses the delivery: 5 goes back to 4 and 1 to 0, and the dates and send flag are
            ' cleared.
            ParamExecute("update Mechanic set Finished=(case when Finished=5 then 4 else 0 end),FinishDate=null,CountDate=null,NeedSend=0 where ID=@p0 and Finished in (1,5)", intMID)
            SaveBLog("取消交货", intMID, "", "订单统计", "")
        Next
        btnSearch_Click(sender, e)
    End Sub

    '删除订单及其明细
    Private Sub cmnuDel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuDel.Click
        Dim lst As ArrayList = SelectedMID()
        If lst.Count = 0 Then Exit Sub
        If MsgBox("确定要删除所选的" & lst.Count & "份订单吗？", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
        For Each intMID As Integer In lst
            Dim strFNo As String = ParFirst("select FactureNo from Mechanic where ID=@p0", intMID)
            ' The log is written before the delete, while the factory number can still be read.
            SaveBLog("删除", intMID, strFNo, "订单统计删除订单", "")
            ' Detail, annex, material and procedure rows go first, then the order itself, all in
            ' one batch per order.
            ParamExecute("delete from MDetail where MID=@p0 delete from MAnnex where MID=@p0 delete from BInMaterial where MID=@p0 delete from MProcedure where MID=@p0 delete from Mechanic where ID=@p0", intMID)
        Next
        ' Instead of searching again, the deleted rows, which are still selected, are taken out of
        ' the grid and listID.
        cmnuRemove_Click(sender, e)
    End Sub

    '排除：从表格中去掉
    Private Sub cmnuRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuRemove.Click
        If dtSearch Is Nothing Then Exit Sub
        For Each intMID As Integer In SelectedMID()
            ' Select returns an array, so rows can be removed from the table inside this loop.
            For Each dr As DataRow In dtSearch.Select("ID=" & intMID)
                dtSearch.Rows.Remove(dr)
            Next
            listID.Remove(intMID)
        Next
        ' After removal only the total is shown, without the sent/unsent split.
        lblShowRows.Text = "共" & dtSearch.Rows.Count & "条"
    End Sub

    '退模 / 取消退模
    Private Sub cmnuCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuCancel.Click
        For Each intMID As Integer In SelectedMID()
            ' One reason dialog opens per selected order, and its strReason goes into that order's
            ' log line.
            Dim f As New frmCancelReason
            f.intMID = intMID
            f.ShowDialog()
            ParamExecute("update Mechanic set IsCancel=1,CancelTime=getdate() where ID=@p0", intMID)
            SaveBLog("退模", intMID, "", "订单统计", f.strReason)
        Next
        btnSearch_Click(sender, e)
    End Sub

    Private Sub cmnuUnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuUnCancel.Click
        For Each intMID As Integer In SelectedMID()
            ParamExecute("update Mechanic set IsCancel=0,CancelTime=null where ID=@p0", intMID)
            SaveBLog("取消退模", intMID, "", "订单统计", "")
        Next
        btnSearch_Click(sender, e)
    End Sub

    '制作过程
    Private Sub cmnuProc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuProc.Click
        If dgwDetail.CurrentRow Is Nothing Then Exit Sub
        Dim f As New frmNewControl
        f.Text = "制作过程 " & SelectedFNo()
        f.getReCount(CInt(dgwDetail.CurrentRow.Cells("ID").Value))
        ' Opens as an MDI child of the main form.
        f.MdiParent = g_frmMain
        f.Show()
    End Sub

    '订单照片
    Private Sub cmnuViewPic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuViewPic.Click
        If dgwDetail.CurrentRow Is Nothing Then Exit Sub
        ShowOrderPicture(CInt(dgwDetail.CurrentRow.Cells("ID").Value))
    End Sub

    '质检发货：所选订单转到质检发货界面
    Private Sub cmnuSendToFinish_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSendToFinish.Click
        Dim lst As ArrayList = SelectedMID()
        If lst.Count = 0 Then Exit Sub
        ' The delivery form is kept as a single instance through the global flag and reference: it
        ' is created once, then brought forward and given more orders.
        If Not blnFinished Then
            g_frmFinished = New frmFinished
            g_frmFinished.MdiParent = g_frmMain
            g_frmFinished.Show()
            blnFinished = True
        End If
        ShowChildform(g_frmFinished)
        g_frmFinished.ShowOrders(lst)
    End Sub

    '新发货单：所选订单转到装箱发货
    Private Sub btnSend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSend.Click, 新发货单ToolStripMenuItem.Click
        Dim lst As ArrayList = SelectedMID()
        If lst.Count = 0 Then
            MsgBox("请先选择订单！")
            Exit Sub
        End If
        ' Same single-instance pattern for the send-order form.
        If Not blnfrmSendOrder Then
            g_frmSendOrder = New frmNewSendOrder
            g_frmSendOrder.MdiParent = g_frmMain
            g_frmSendOrder.Show()
            blnfrmSendOrder = True
        End If
        ShowChildform(g_frmSendOrder)
        g_frmSendOrder.AddOrders(lst)
    End Sub

    '修改预交货时间
    Private Sub tsmiModifyFinishDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiModifyFinishDate.Click
        Dim lst As ArrayList = SelectedMID()
        If lst.Count = 0 Then Exit Sub
        ' Defaults to the current time; Cancel returns "", which ends the action.
        Dim strDate As String = InputBox("请输入新的预交货时间：", "修改预交货时间", Now.ToString("yyyy-MM-dd HH:mm"))
        If strDate = "" Then Exit Sub
        If Not IsDate(strDate) Then
            MsgBox("时间格式不正确！")
            Exit Sub
        End If
        For Each intMID As Integer In lst
            ' The one date goes to every selected order, and the log records the text as entered.
            ParamExecute("update Mechanic set DeliverDate=@p0 where ID=@p1", CDate(strDate), intMID)
            SaveBLog("修改预交货时间", intMID, "", strDate, "")
        Next
        btnSearch_Click(sender, e)
    End Sub

    '修改订单价格
    Private Sub tsmiModifyPrice_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiModifyPrice.Click
        If dgwDetail.CurrentRow Is Nothing Then Exit Sub
        Dim f As New frmModifyPrice
        f.MID = CInt(dgwDetail.CurrentRow.Cells("ID").Value)
        f.ShowDialog()
        ' The grid is refreshed after the dialog closes, whether or not the price changed.
        btnSearch_Click(sender, e)
    End Sub
#End Region

#Region "打印与导出"
    '制卡
    Private Sub cmdCard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCard.Click, cmnuCard.Click
        ' One log line is saved per order before the empty check; with nothing selected, nothing
        ' is logged.
        Dim lst As New List(Of String)
        For Each intMID As Integer In SelectedMID()
            lst.Add(intMID.ToString)
            SaveBLog("制卡", intMID, "", "订单统计", "")
        Next
        If lst.Count = 0 Then
            MsgBox("请先选择订单！")
            Exit Sub
        End If
        ' Previews through PrintPreTest with an empty card name.
        NewForCard(lst, PrintPreTest, "", Nothing)
    End Sub

    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If dgwDetail.DataSource Is Nothing Then Exit Sub
        Dim lstSkip As New ArrayList
        ' Index 0, the hidden ID column, is left out of the printout.
        lstSkip.Add(0)
        Dim ptr As New PrintDataTable(dgwDetail.DataSource, lstSkip)
        ptr.Print()
    End Sub

    Private Sub btnOutputAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOutputAll.Click
        ExcelOutToExcel(dgwDetail)
    End Sub

    '自定义导出：统计出的订单填入所选的 Excel 模板（设置Excel模板，ExcelFormwork）
    Private Sub btnZDYExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnZDYExport.Click
        If cmbMBname.Text = "" Then
            MsgBox("请先选择导出模板！")
            Exit Sub
        End If
        If listID.Count = 0 Then Exit Sub
        Dim clsExcel As New ClassExcel
        ' The template ID is found by name. listID is converted to List(Of Integer), and the third
        ' argument is whether intIsPrintPrice equals 1.
        clsExcel.CreateFile(CInt(ParamScalar("select ID from ExcelFormwork where FormworkName=@p0 and formworkkind=0", cmbMBname.Text)), listID.Cast(Of Integer)().ToList(), intIsPrintPrice = 1, ColOrderBy)
    End Sub

    '报表打印：用所选的报表格式（report 目录下的 .apt）预览统计结果
    Private Sub btnAptPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAptPrint.Click
        If listID.Count = 0 Then Exit Sub
        If cboApt.Text = "" Then
            MsgBox("请先选择报表格式！")
            Exit Sub
        End If
        Dim strIn As String = ""
        For Each intMID As Integer In listID
            ' The IDs are integers, so the IN list holds only numbers.
            strIn &= IIf(strIn = "", "", ",") & intMID
        Next
        Dim rs As New ADODB.Recordset
        ' Uses the same select list and grouping as the grid, without m.ID, sorted by factory
        ' number, over the global ADO connection.
        rs.Open("select " & ColDgvStr & " from Mechanic m left join MDetail md on m.ID=md.MID where m.ID in (" & strIn & ")" & GroupStr & " order by m.FactureNo", cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Dim aptEngine As New ACRptEngineX.ACRptEngine
        ' The recordset is registered under the name dtDetail for the report file.
        aptEngine.AddDataSet("dtDetail", rs)
        aptEngine.SetReportFile(Application.StartupPath & "\report\" & cboApt.Text)
        aptEngine.Preview()
    End Sub

    '送货单：所选订单；连续打印：全部订单
    Private Sub CmnuPrintFinished_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmnuPrintFinished.Click
        ' Prints the selected orders; the button below prints every order in the result.
        PrintOrders(SelectedMID(), pdocFinish, PrintPreFinish, "送货单")
    End Sub

    Private Sub cmdPrintFinished_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPrintFinished.Click
        ' A copy of listID is passed so a later search cannot change the list being printed.
        PrintOrders(New ArrayList(listID), pdocFinish, PrintPreFinish, "送货单")
    End Sub

    Private Sub CmnuPrintLable_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmnuPrintLable.Click
        PrintOrders(SelectedMID(), pdocLable, PrintPreNeedF, "标签")
    End Sub

    '订单的产品，逗号分隔
    Private Function OrderProducts(ByVal intMID As Integer) As String
        ' Group by gives each product once; the products are joined with commas, and null values
        ' become "".
        Return String.Join(",", ParamTable("select ToothKind from MDetail where MID=@p0 group by ToothKind", intMID).Rows.Cast(Of DataRow).Select(Function(dr) dr(0) & "").ToArray)
    End Function

    Private Sub PrintOrders(ByVal lst As ArrayList, ByVal pdoc As PrintDocument, ByVal dlg As PrintPreviewDialog, ByVal strLog As String)
        If lst.Count = 0 Then Exit Sub
        ' Resetting the index makes every print job start at the first order.
        lstPrintMID = lst
        intPrintIndex = 0
        For Each intMID As Integer In lst
            SaveBLog(strLog, intMID, "", "订单统计", "")
        Next
        ' The preview dialog calls the document's PrintPage handler, which reads lstPrintMID.
        dlg.Document = pdoc
        dlg.ShowDialog()
    End Sub

    Private Sub pdocFinish_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdocFinish.PrintPage
        Dim g As Graphics = e.Graphics
        Dim fTitle As New Font("黑体", 16, FontStyle.Bold)
        Dim f As New Font("宋体", 10)
        ' Rows are spaced at 1.6 times the font height.
        Dim intLine As Integer = CInt(f.GetHeight(g) * 1.6)
        Dim intTop As Integer = e.MarginBounds.Top
        Dim intLeft As Integer = e.MarginBounds.Left
        ' Each column's x offset from the left margin, one per header.
        Dim intColX() As Integer = {0, 120, 300, 380, 460, 640}
        ' The title is the company name from the SystemSet CapName row.
        g.DrawString(GetFirstRecord("select Value1 from SystemSet where Kind='CapName'", 0, 0) & " 送货单", fTitle, Brushes.Black, intLeft, intTop)
        intTop += CInt(fTitle.GetHeight(g) * 1.5)
        Dim strHead() As String = {"制作单号", "医院", "医生", "患者", "产品", "金额"}
        For i As Integer = 0 To strHead.Length - 1
            g.DrawString(strHead(i), f, Brushes.Black, intLeft + intColX(i), intTop)
        Next
        intTop += intLine
        While intPrintIndex < lstPrintMID.Count
            ' If the next row would pass the bottom margin, another page is requested and
            ' intPrintIndex is kept, so the next page reprints the title and header and resumes at
            ' that order.
            If intTop + intLine > e.MarginBounds.Bottom Then
                e.HasMorePages = True
                Exit Sub
            End If
            ' An order that is no longer found is skipped, but the index still moves on.
            Dim dt As DataTable = ParamTable("select FactureNo,HName,DName,PName,Isnull(Sub,0) from Mechanic where ID=@p0", lstPrintMID(intPrintIndex))
            If dt.Rows.Count > 0 Then
                Dim strPro As String = OrderProducts(lstPrintMID(intPrintIndex))
                ' The amount appears only when chkMoney is checked, with one decimal place: 12.34
                ' gives "12.3" and 0 gives "0.0".
                Dim strValue() As String = {dt.Rows(0)(0) & "", dt.Rows(0)(1) & "", dt.Rows(0)(2) & "", dt.Rows(0)(3) & "", strPro, IIf(chkMoney.Checked, Format(dt.Rows(0)(4), "##0.0"), "")}
                For i As Integer = 0 To strValue.Length - 1
                    g.DrawString(strValue(i), f, Brushes.Black, intLeft + intColX(i), intTop)
                Next
                intTop += intLine
            End If
            intPrintIndex += 1
        End While
        ' Reset so printing again from the preview starts at the first order.
        e.HasMorePages = False
        intPrintIndex = 0
    End Sub

    Private Sub pdocLable_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdocLable.PrintPage
        Dim g As Graphics = e.Graphics
        Dim f As New Font("黑体", 9, FontStyle.Bold)
        Dim intLine As Integer = CInt(f.GetHeight(g) * 1.3)
        ' Each page prints one order's label, so three orders give three pages.
        If intPrintIndex < lstPrintMID.Count Then
            Dim dt As DataTable = ParamTable("select FactureNo,HName,DName,PName,BoxNo from Mechanic where ID=@p0", lstPrintMID(intPrintIndex))
            If dt.Rows.Count > 0 Then
                Dim strPro As String = OrderProducts(lstPrintMID(intPrintIndex))
                Dim strLine() As String = {"单号:" & dt.Rows(0)(0) & "  盒号:" & dt.Rows(0)(4), "医院:" & dt.Rows(0)(1), "医生:" & dt.Rows(0)(2) & "  患者:" & dt.Rows(0)(3), "产品:" & strPro}
                For i As Integer = 0 To strLine.Length - 1
                    ' Four lines are stacked at 1.3 times the font height from the top-left
                    ' margin.
                    g.DrawString(strLine(i), f, Brushes.Black, e.MarginBounds.Left, e.MarginBounds.Top + i * intLine)
                Next
            End If
            intPrintIndex += 1
        End If
        e.HasMorePages = intPrintIndex < lstPrintMID.Count
        If Not e.HasMorePages Then intPrintIndex = 0
    End Sub
#End Region
End Class
