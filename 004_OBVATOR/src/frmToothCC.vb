''' <summary>
''' Queries tooth-count change records and scan error log entries from the database, shows them on
''' the form and exports them to Excel. The first path starts at bt_SubMit and reads
''' toothcountchange either row by row or grouped by employee, tooth name and operation kind. It
''' fills lv_Total, whose columns ListView_Visible rebuilds when the radio mode changes. The second
''' path, getResult, binds MprocedureErrLog rows to dgvDetail through DataS, filtered by department,
''' employee and order number. Form load fills the department combos, and each department selection
''' refills its employee combo through GetEmployer. IsLvTotal and IsLvDetail are the shared state
''' that keeps lv_Total's columns matched to the chosen mode.
''' </summary>
Public Class frmToothCC
    Dim intCurrentRowNum As Integer
    Dim intPageNum As Integer = 1
    Dim strFValue3 As String = ""
    ''' <summary>
    ''' Column captions for detail mode, in the same order as the eleven fields the detail query
    ''' selects, so caption n labels field n.
    ''' </summary>
    Dim HeaderText_Detail() As String = {"订单号", "义齿名称", "数量", "点数", "操作类型", "员工姓名", "操作时间", "操作员", "备注", "工序", "返工类型"}
    ''' <summary>
    ''' Column captions for total mode, matching the five fields of the grouped query.
    ''' </summary>
    Dim HeaderText_Total() As String = {"员工", "义齿名称", "数量", "点数", "操作类型"}
    ''' <summary>
    ''' Record which column layout lv_Total currently holds, so a layout is rebuilt only when the
    ''' mode actually changes; exactly one is True after the first switch.
    ''' </summary>
    Dim IsLvTotal, IsLvDetail As Boolean

    Private Sub frmToothCC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Department combos must be filled first, because their selection events fill the
            ' employee combos.
            Call GetDePart()
            ' Defaults the detail query to start one month back.
            Call btpDateTime()
        Catch myError As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", 1, 1)
            WriteErrLogFile("frmSearch", "frmToothCC_Load", Err.Description)
        End Try
    End Sub
    ''' <summary>
    ''' Handles both radio buttons. Toggling fires CheckedChanged on each of them, and the layout
    ''' flags let only the first call clear and rebuild the columns.
    ''' </summary>
    Private Sub ListView_Visible()
        If Me.rbt_Total.Checked = True Then
            Me.lv_Total.Visible = True
            If IsLvTotal = False Then
                Me.lv_Total.Columns.Clear()
                Me.lv_Total.Items.Clear()
                Me.lv_Total.Columns.Add(HeaderText_Total(0), 80, HorizontalAlignment.Center)
                Me.lv_Total.Columns.Add(HeaderText_Total(1), 150, HorizontalAlignment.Center)
                Me.lv_Total.Columns.Add(HeaderText_Total(2), 50, HorizontalAlignment.Center)
                ' Width 0 hides the dot-count column on screen, but ListViewToExcel still exports
                ' it because it walks every column.
                Me.lv_Total.Columns.Add(HeaderText_Total(3), 0, HorizontalAlignment.Center)
                Me.lv_Total.Columns.Add(HeaderText_Total(4), 70, HorizontalAlignment.Center)
                IsLvTotal = True
                IsLvDetail = False
            End If
        Else
            Me.lv_Total.Visible = True
            If IsLvDetail = False Then
                Me.lv_Total.Columns.Clear()
                Me.lv_Total.Items.Clear()
                Me.lv_Total.Columns.Add(HeaderText_Detail(0), 80, HorizontalAlignment.Center)
                Me.lv_Total.Columns.Add(HeaderText_Detail(1), 120, HorizontalAlignment.Center)
                Me.lv_Total.Columns.Add(HeaderText_Detail(2), 50, HorizontalAlignment.Center)
                Me.lv_Total.Columns.Add(HeaderText_Detail(3), 0, HorizontalAlignment.Center)
                Me.lv_Total.Columns.Add(HeaderText_Detail(4), 70, HorizontalAlignment.Center)
                Me.lv_Total.Columns.Add(HeaderText_Detail(5), 60, HorizontalAlignment.Center)
                Me.lv_Total.Columns.Add(HeaderText_Detail(6), 120, HorizontalAlignment.Center)
                Me.lv_Total.Columns.Add(HeaderText_Detail(7), 60, HorizontalAlignment.Center)
                Me.lv_Total.Columns.Add(HeaderText_Detail(8), 130, HorizontalAlignment.Center)
                Me.lv_Total.Columns.Add(HeaderText_Detail(9), 100, HorizontalAlignment.Center)
                Me.lv_Total.Columns.Add(HeaderText_Detail(10), 70, HorizontalAlignment.Center)
                IsLvTotal = False
                IsLvDetail = True
            End If
        End If
        ' With Init True, getResult runs its query with an always-false condition, so dgvDetail
        ' shows column headers but no rows.
        Call getResult(True)
    End Sub
    Private Sub GetDePart()
        Dim Query As String
        Query = "select distinct dept from Employ"
        ' Both combos get the same distinct department list; ResultToCBO receives 1 here and 0
        ' below.
        Call ResultToCBO(Me.cbo_depart, Query, 1)
        Call ResultToCBO(Me.cboDept, Query, 0)
    End Sub
    Private Sub GetEmployer(ByVal str As String, ByVal Cbo As ComboBox)
        Dim Query As String
        ' "全部" or an empty department means no filter, so every employee is listed.
        If str = "全部" Or str = "" Then
            Query = "select othername from employ"
        Else
            ' Single quotes are doubled so a department name containing an apostrophe stays inside
            ' the SQL string literal.
            Query = "select othername from employ where dept ='" & str.Replace("'", "''") & "'"
        End If
        Call ResultToCBO(Cbo, Query, 0)
    End Sub
    Private Sub btpDateTime()
        ' The round trip through ToShortDateString and CDate drops the time of day, leaving
        ' midnight one month before today; only dtp_Start is set, not dtpStarTime.
        dtp_Start.Value = CDate(Date.Now.AddMonths(-1).ToShortDateString)
    End Sub
    Private Sub SelectDataResult()
        Dim Query As String = ""
        Dim rst As New ADODB.Recordset
        Dim DtStart, DtEnd, strkind, strFactureNo, Person As String
        Dim i As Integer
        DtStart = "" : DtEnd = ""
        Me.lv_Total.Items.Clear()
        strkind = 0
        ' Each filter becomes a SQL fragment appended after its column name; an empty box becomes
        ' like '%', which matches any non-NULL value, so rows whose joined employee name is NULL
        ' are still left out.
        If Me.cbo_person.Text = "" Then
            Person = " like '%'"
        Else
            Person = " = '" & Trim(Me.cbo_person.Text).Replace("'", "''") & "'"
        End If
        ' The combo text is mapped to the stored kind code: 删除 is -1, 修改 is 0 and 添加 is 1.
        If Me.cbo_kind.Text = "" Then
            strkind = " Like '%'"
        ElseIf Trim(Me.cbo_kind.Text) = "删除" Then
            strkind = " = -1"
        ElseIf Trim(Me.cbo_kind.Text) = "修改" Then
            strkind = " = 0"
        ElseIf Trim(Me.cbo_kind.Text) = "添加" Then
            strkind = " = 1"
        Else
            MsgBox("请选择正确的操作类型！")
        End If
        If Me.txt_mid.Text = "" Then
            strFactureNo = " like '%'"
        Else
            strFactureNo = " = '" & Trim(Me.txt_mid.Text).Replace("'", "''") & " '"
        End If
        ' Both pickers are widened to whole days, so BETWEEN includes everything from midnight of
        ' the start date to the last second of the end date.
        DtStart = Me.dtp_Start.Value.ToShortDateString & " 00:00:00"
        DtEnd = Me.dtp_End.Value.ToShortDateString & " 23:59:59"
        If Me.rbt_Total.Checked = False Then
            Query = "select tcc.Factureno,tcc.toothkind,tcc.toothcount,tcc.dotCount,tcc.kind,"
            ' Correlated subqueries turn the worker and operator ids into display names; a missing
            ' employee gives NULL for that column.
            Query += "(select othername from employ where id = tcc.workerid), "
            Query += " tcc.operatdate,(select othername from employ where id = tcc.operatorid),"
            Query += "isnull(TRemark,''),TProcedure"
            ' Looks up the Mechanic row for this record's MID and maps ReDoKind 0 and 1 to labels;
            ' a NULL ReDoKind becomes -1, and both it and a missing Mechanic row give an empty
            ' string.
            Query += ",Isnull((Select case isnull(ReDoKind,-1) when 0 then '返修' when 1 then '重做' else '' end From Mechanic Where Mechanic.id=MID ),'')"
            Query += " from  toothcountchange  tcc "
            Query += " left join employ e on e.id = tcc.Workerid "
            Query += " where e.othername  " & Person & " and tcc.operatdate between '" & DtStart & "' and '" & DtEnd & "'"
            Query += "  and tcc.Factureno  " & strFactureNo & "  "
            ' getQueryLimitMID returns a fragment written against Mechanic.id, and the replace
            ' points it at this table's MID column instead.
            Query += " and kind  " & strkind & getQueryLimitMID().Replace("Mechanic.id", "MID") & ""
            rst.Open(Query, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            If rst.RecordCount > 0 Then
                Me.lv_Total.Items.Clear()
                rst.MoveFirst()   '将记录指针移动到首条记录
                ' Item i is the row just added, so SubItems are attached by the loop index; this
                ' holds only because Items was cleared at the start.
                For i = 0 To rst.RecordCount - 1
                    Me.lv_Total.Items.Add(rst.Fields(0).Value)
                    Me.lv_Total.Items(i).SubItems.Add(rst.Fields(1).Value)
                    Me.lv_Total.Items(i).SubItems.Add(rst.Fields(2).Value)
                    Me.lv_Total.Items(i).SubItems.Add(rst.Fields(3).Value)

                    ' Only the codes -1, 0 and 1 get a label; the field order here must match
                    ' HeaderText_Detail.
                    If rst.Fields(4).Value = -1 Then
                        Me.lv_Total.Items(i).SubItems.Add("删除")
                    ElseIf rst.Fields(4).Value = 0 Then
                        Me.lv_Total.Items(i).SubItems.Add("修改")
                    ElseIf rst.Fields(4).Value = 1 Then
                        Me.lv_Total.Items(i).SubItems.Add("添加")
                    End If
                    Me.lv_Total.Items(i).SubItems.Add(rst.Fields(5).Value)
                    Me.lv_Total.Items(i).SubItems.Add(CStr(Convert.ToDateTime(rst.Fields(6).Value)))
                    Me.lv_Total.Items(i).SubItems.Add(rst.Fields(7).Value)
                    Me.lv_Total.Items(i).SubItems.Add(rst.Fields(8).Value)
                    Me.lv_Total.Items(i).SubItems.Add(rst.Fields(9).Value)
                    Me.lv_Total.Items(i).SubItems.Add(rst.Fields(10).Value)
                    rst.MoveNext()   '将记录指针移动下一条记录
                Next
                rst.Close()
            Else
                rst.Close()
            End If
        Else
            Dim total As Double = 0
            ' Groups by employee, tooth name and kind, so one employee's adds and deletes of the
            ' same tooth appear as separate rows with summed counts and dots.
            Query = "select e.othername,tcc.toothkind,sum(isnull(tcc.toothcount,0)),sum(isnull(tcc.dotcount,0)),tcc.kind from toothcountchange tcc "
            Query += " left join employ e on e.id = tcc.workerid "
            Query += " where e.othername  " & Person & " and tcc.operatdate between  '" & DtStart & "' and '" & DtEnd & "'"
            Query += "  and tcc.Factureno  " & strFactureNo & "  and kind  " & strkind & getQueryLimitMID().Replace("Mechanic.id", "MID") & ""
            Query += " group by e.othername,tcc.toothkind,tcc.kind "
            rst.Open(Query, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            If rst.RecordCount > 0 Then
                Me.lv_Total.Items.Clear()
                rst.MoveFirst()   '将记录指针移动到首条记录
                For i = 0 To rst.RecordCount - 1
                    Me.lv_Total.Items.Add(rst.Fields(0).Value)
                    Me.lv_Total.Items(i).SubItems.Add(rst.Fields(1).Value)
                    Me.lv_Total.Items(i).SubItems.Add(rst.Fields(2).Value)
                    Me.lv_Total.Items(i).SubItems.Add(rst.Fields(3).Value)
                    ' The running total nets deletions against everything else: for example, a
                    ' group adding 5 teeth and a group deleting 2 give a total of 3.
                    If rst.Fields(4).Value = -1 Then
                        total -= rst.Fields(2).Value
                    Else
                        total += rst.Fields(2).Value
                    End If
                    If rst.Fields(4).Value = -1 Then
                        Me.lv_Total.Items(i).SubItems.Add("删除")
                    ElseIf rst.Fields(4).Value = 0 Then
                        Me.lv_Total.Items(i).SubItems.Add("修改")
                    ElseIf rst.Fields(4).Value = 1 Then
                        Me.lv_Total.Items(i).SubItems.Add("添加")
                    End If
                    rst.MoveNext()   '将记录指针移动下一条记录
                Next
                rst.Close()
                ' When the loop ends, i equals RecordCount, which is the index of the summary item
                ' just added, so the next two SubItems land on it and put the total in the
                ' quantity column.
                Me.lv_Total.Items.Add("合计：")
                Me.lv_Total.Items(i).SubItems.Add("")
                Me.lv_Total.Items(i).SubItems.Add(total)
            Else
                rst.Close()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Copies every column caption into row 1 and every item into the rows below, with ListView
    ''' item n on sheet row n+2. The workbook is left open and shown to the user rather than saved.
    ''' </summary>
    Private Sub ListViewToExcel(ByVal ListView As ListView)
        Dim rowI As Integer = 0
        Dim xlsApp As New Excel.Application
        Dim xlsBook As Excel.Workbook
        xlsBook = xlsApp.Workbooks.Add
        Dim xlsSheet As Excel.Worksheet
        xlsSheet = xlsBook.Worksheets(1) '创建Sheet对象

        ' Excel stays hidden while cells are written one by one and is shown only once filling is
        ' done.
        xlsApp.Visible = False '设置可见性  False:代表可见性是false的  看不到Excel文件的执行过程
        xlsSheet.Activate() '激活工作表
        For colCount As Integer = 0 To ListView.Columns.Count - 1
            xlsApp.Cells(1, colCount + 1).FormulaR1C1 = ListView.Columns(colCount).Text
        Next
        For rowI = 0 To ListView.Items.Count - 1 '行数
            For actCol = 0 To ListView.Columns.Count - 1
                ' Items with fewer SubItems than the view has columns, such as the summary row,
                ' get blank cells for the missing positions instead of an index error.
                If actCol >= ListView.Items(rowI).SubItems.Count OrElse IsDBNull(ListView.Items(rowI).SubItems(actCol).Text) OrElse ListView.Items(rowI).SubItems(actCol).Text Is Nothing Then
                    xlsApp.Cells(rowI + 2, actCol + 1).FormulaR1C1 = ""
                Else
                    xlsApp.Cells(rowI + 2, actCol + 1).FormulaR1C1 = Trim(ListView.Items(rowI).SubItems(actCol).Text)
                End If
            Next
            ' Lets the form repaint and respond between rows while a long list is exported.
            System.Windows.Forms.Application.DoEvents()
        Next
        xlsApp.WindowState = Excel.XlWindowState.xlMaximized
        xlsApp.Visible = True
        xlsApp.Visible = True

        ' Only the local references are released; the Excel instance keeps running for the user to
        ' view or save.
        xlsApp = Nothing
        xlsBook = Nothing
        xlsSheet = Nothing
    End Sub
    Private Sub bt_SubMit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bt_SubMit.Click
        Try
            Call SelectDataResult()
        Catch myError As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", 1, 1)
            WriteErrLogFile("frmSearch", "bt_SubMit_Click", Err.Description)
        End Try
    End Sub
    Private Sub bt_Print_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bt_Print.Click
        Try

        Catch myError As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", 1, 1)
            WriteErrLogFile("frmSearch", "bt_Print_Click", Err.Description)
        End Try
    End Sub
    Private Sub bt_Export_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bt_Export.Click
        Try
            ' Both modes fill the same lv_Total, so both branches export it.
            If Me.rbt_Total.Checked = True Then
                Call ListViewToExcel(Me.lv_Total)
            Else
                Call ListViewToExcel(Me.lv_Total)
            End If
        Catch myError As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", 1, 1)
            WriteErrLogFile("frmSearch", "bt_Export_Click", Err.Description)
        End Try
    End Sub
    Private Sub cbo_depart_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo_depart.SelectedIndexChanged
        Try
            ' Refills the employee list for the chosen department, so the person filter only
            ' offers names from that department.
            Call GetEmployer(Me.cbo_depart.Text.Trim, Me.cbo_person)
        Catch myError As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", 1, 1)
            WriteErrLogFile("frmSearch", "cbo_depart_SelectedIndexChanged", Err.Description)
        End Try
    End Sub
    ''' <summary>
    ''' Wired to both radio buttons, so either one's change updates the column layout.
    ''' </summary>
    Private Sub rbt_Total_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbt_Total.CheckedChanged, rbt_Detail.CheckedChanged
        Try
            Call ListView_Visible()
        Catch myError As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", 1, 1)
            WriteErrLogFile("frmSearch", "rbt_Total_CheckedChanged", Err.Description)
        End Try
    End Sub
    Private Sub frmToothCC_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Try
            ' Clears the global open flag for this form.
            blnfrmToothCC = False
        Catch myErr As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", 1, 1)
            WriteErrLogFile("frmSearch", "frmToothCC_Closed", Err.Description)
        End Try
    End Sub
    Private Sub pdoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdoc.PrintPage
        Try

        Catch myError As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", 1, 1)
            WriteErrLogFile("frmSearch", "pdoc_PrintPage", Err.Description)
        End Try
    End Sub
    '流程扫描错误记录
    Private Sub getResult(Optional ByVal Init As Boolean = False)
        ' Accumulates extra AND conditions that are appended after the date range in the error log
        ' query.
        Dim Limit As String = ""
        '开始日期
        Dim dtStart As String = dtpStarTime.Value.ToShortDateString & " 00:00:00"
        '结束日期
        Dim dtEnd As String = dtpEndTime.Value.ToShortDateString & " 23:59:59"

        ' Filters are applied only on a real search; at initialisation an always-false condition
        ' is used instead so the grid gets its column layout without data.
        If Init = False Then
            If Not cboDept.Text.Trim = "" Then
                ' Keeps only scans whose Operson appears among the other names of the chosen
                ' department's employees.
                Limit &= " And Operson in (select Othername from employ where dept='" & cboDept.Text.Replace("'", "''") & "')"
            End If
            If Not cboEmploy.Text.Trim = "" Then
                Limit &= " And Operson ='" & cboEmploy.Text.Trim.Replace("'", "''") & "'"
            End If
            If Not txtFactureNO.Text.Trim = "" Then
                ' Isnull makes a NULL order number compare as an empty string, so such rows simply
                ' fail the match.
                Limit &= " and Isnull(Factureno,'')='" & txtFactureNO.Text.Trim.Replace("'", "''") & "'"
            End If
        Else
            Limit = " And 1<>1  "
        End If
        ' Column aliases set the grid headers; the dates come from dtpStarTime and dtpEndTime, not
        ' from the pickers used by the tooth-count query.
        dgvDetail.DataSource = DataS(" Select Isnull(FactureNo,'') '订单号',Operson '扫描人',OTime '扫描时间',Remark '备注'  from MprocedureErrLog Where Otime between '" _
        & dtStart & "' and '" & dtEnd & "' " & Limit)
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            ' Called without Init, so the department, employee and order filters are applied.
            getResult()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


    Private Sub btnOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOut.Click
        Try
            ' Exports whatever dgvDetail currently shows.
            ExcelOutToExcel(dgvDetail)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cboDept_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDept.SelectedIndexChanged
        Try
            ' Refills cboEmploy for the chosen department, the same way cbo_depart refills
            ' cbo_person.
            GetEmployer(cboDept.Text.Trim, cboEmploy)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
