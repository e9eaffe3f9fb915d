' Records, lists and searches employee reward and penalty entries in the RAPRecord table, on an
' entry tab and a search tab that share one grid, dgvDetail. On the entry tab, choosing a
' department reloads the employee list, and choosing an employee loads that employee's 30 newest
' records. Clicking a row copies it into the edit fields and puts its ID in txtID, so the next
' save updates that record instead of inserting a new one. The search tab builds a filter from a
' date range and optional fields and loads every match. The loaded rows can also be printed or
' sent to a new Excel workbook, with negative and other amounts in side-by-side blocks.
Imports OBVATOR.PrintDataTable
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports System.Globalization
Public Class frmEmploySanction
    ''' <summary>
    ''' Empties the grid but keeps its headings: "top 0" returns the column list with no rows, so
    ''' the grid shows the Chinese captions and the hidden ID column.
    ''' </summary>
    Private Sub ClsDgv()
        Dim dtTemp As New DataTable
        dtTemp = DataS("select top 0 0 ID,'' 部门,'' 员工,'' 奖惩事由, 0 金额,'' 操作员 ,getdate() 操作时间,getdate() 开单时间,'' 备注")
        dgvDetail.DataSource = dtTemp
        ' The check keeps the Columns("ID") lookup from failing if the returned table has no
        ' columns.
        If dgvDetail.ColumnCount > 0 Then
            dgvDetail.Columns("ID").Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Loads every list on both tabs. Departments come only from NewDept rows whose IsExist is null
    ''' or 0. The employee lists are cleared here and are filled later by the department TextChanged
    ''' handlers.
    ''' </summary>
    Private Sub Init()
        Dim strSql As String = ""
        strSql = "select DName from NewDept Where Isnull(IsExist,0)=0 order by DName"
        ResultToCBO(cboDept, strSql, 0)
        ResultToCBO(cboDept1, strSql, 0)

        cboEmploy.Items.Clear()
        cboEmploy1.Items.Clear()

        ' The entry tab offers predefined RAPDef items and items already used in RAPRecord, and
        ' the union merges duplicates. The search tab offers only items that have been used.
        strSql = "select distinct Items from RAPDef union select distinct Items from  RAPRecord order by Items "
        ResultToCBO(cboReason, strSql, 0)
        strSql = "select distinct Items from  RAPRecord order by Items "
        ResultToCBO(cboReason1, strSql, 0)

        ResultToCBO(cboNotifier, "Select OtherName from employ  order by OtherName", 0)
        ResultToCBO(cboNotifier1, "Select OtherName from employ  order by OtherName", 0)

        txtOperator.Text() = gUserName
    End Sub

    ''' <summary>
    ''' Resets the entry fields other than department, employee, operator and notifier, then loads
    ''' the employee's newest 30 records by exact name. Clearing txtID and restoring the save
    ''' caption puts the form back in insert mode.
    ''' </summary>
    Private Sub getEmployDetail(ByVal employName As String)
        Dim dtTemp As New DataTable
        Dim strSql As String = ""
        txtID.Text = ""
        cboReason.Text = ""
        txtMoney.Text = ""
        txtRemark.Text = ""
        dtpOrder.Value = Now
        ' Each single quote is doubled, so a name that contains an apostrophe still ends the SQL
        ' literal where it should.
        strSql = "select top 30 ID,Dept 部门,EName 员工,Items 奖惩事由,Price 金额,Operator 操作员,OTime 操作时间,OrderTime 开单时间,Notifier 申报人,Isnull(Remark,'') 备注 " & _
                " from RAPRecord where EName='" & Replace(employName, "'", "''") & "' order by id desc "
        dtTemp = DataS(strSql)
        dgvDetail.DataSource = dtTemp
        If dgvDetail.ColumnCount > 0 Then
            dgvDetail.Columns("ID").Visible = False
        End If
        ' No row looks selected after a reload, which matches the cleared edit fields.
        dgvDetail.ClearSelection()
        btnSave.Text() = "保存(&S)"
    End Sub
    ''' <summary>
    ''' StrContent is added straight after "where ID&gt;0", so it must be empty or start with "
    ''' And". An empty string returns every record, and there is no row limit.
    ''' </summary>
    Private Sub getContentEmployDetail(ByVal StrContent As String)
        Dim dtTemp As New DataTable
        Dim strSql As String = ""
        strSql = "select ID,Dept 部门,EName 员工,Items 奖惩事由,Price 金额,Operator 操作员,OTime 操作时间,Notifier 申报人,OrderTime 开单时间,Isnull(Remark,'') 备注 " & _
                " from RAPRecord where ID>0 " & StrContent & " order by ID Desc "
        dtTemp = DataS(strSql)
        dgvDetail.DataSource = dtTemp
        If dgvDetail.ColumnCount > 0 Then
            dgvDetail.Columns("ID").Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Writes the edit fields to RAPRecord. OTime always comes from the server's getdate(), and EID
    ''' is found by looking up the employee's OtherName in Employ.
    ''' </summary>
    Private Sub save()
        Dim strSql As String = ""
        ' CDec reads the text in the current culture, and the invariant output always uses a
        ' period as the decimal mark. For example, "12,5" under a comma-decimal locale becomes
        ' 12.5 and is written as "12.5".
        Dim strPrice As String = CDec(txtMoney.Text).ToString(CultureInfo.InvariantCulture)
        ' A numeric txtID means a row was clicked, so that record is updated. An empty txtID
        ' inserts a new record.
        If IsNumeric(txtID.Text) Then
            strSql = "Update RAPRecord Set Dept='" & Replace(cboDept.Text, "'", "''") & _
                    "',EName='" & Replace(cboEmploy.Text, "'", "''") & _
                    "', EID=" & GetFirstRecord("Select ID from Employ Where Othername='" & Replace(cboEmploy.Text, "'", "''") & "'", 0, 0) & _
                    ",Operator='" & Replace(txtOperator.Text, "'", "''") & _
                    "',OTime=getdate(),Price=" & strPrice & _
                    ",Items='" & Replace(cboReason.Text, "'", "''") & _
                    "',Remark='" & Replace(txtRemark.Text, "'", "''") & _
                    "',Notifier='" & Replace(cboNotifier.Text, "'", "''") & _
                    "',OrderTime='" & dtpOrder.Value.ToShortDateString & "' Where ID=" & CLng(txtID.Text).ToString(CultureInfo.InvariantCulture)
        Else
            strSql = "Insert into RAPRecord(Dept,EName,EID,Operator,OTime,Price,Items,Remark,Notifier,OrderTime) " & _
                 " values('" & Replace(cboDept.Text, "'", "''") & _
                 "','" & Replace(cboEmploy.Text, "'", "''") & _
                 "'," & GetFirstRecord("Select ID from Employ Where Othername='" & Replace(cboEmploy.Text, "'", "''") & "'", 0, 0) & _
                 ",'" & Replace(txtOperator.Text, "'", "''") & _
                 "',getdate()," & strPrice & ",'" & Replace(cboReason.Text, "'", "''") & _
                  "','" & Replace(txtRemark.Text, "'", "''") & _
                    "','" & Replace(cboNotifier.Text, "'", "''") & _
                    "','" & dtpOrder.Value.ToShortDateString & "')"
        End If

        ' The message appears only when UpdateDate returns a count above zero. Otherwise nothing
        ' is shown, and btnSave_Click still reloads the grid.
        If UpdateDate(strSql) > 0 Then
            MsgBox("保存成功！")
        End If
    End Sub
    ''' <summary>
    ''' Copies the current grid row into the edit fields. It relies on the column captions that
    ''' getEmployDetail's query produces.
    ''' </summary>
    Private Sub setControlDetail()
        cboDept.Text = dgvDetail.CurrentRow.Cells("部门").Value
        ' The grid already lists this employee's records. A text differing only in case or a
        ' trailing space would raise cboEmploy_TextChanged, whose reload moves the current row to
        ' the first record, so the handler is held off while the name is set.
        RemoveHandler cboEmploy.TextChanged, AddressOf cboEmploy_TextChanged
        cboEmploy.Text = dgvDetail.CurrentRow.Cells("员工").Value
        AddHandler cboEmploy.TextChanged, AddressOf cboEmploy_TextChanged
        cboReason.Text = dgvDetail.CurrentRow.Cells("奖惩事由").Value
        txtMoney.Text = dgvDetail.CurrentRow.Cells("金额").Value
        txtRemark.Text = dgvDetail.CurrentRow.Cells("备注").Value
        txtOperator.Text = dgvDetail.CurrentRow.Cells("操作员").Value
        ' OrderTime can be NULL, and a DateTimePicker cannot take DBNull, so the current time is
        ' used instead.
        If IsDBNull(dgvDetail.CurrentRow.Cells("开单时间").Value) Then
            dtpOrder.Value = Now
        Else
            dtpOrder.Value = dgvDetail.CurrentRow.Cells("开单时间").Value
        End If
        ' Setting txtID last is what switches the next save to an update.
        txtID.Text = dgvDetail.CurrentRow.Cells("ID").Value

    End Sub

    Private Sub frmEmploySanction_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Clears the shared flag blnRewardsAP when the form closes.
        blnRewardsAP = False
    End Sub

    Private Sub frmEmploySanction_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' If loading fails, the error is shown and logged, and the form still opens.
        Try
            ClsDgv()
            Init()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmEmploySanction", "frmEmploySanction_Load", Err.Description)
        End Try
    End Sub

    Private Sub tabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabControl1.SelectedIndexChanged
        ' Both tabs use the same grid, so switching tabs empties it. Rows from one tab are
        ' therefore never left under the other tab's controls.
        ClsDgv()
    End Sub

    Private Sub cboDept_SelectedIndexChanged(ByVal sender As System.Object, _
                                              ByVal e As System.EventArgs) Handles cboDept.SelectedIndexChanged

    End Sub
    ''' <summary>
    ''' Reloads the entry tab's employee list with employees whose Dept matches the text exactly. A
    ''' blank text leaves the previous list in place.
    ''' </summary>
    Private Sub cboDept_TextChanged(ByVal sender As System.Object, _
                                        ByVal e As System.EventArgs) Handles cboDept.TextChanged
        Try
            If cboDept.Text.Trim = "" Then
                Exit Sub
            End If
            ResultToCBO(cboEmploy, "Select OtherName from employ where Dept='" & Replace(cboDept.Text, "'", "''") & "' order by OtherName", 0)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmEmploySanction", "cboDept_TextChanged", Err.Description)
        End Try
    End Sub

    Private Sub cboDept1_SelectedIndexChanged(ByVal sender As System.Object, _
                                               ByVal e As System.EventArgs) Handles cboDept1.SelectedIndexChanged

    End Sub
    ''' <summary>
    ''' Does the same for the search tab's employee list.
    ''' </summary>
    Private Sub cboDept1_TextChanged(ByVal sender As System.Object, _
                                         ByVal e As System.EventArgs) Handles cboDept1.TextChanged
        Try
            If cboDept1.Text.Trim = "" Then
                Exit Sub
            End If
            ResultToCBO(cboEmploy1, "Select OtherName from employ where Dept='" & Replace(cboDept1.Text, "'", "''") & "' order by OtherName", 0)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmEmploySanction", "cboDept1_TextChanged", Err.Description)
        End Try
    End Sub

    Private Sub cboEmploy_SelectedIndexChanged(ByVal sender As System.Object, _
                                               ByVal e As System.EventArgs) Handles cboEmploy.SelectedIndexChanged

    End Sub
    ''' <summary>
    ''' This runs on every text change, typing included. A partial name therefore loads an empty
    ''' grid and clears the edit fields until the full name is entered.
    ''' </summary>
    Private Sub cboEmploy_TextChanged(ByVal sender As System.Object, _
                                           ByVal e As System.EventArgs) Handles cboEmploy.TextChanged
        Try
            If cboEmploy.Text.Trim = "" Then
                Exit Sub
            End If
            getEmployDetail(cboEmploy.Text)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmEmploySanction", "cboEmploy_TextChanged", Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Department, employee, reason and a numeric amount are required. Notifier and remark may be
    ''' blank.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            If cboDept.Text.Trim = "" Then
                MsgBox("请输入员工部门")
                Return
            End If
            If cboEmploy.Text.Trim = "" Then
                MsgBox("请输入员工")
                Return
            End If
            If cboReason.Text.Trim = "" Then
                MsgBox("请输入事由")
                Return
            End If
            If Not IsNumeric(txtMoney.Text) Then
                MsgBox("请输入正确的金额")
                Return
            End If
            save()
            ' The reload clears txtID, so after an update the next save inserts a new record
            ' unless a row is clicked again.
            getEmployDetail(cboEmploy.Text)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmEmploySanction", "btnSave_Click", Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Only the entry tab (index 0) lets a clicked row fill the edit fields. On the search tab,
    ''' rows can only be viewed, exported, printed or deleted.
    ''' </summary>
    Private Sub dgvDetail_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetail.CellClick
        Try
            If tabControl1.SelectedIndex > 0 Then
                Exit Sub
            End If
            ' If there is no current row or the row has no ID, the form returns to insert mode
            ' with empty fields. Department, employee and notifier are kept.
            If IsNothing(dgvDetail.CurrentRow) OrElse IsDBNull(dgvDetail.CurrentRow.Cells("ID").Value) Then
                cboReason.Text = ""
                txtMoney.Text = ""
                txtRemark.Text = ""
                txtOperator.Text = gUserName
                txtID.Text = ""
                btnSave.Text() = "保存(&S)"
                dtpOrder.Value = Now
                Exit Sub
            End If
            btnSave.Text() = "修改(&R)"
            setControlDetail()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmEmploySanction", "dgvDetail_CellClick", Err.Description)
        End Try
    End Sub

    Private Sub dgvDetail_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetail.CellContentClick

    End Sub

    ''' <summary>
    ''' Deletes the current row's record by ID without asking for confirmation. The numeric check
    ''' skips rows that have no ID.
    ''' </summary>
    Private Sub tsmiDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiDelete.Click
        Try
            If IsNothing(dgvDetail.CurrentRow) Then Exit Sub
            If Not IsNumeric(dgvDetail.CurrentRow.Cells("ID").Value) Then Exit Sub
            executeSQL("Delete from RAPRecord Where ID =" & dgvDetail.CurrentRow.Cells("ID").Value)
            ' Reloads the entry tab's employee records even when the search tab is showing.
            getEmployDetail(cboEmploy.Text)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmEmploySanction", "tsmiDelete_Click", Err.Description)
        End Try
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            Dim dTimeD As String
            Dim dTimeA As String
            Dim Str As String = ""
            Dim StrTime As String = ""
            ' The radio button chooses whether the range filters on save time (OTime) or order
            ' date (OrderTime).
            If rdbOperate.Checked Then
                StrTime = "OTime"
            Else
                StrTime = "OrderTime"
            End If
            ' Both ends of the range are whole days. A range from day 1 to day 3 runs from
            ' 00:00:00 on day 1 to 23:59:59 on day 3.
            dTimeD = dtpStart.Value.ToShortDateString & " 00:00:00"
            dTimeA = dtpEnd.Value.ToShortDateString & " 23:59:59"

            ' The date clause is always present and starts with " And", as getContentEmployDetail
            ' requires. Each optional field adds an exact-match clause only when it is not blank.
            Str = " And " & StrTime & " between '" & dTimeD & "' and '" & dTimeA & "'"
            If cboDept1.Text.Trim <> "" Then
                Str = Str & " And Dept='" & Replace(cboDept1.Text, "'", "''") & "'  "
            End If
            If cboEmploy1.Text.Trim <> "" Then
                Str = Str & " And EName='" & Replace(cboEmploy1.Text, "'", "''") & "' "
            End If
            If cboNotifier1.Text.Trim <> "" Then
                Str = Str & " And Notifier='" & Replace(cboNotifier1.Text, "'", "''") & "' "
            End If
            If cboReason1.Text.Trim <> "" Then
                Str = Str & " And Items='" & Replace(cboReason1.Text, "'", "''") & "' "
            End If
            If txtOperator1.Text.Trim <> "" Then
                Str = Str & " And Operator='" & Replace(txtOperator1.Text, "'", "''") & "' "
            End If
            getContentEmployDetail(Str)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmEmploySanction", "btnSearch_Click", Err.Description)
        End Try
    End Sub

    Private Sub btnOutput_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) Handles btnOutput.Click
        Try
            ExcelOutToExcel(dgvDetail)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmEmploySanction", "btnOutput_Click", Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a worksheet with a title, a penalty block in columns 1–8 and a reward block in
    ''' columns 9–16, then shows it in Excel.
    ''' </summary>
    Public Sub ExcelOutToExcel(ByVal Dgw As DataGridView)
        ' The loop treats the last grid row as the new-row placeholder and skips it, so fewer than
        ' 2 rows means there is nothing to export.
        If Dgw.Rows.Count < 2 Then Return

        Dim row_count As Integer = 0
        Dim row_objs As New ArrayList()
        ' Excel is driven through COM and stays hidden while the cells are filled.
        Dim xp As New Excel.ApplicationClass '加入一个Excel
        Dim wb As Excel.Workbook = xp.Workbooks.Add() '加入一个工作簿
        Dim ws As Excel.Worksheet = wb.Worksheets(1) '加入一个工作表

        Dim Rg As Excel.Range

        xp.Visible = False '将加入的工作簿设置为不可见
        ws.Activate() '将插入的工作表设置为活动的
        '写标题(并设置字体大小)
        ws.Range("A1:P2").Merge()
        ws.Range("A1:P2").HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        ws.Cells(1, 1) = "员工奖罚单"
        ws.Range("A1:P2").Characters.Font.Size = 16
        '写列名及设置列名字体,单元格铺色
        ws.Cells(4, 1) = "处罚部门"
        ws.Cells(4, 2) = "员工"
        ws.Cells(4, 3) = "处罚事由"
        ws.Cells(4, 4) = "金额"
        ws.Cells(4, 5) = "备注"
        ws.Cells(4, 6) = "操作员"
        ws.Cells(4, 7) = "开单时间"
        ws.Cells(4, 8) = "操作时间"

        ws.Cells(4, 9) = "奖励部门"
        ws.Cells(4, 10) = "员工"
        ws.Cells(4, 11) = "奖励事由"
        ws.Cells(4, 12) = "金额"
        ws.Cells(4, 13) = "备注"
        ws.Cells(4, 14) = "操作员"
        ws.Cells(4, 15) = "开单时间"
        ws.Cells(4, 16) = "操作时间"

        ' intPenaltyRow and intRewardRow are the last rows written in each block. Both start on
        ' the header row 4, and each block fills downward on its own.
        Dim intPenaltyRow As Integer = 4
        Dim intRewardRow As Integer = 4
        For row As Integer = 0 To Dgw.Rows.Count - 2
            ' Rows without an ID hold no record and are skipped.
            If IsNothing(Dgw.Rows(row).Cells("ID").Value) Then Continue For
            If IsDBNull(Dgw.Rows(row).Cells("ID").Value) Then Continue For
            ' Only negative amounts go to the penalty block. Zero and positive amounts go to the
            ' reward block.
            If Dgw.Rows(row).Cells("金额").Value < 0 Then
                intPenaltyRow += 1
                ws.Cells(intPenaltyRow, 1) = Dgw.Rows(row).Cells("部门").Value
                ws.Cells(intPenaltyRow, 2) = Dgw.Rows(row).Cells("员工").Value
                ws.Cells(intPenaltyRow, 3) = Dgw.Rows(row).Cells("奖惩事由").Value
                ws.Cells(intPenaltyRow, 4) = Dgw.Rows(row).Cells("金额").Value
                ws.Cells(intPenaltyRow, 5) = Dgw.Rows(row).Cells("备注").Value
                ws.Cells(intPenaltyRow, 6) = Dgw.Rows(row).Cells("操作员").Value
                ws.Cells(intPenaltyRow, 7) = Dgw.Rows(row).Cells("开单时间").Value
                ws.Cells(intPenaltyRow, 8) = Dgw.Rows(row).Cells("操作时间").Value
            Else
                intRewardRow += 1
                ws.Cells(intRewardRow, 9) = Dgw.Rows(row).Cells("部门").Value
                ws.Cells(intRewardRow, 10) = Dgw.Rows(row).Cells("员工").Value
                ws.Cells(intRewardRow, 11) = Dgw.Rows(row).Cells("奖惩事由").Value
                ws.Cells(intRewardRow, 12) = Dgw.Rows(row).Cells("金额").Value
                ws.Cells(intRewardRow, 13) = Dgw.Rows(row).Cells("备注").Value
                ws.Cells(intRewardRow, 14) = Dgw.Rows(row).Cells("操作员").Value
                ws.Cells(intRewardRow, 15) = Dgw.Rows(row).Cells("开单时间").Value
                ws.Cells(intRewardRow, 16) = Dgw.Rows(row).Cells("操作时间").Value
            End If
            ' Lets the form process window messages between rows, since each cell write is a
            ' separate COM call.
            Application.DoEvents()
        Next
        ' The border covers the taller block. For example, 3 penalties and 5 rewards give rows 7
        ' and 9, so borders span A4:P9.
        xp.Range(xp.Cells(4, 1), xp.Cells(IIf(intRewardRow > intPenaltyRow, intRewardRow, intPenaltyRow), 16)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous

        ' AutoFit uses the same row span as the borders, so each column fits its widest header or
        ' value.
        Rg = ws.Range("A4:P" & IIf(intRewardRow > intPenaltyRow, intRewardRow, intPenaltyRow) & "")
        Rg.EntireColumn.AutoFit() '自动调整列宽
        xp.WindowState = Excel.XlWindowState.xlMaximized
        ' The workbook is left open and visible for the user to save. The COM references are then
        ' dropped and a collection is forced.
        xp.Visible = True
        xp = Nothing      '释放
        wb = Nothing      '释放
        ws = Nothing      '释放
        System.GC.Collect()       '强制垃圾回收
    End Sub
    ''' <summary>
    ''' Prints the table bound to the grid, which holds the rows from the most recent load or
    ''' search.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim temp As New ArrayList
        temp.Add(0)
        Dim ptr As New PrintDataTable(dgvDetail.DataSource, temp)
        ptr.Print()
    End Sub

    ''' <summary>
    ''' Choosing a reason fills in the price defined for it in RAPDef, and the amount can still be
    ''' edited. Errors here are shown but not logged.
    ''' </summary>
    Private Sub cboReason_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboReason.SelectedIndexChanged
        Try
            txtMoney.Text = GetFirstRecord("select  price from RAPDef where Items='" & Replace(cboReason.Text, "'", "''") & "'", 1, 0)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
