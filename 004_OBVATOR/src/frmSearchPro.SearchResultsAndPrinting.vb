Imports System.Collections.Generic

Partial Public Class frmSearchPro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stays True until Load has filled every list; the cboSearchClass and cboItem change handlers
    ''' exit while it is set, so the two SelectedIndex assignments made after it is cleared are what
    ''' first lay out the panels and set the result heads.
    ''' </summary>
    Private IsLoading As Boolean = True

#Region "窗体"
    ''' <summary>
    ''' Puts the window at the top-left corner and sizes it from the global screen size, then fills
    ''' the lists, sets default dates and applies permissions, all before the category handlers are
    ''' allowed to run.
    ''' </summary>
    Private Sub frmSearchPro_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Top = 0
            Me.Left = 0
            ' The height allowance depends on whether the main toolbar is showing; for a gHeight
            ' of 800 the form gets 753 with the toolbar and 770 without it.
            If modGlobalparameter.g_frmMain.tlbMain.Visible = True Then
                Me.Height = modGlobalparameter.gHeight - 47
            Else
                Me.Height = modGlobalparameter.gHeight - 30
            End If
            Me.Width = modGlobalparameter.gWidth - 4
            ReadXML()
            FillSaleMan()
            ' The defaults are today for the single-day picker and one month back to today for the
            ' range pickers.
            dtpDate.Value = Now
            dtpStart.Value = Now.AddMonths(-1)
            dtpEnd.Value = Now
            ' Called directly so the Enabled state of the three pickers matches radDate from the
            ' start, even if the checkbox's change event does not fire during load.
            radDate_CheckedChanged(Nothing, Nothing)
            cboTimeKind.SelectedIndex = 0
            ResultToCBO(cboHName, "select Name from Hospital order by Name", 0)
            ResultToCBO(cboCountry, "select distinct HCountry from Hospital where Isnull(HCountry,'')<>''", 0)
            ResultToCBO(cboArea, "select distinct Area from Hospital where Isnull(Area,'')<>'' order by Area", 0)
            ResultToCBO(cboHospital, "select Name from Hospital order by Name", 0)
            ResultToCBO(cboAccept, "select OtherName from Employ where Worked='在职' and Isnull(OtherName,'')<>'' order by OtherName", 0)
            ResultToCBO(cboFinish, "select OtherName from Employ where Worked='在职' and Isnull(OtherName,'')<>'' order by OtherName", 0)
            ResultToCBO(cboQuestion, "select Content from AskQuesContent where KindID in (select ID from AskQuesKind where State=0) order by ID", 0)
            ResultToCBO(cboAnser, "select Content from AskQuesContent where KindID in (select ID from AskQuesKind where State=1) order by ID", 0)
            ' gUserPurview is read as a flag string by position: character 84 must be "1" for
            ' export and character 85 for printing, and any other character disables that button.
            ' If the string is shorter, Substring throws, the Catch below reports it, and
            ' IsLoading stays True.
            If gUserPurview.Substring(84, 1) <> "1" Then cmdSaveAs.Enabled = False
            If gUserPurview.Substring(85, 1) <> "1" Then cmdPrint.Enabled = False
            IsLoading = False
            cboItem.SelectedIndex = 0
            cboSearchClass.SelectedIndex = 0
        Catch ex As Exception
            ' Reports the failure through the legacy Err object, then writes it to the error log
            ' under this form and method name.
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmSearchPro", "frmSearchPro_Load", Err.Description)
        End Try
    End Sub

    Private Sub frmSearchPro_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        blnSearchPro = False
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub radDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radDate.CheckedChanged
        ' Single-day mode enables only dtpDate and range mode enables only the two range pickers.
        ' SetSearchTime reads radDates to decide which pickers supply the time window.
        dtpDate.Enabled = radDate.Checked
        dtpStart.Enabled = Not radDate.Checked
        dtpEnd.Enabled = Not radDate.Checked
    End Sub
#End Region

#Region "条件"
    '类别：各类别有自己的条件区和结果表
    Private Sub cboSearchClass_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSearchClass.SelectedIndexChanged
        ' Each category has its own condition area and result view. "延期待问统计" swaps the flex grid
        ' for the dgvDelayDetail panel, and pnlFacCondition with its two buttons appears only for
        ' "工作量报表".
        If IsLoading Then Exit Sub
        Dim blnDelay As Boolean = cboSearchClass.Text = "延期待问统计"
        pnlFacCondition.Visible = cboSearchClass.Text = "工作量报表"
        DelayPanel.Visible = blnDelay
        pnlDelayDetail.Visible = blnDelay
        msgResult.Visible = Not blnDelay
        ' Not binds tighter than And, so Panel1 shows only when the category is neither the delay
        ' statistics nor "发货情况统计"; cboItem then follows Panel1.
        Panel1.Visible = Not blnDelay And cboSearchClass.Text <> "发货情况统计"
        cboItem.Enabled = Panel1.Visible
        cmdDeptWork.Enabled = pnlFacCondition.Visible
        cmdBoxColor.Enabled = pnlFacCondition.Visible
        mnuDel.Visible = False
        ' Resets the grid so its heads match the newly chosen category before any search runs.
        ClsResult()
    End Sub

    '按部门 / 按员工
    Private Sub cboItem_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboItem.SelectedIndexChanged
        If IsLoading Then Exit Sub
        ' Only the per-employee mode uses the employee picker. ClsResult runs after the mode
        ' change because the first head of "生产产品统计" reads cboItem.
        cboEmp.Enabled = cboItem.Text = "按员工统计"
        ResetField()
        ClsResult()
    End Sub

    '部门：选定后写入条件，按员工统计时列出该部门的员工
    Private Sub cboField_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboField.SelectedIndexChanged
        ' Copying the department into txtField raises its TextChanged event, which reloads the
        ' employee list in per-employee mode.
        txtField.Text = cboField.Text
    End Sub

    Private Sub txtField_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtField.TextChanged
        If cboItem.Text = "按员工统计" Then SEmp(txtField.Text)
    End Sub

    Private Sub txtField_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtField.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Marking Enter as handled stops the text box from processing the key itself; the
            ' search then runs exactly as if the button had been clicked.
            e.Handled = True
            btnSearch.PerformClick()
        End If
    End Sub

    '客户：回车按输入的开头列出医院
    Private Sub cboHName_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboHName.KeyUp
        If e.KeyCode <> Keys.Enter Then Exit Sub
        Dim strText As String = cboHName.Text
        ' The typed text becomes a prefix match with single quotes doubled for the SQL literal, so
        ' O'Neil becomes like 'O''Neil%'. The typed text is written back after the reload and the
        ' list drops open only if something matched.
        ResultToCBO(cboHName, "select Name from Hospital where Name like '" & Replace(strText, "'", "''") & "%' order by Name", 0)
        cboHName.Text = strText
        If cboHName.Items.Count > 0 Then cboHName.DroppedDown = True
    End Sub

    '延期待问：医院 → 医生
    Private Sub HospitalComboBox_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles HospitalComboBox.DropDown
        ' Loads the hospital list on the first drop-down only; later drop-downs reuse the items
        ' already loaded.
        If HospitalComboBox.Items.Count = 0 Then ResultToCBO(HospitalComboBox, "select Name from Hospital order by Name", 0)
    End Sub

    Private Sub HospitalComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles HospitalComboBox.SelectedIndexChanged
        ' Clears the doctor before reloading, so a doctor of the previous hospital never stays
        ' paired with the new one.
        DoctorComboBox.Text = ""
        ResultToCBO(DoctorComboBox, "select Name from Doctor where HID in (select ID from Hospital where Name='" & Replace(HospitalComboBox.Text, "'", "''") & "') order by Name", 0)
    End Sub
#End Region

#Region "查询"
    '查询时间：某一天或一段时间（整天）；结束早于开始时返回 False
    Private Function SetSearchTime() As Boolean
        ' Fills the shared strStart and strEnd that every result query reads. Both are the date
        ' part from getDateAndTime with a whole-day time appended, so a range from day A to day B
        ' covers A 00:00:00 through B 23:59:59. A reversed range is refused with False. Single-day
        ' mode uses the same date at both ends and always returns True.
        If radDates.Checked Then
            strStart = getDateAndTime(modGlobalFunction.[getType].type_Smalldate, dtpStart.Value, 1) & " 00:00:00"
            strEnd = getDateAndTime(modGlobalFunction.[getType].type_Smalldate, dtpEnd.Value, 1) & " 23:59:59"
            If CDate(strStart) > CDate(strEnd) Then
                MsgBox("请选择正确的时间！")
                Return False
            End If
        Else
            strStart = getDateAndTime(modGlobalFunction.[getType].type_Smalldate, dtpDate.Value, 1) & " 00:00:00"
            strEnd = getDateAndTime(modGlobalFunction.[getType].type_Smalldate, dtpDate.Value, 1) & " 23:59:59"
        End If
        Return True
    End Function

    '结果表：表头 heads 依次放在第 1 列起
    Private Sub SetHeads(ByVal ParamArray heads() As String)
        ' Row 0 holds the heads and row 1 is the blank row the result methods write into. Each
        ' method calls AddItem after every record, so one blank row always trails, and the record
        ' count is Rows - 2.
        msgResult.Clear()
        msgResult.Rows = 2
        msgResult.Cols = heads.Length + 1
        ' Column 0 is a narrow 300-twip marker column and the heads start at column 1, so four
        ' heads give five columns.
        msgResult.ColWidth(0) = 300
        For i As Integer = 0 To heads.Length - 1
            msgResult.ColWidth(i + 1) = 1300
            msgResult.TextMatrix(0, i + 1) = heads(i)
        Next
    End Sub

    Private Sub ClsResult()
        ' These two lists run in step with the grid's data rows: grid row r matches index r - 1 in
        ' each. RowMID and mnuDel_Click depend on that alignment.
        listMPID.Clear()
        listID.Clear()
        Select Case cboSearchClass.Text
            Case "产品合格率"
                clsPercent()
            Case "生产产品统计"
                ' The first head names the grouping: employee in per-employee mode, department
                ' otherwise.
                SetHeads(IIf(cboItem.Text = "按员工统计", "员工姓名", "部门名称"), "产品", "牙数", "订单数")
            Case "发货情况统计"
                SetHeads("单号", "医院", "医生", "患者", "收件时间", "预交货时间", "完成时间", "备注", "制作用时", "超出交货时间", "超时部门")
            Case "工作量报表"
                SetHeads("部门", "单号", "收件时间", "组内接收时间", "组内完成时间", "员工", "组内用时", "交货时间", "已用时间", "状态", "未完成数", "医生", "患者")
            Case "延期待问统计"
                ' The delay category keeps its rows in the DataGridView, so only its binding is
                ' dropped here.
                dgvDelayDetail.DataSource = Nothing
        End Select
        lblCount.Text = "共0条记录"
    End Sub

    '统计的部门或员工条件
    Private Function GroupField() As String
        ' Gives the grouping column: employee name in per-employee mode, department name
        ' otherwise.
        Return IIf(cboItem.Text = "按员工统计", "p.EName", "p.DName")
    End Function

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            ' The time window is validated before the cursor changes or the grid is cleared, so a
            ' refused range leaves the previous result on screen.
            If Not SetSearchTime() Then Exit Sub
            Me.Cursor = Cursors.WaitCursor
            ClsResult()
            Select Case cboSearchClass.Text
                Case "产品合格率"
                    PercentResult()
                Case "生产产品统计"
                    ProductResult()
                Case "发货情况统计"
                    GetFinishInfo()
                Case "工作量报表"
                    ' The workload category gives either the summary, when radGather is checked,
                    ' or the row-by-row detail from getResult.
                    If radGather.Checked Then
                        DeptWorkResult()
                    Else
                        getResult()
                    End If
                Case "延期待问统计"
                    DelayResult()
                    ' The delay result counts DataGridView rows, so it exits before the flex-grid
                    ' count below; the Finally block still restores the cursor.
                    lblCount.Text = "共" & dgvDelayDetail.Rows.Count & "条记录"
                    Exit Sub
            End Select
            ' Subtracts the head row and the trailing blank row; Math.Max keeps the count from
            ' going below 0 when the grid has fewer than two rows.
            lblCount.Text = "共" & Math.Max(msgResult.Rows - 2, 0) & "条记录"
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmSearchPro", "btnSearch_Click", Err.Description)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    '部门或员工的条件（“全部”或空为不限）
    Private Function FieldCondition(ByVal lstPar As List(Of Object)) As String
        ' Placeholders are numbered from the current list length so they follow whatever the
        ' caller already added. With the two dates as @p0 and @p1, a department becomes @p2 and an
        ' employee @p3; with no department, the employee becomes @p2. An empty value or "全部" adds
        ' no filter.
        Dim strWhere As String = ""
        If txtField.Text <> "" And txtField.Text <> "全部" Then
            strWhere &= " and p.DName=@p" & lstPar.Count
            lstPar.Add(txtField.Text)
        End If
        ' The employee filter applies only in per-employee mode, so a leftover cboEmp value is
        ' ignored when grouping by department.
        If cboItem.Text = "按员工统计" And cboEmp.Text <> "" And cboEmp.Text <> "全部" Then
            strWhere &= " and p.EName=@p" & lstPar.Count
            lstPar.Add(cboEmp.Text)
        End If
        Return strWhere
    End Function

    '产品合格率：各部门（员工）在时间内完成的工序所涉牙数、超时牙数，内返、外返牙数
    Private Sub PercentResult()
        Dim lstPar As New List(Of Object)
        lstPar.Add(CDate(strStart))
        lstPar.Add(CDate(strEnd))
        Dim strWhere As String = FieldCondition(lstPar)
        ' In department mode the select list repeats p.DName, so column 1 holds the grouping name
        ' in both modes and dr(1) always gives the name for the later queries.
        Dim strGroup As String = IIf(cboItem.Text = "按员工统计", "p.DName,p.EName", "p.DName")
        Dim strSelect As String = IIf(cboItem.Text = "按员工统计", "p.DName,p.EName", "p.DName,p.DName")
        ' Counts MDetail rows (one per tooth) of the procedures finished in the window, per group,
        ' and counts them as overtime when the finish time FTime is later than ETime.
        Dim dt As DataTable = ParamTable("select " & strSelect & ",count(md.ID),sum(case when p.FTime>p.ETime then 1 else 0 end) " & _
            "from MProcedure p join MDetail md on md.MID=p.MID where p.FTime>=@p0 and p.FTime<=@p1" & strWhere & " group by " & strGroup & " order by " & strGroup, lstPar.ToArray)
        For Each dr As DataRow In dt.Rows
            ' This name is passed as @p2 to one extra redo query of each kind, so each result row
            ' costs two more round trips.
            Dim strName As String = dr(1) & ""
            Dim decAll As Decimal = Val(dr(2) & "")
            Dim decOver As Decimal = Val(dr(3) & "")
            '内返：内返记录中记在该部门（员工）名下的牙数
            Dim decInner As Decimal = Val(ParamTable("select Isnull(sum(d.TeethCount),0) from InternalRedoDetail d join Internalredo r on r.ID=d.InternalRedoID " & _
                "where r.RedoTime>=@p0 and r.RedoTime<=@p1 and " & IIf(cboItem.Text = "按员工统计", "d.EmployeeName", "d.DepartmentName") & "=@p2", _
                CDate(strStart), CDate(strEnd), strName).Rows(0)(0) & "")
            '外返：返修重做的订单中由该部门负责（员工：做过该部门工序）的牙数
            Dim decOuter As Decimal
            ' Outer redo counts the teeth of orders accepted in the window with Finished at least
            ' 4. In department mode the order's ReDoProcedure must equal the department; in
            ' employee mode the employee must have worked a procedure in the department that
            ' ReDoProcedure names.
            If cboItem.Text = "按员工统计" Then
                decOuter = Val(ParamTable("select count(ID) from MDetail where MID in (select m.ID from Mechanic m where Isnull(m.Finished,0)>=4 and m.AcceptDate>=@p0 and m.AcceptDate<=@p1 " & _
                    "and exists (select ID from MProcedure where MID=m.ID and EName=@p2 and DName=m.ReDoProcedure))", CDate(strStart), CDate(strEnd), strName).Rows(0)(0) & "")
            Else
                decOuter = Val(ParamTable("select count(ID) from MDetail where MID in (select ID from Mechanic where Isnull(Finished,0)>=4 and AcceptDate>=@p0 and AcceptDate<=@p1 and ReDoProcedure=@p2)", _
                    CDate(strStart), CDate(strEnd), strName).Rows(0)(0) & "")
            End If
            ' Writes into the trailing blank row, then AddItem appends a new blank. The columns
            ' are department, name, total, overtime, overtime %, inner, inner pass %, outer and
            ' outer pass %.
            Dim r As Integer = msgResult.Rows - 1
            msgResult.TextMatrix(r, 0) = dr(0) & ""
            msgResult.TextMatrix(r, 1) = strName
            msgResult.TextMatrix(r, 2) = decAll
            msgResult.TextMatrix(r, 3) = decOver
            msgResult.TextMatrix(r, 5) = decInner
            msgResult.TextMatrix(r, 7) = decOuter
            ' Percentages are left blank when there are no teeth, which avoids dividing by zero.
            ' With a total of 200, 10 overtime, 4 inner and 0 outer, the columns read 5.00, 98.00
            ' and 100.00.
            If decAll > 0 Then
                msgResult.TextMatrix(r, 4) = Format(decOver * 100 / decAll, "0.00")
                msgResult.TextMatrix(r, 6) = Format((decAll - decInner) * 100 / decAll, "0.00")
                msgResult.TextMatrix(r, 8) = Format((decAll - decOuter) * 100 / decAll, "0.00")
            End If
            msgResult.AddItem("")
        Next
    End Sub

    '生产产品统计：各部门（员工）在时间内完成的工序，按产品计牙数与订单数
    Private Sub ProductResult()
        Dim lstPar As New List(Of Object)
        lstPar.Add(CDate(strStart))
        lstPar.Add(CDate(strEnd))
        Dim strWhere As String = FieldCondition(lstPar)
        Dim strGroup As String = GroupField()
        ' Only procedures marked finished (IsFinished=1) count here. The four columns are the
        ' group name, ToothKind, tooth count and distinct order count, filling grid columns 1 to
        ' 4.
        Dim dt As DataTable = ParamTable("select " & strGroup & ",md.ToothKind,count(md.ID),count(distinct md.MID) from MProcedure p join MDetail md on md.MID=p.MID " & _
            "where p.IsFinished=1 and p.FTime>=@p0 and p.FTime<=@p1" & strWhere & " group by " & strGroup & ",md.ToothKind order by " & strGroup & ",md.ToothKind", lstPar.ToArray)
        Dim intTooth As Integer = 0
        For Each dr As DataRow In dt.Rows
            Dim r As Integer = msgResult.Rows - 1
            For c As Integer = 0 To 3
                msgResult.TextMatrix(r, c + 1) = dr(c) & ""
            Next
            ' Sums the tooth-count column across all rows for the total line; rows with 12 and 8
            ' teeth give 20.
            intTooth += Val(dr(2) & "")
            msgResult.AddItem("")
        Next
        ' The total goes into the trailing blank row, labelled in column 2 with its value in
        ' column 3, and a new blank row follows. No total line is written when nothing matched.
        If dt.Rows.Count > 0 Then
            msgResult.TextMatrix(msgResult.Rows - 1, 2) = "合计："
            msgResult.TextMatrix(msgResult.Rows - 1, 3) = intTooth
            msgResult.AddItem("")
        End If
    End Sub

    '组内汇总：各部门（员工）接收的工序数、完成数、未完成数、超时数
    Private Sub DeptWorkResult()
        ' Sets its own heads on every call, replacing whatever ClsResult wrote, because the
        ' summary layout differs from the detail layout.
        SetHeads("部门", "员工", "接收数", "已完成", "未完成", "超时")
        Dim lstPar As New List(Of Object)
        lstPar.Add(CDate(strStart))
        lstPar.Add(CDate(strEnd))
        Dim strWhere As String = FieldCondition(lstPar)
        If cboHName.Text <> "" Then
            ' The hospital filter is numbered after FieldCondition's parameters, so it gets
            ' whichever @p number comes next.
            strWhere &= " and p.MID in (select ID from Mechanic where HName=@p" & lstPar.Count & ")"
            lstPar.Add(cboHName.Text)
        End If
        ' Index 0 of cboTimeKind filters on the start time STime; any other choice filters on the
        ' finish time FTime.
        Dim strTime As String = IIf(cboTimeKind.SelectedIndex = 0, "p.STime", "p.FTime")
        Dim strGroup As String = IIf(cboItem.Text = "按员工统计", "p.DName,p.EName", "p.DName")
        ' In department mode an empty string fills the employee column, so both modes return six
        ' columns for grid columns 1 to 6.
        Dim strSelect As String = IIf(cboItem.Text = "按员工统计", "p.DName,p.EName", "p.DName,''")
        ' Isnull counts a null IsFinished as unfinished. For overtime, FTime>ETime is not true
        ' when either time is null, so those procedures are not counted.
        Dim dt As DataTable = ParamTable("select " & strSelect & ",count(p.ID),sum(case when p.IsFinished=1 then 1 else 0 end),sum(case when Isnull(p.IsFinished,0)=0 then 1 else 0 end)," & _
            "sum(case when p.FTime>p.ETime then 1 else 0 end) from MProcedure p where " & strTime & ">=@p0 and " & strTime & "<=@p1" & strWhere & _
            " group by " & strGroup & " order by " & strGroup, lstPar.ToArray)
        For Each dr As DataRow In dt.Rows
            Dim r As Integer = msgResult.Rows - 1
            For c As Integer = 0 To 5
                msgResult.TextMatrix(r, c + 1) = dr(c) & ""
            Next
            msgResult.AddItem("")
        Next
    End Sub

    '延期待问统计
    Private Sub DelayResult()
        Dim lstPar As New List(Of Object)
        lstPar.Add(CDate(strStart))
        lstPar.Add(CDate(strEnd))
        Dim strWhere As String = ""
        ' Each entry holds the entered value, a condition with a {0} slot for the parameter
        ' number, and a flag for LIKE matching. Only the first three text boxes are trimmed.
        Dim conds()() As Object = { _
            New Object() {TxtNo.Text.Trim, "m.FactureNo like @p{0}", True}, New Object() {TexBoxNo.Text.Trim, "m.BoxNo like @p{0}", True}, _
            New Object() {PatientTextBox.Text.Trim, "m.PName like @p{0}", True}, New Object() {HospitalComboBox.Text, "m.HName=@p{0}", False}, _
            New Object() {DoctorComboBox.Text, "m.DName=@p{0}", False}, New Object() {cmbSaleMan.Text, "m.SendMan=@p{0}", False}, _
            New Object() {cboAccept.Text, "a.AcceptEID in (select ID from Employ where OtherName=@p{0})", False}, _
            New Object() {cboQuestion.Text, "a.ID in (select ADID from AskQuesDetail where QuesID in (select ID from AskQuesContent where Content=@p{0}))", False}, _
            New Object() {cboFinish.Text, "a.ID in (select ADID from AskQuesDetail where AnserEID in (select ID from Employ where OtherName=@p{0}))", False}, _
            New Object() {cboAnser.Text, "a.ID in (select ADID from AskQuesDetail where AnserID in (select ID from AskQuesContent where Content=@p{0}))", False}}
        For Each cond As Object() In conds
            If CStr(cond(0)) = "" Then Continue For
            ' With the dates taking @p0 and @p1, filling only the box number and the doctor gives
            ' "m.BoxNo like @p2" with "%value%" and "m.DName=@p3" with the exact text.
            strWhere &= " and " & String.Format(CStr(cond(1)), lstPar.Count)
            lstPar.Add(IIf(cond(2), "%" & cond(0) & "%", cond(0)))
        Next
        ' The status filter applies only when exactly one of the two boxes is checked; checking
        ' both or neither lists every status.
        If chkAsking.Checked And Not chkFinishAsk.Checked Then strWhere &= " and Isnull(a.AQState,0)=0"
        If chkFinishAsk.Checked And Not chkAsking.Checked Then strWhere &= " and Isnull(a.AQState,0)=1"
        ' The first question comes from the lowest AskQuesDetail ID, the reply and answerer from
        ' the highest, and the reply time is the latest one. The MID and ADID aliases are read by
        ' name in DelayRowMID and tsmiDelete_Click, and the Chinese aliases become the column
        ' headers.
        dgvDelayDetail.DataSource = ParamTable("select m.ID MID,a.ID ADID,m.FactureNo 单号,m.HName 医院,m.DName 医生,m.PName 患者,m.BoxNo 盒号,m.SendMan 业务员," & _
            "(select OtherName from Employ where ID=a.AcceptEID) 接收人,a.AcceptTime 接收时间," & _
            "(select top 1 c.Content from AskQuesDetail d join AskQuesContent c on c.ID=d.QuesID where d.ADID=a.ID order by d.ID) 问题," & _
            "(select top 1 c.Content from AskQuesDetail d join AskQuesContent c on c.ID=d.AnserID where d.ADID=a.ID order by d.ID desc) 回复," & _
            "(select top 1 e.OtherName from AskQuesDetail d join Employ e on e.ID=d.AnserEID where d.ADID=a.ID order by d.ID desc) 完成人," & _
            "(select max(AnserTime) from AskQuesDetail where ADID=a.ID) 回复时间," & _
            "case when Isnull(a.AQState,0)=0 then '待问中' else '待问完成' end 状态 " & _
            "from AskQues a join Mechanic m on m.ID=a.MID where a.AcceptTime>=@p0 and a.AcceptTime<=@p1" & strWhere & " order by a.AcceptTime", lstPar.ToArray)
        dgvDelayDetail.Columns("MID").Visible = False
        dgvDelayDetail.Columns("ADID").Visible = False
    End Sub

    '盒色汇总：部门未完成工序的订单按盒色汇总，选一种盒色列出明细
    Private Sub cmdBoxColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBoxColor.Click
        Try
            ' The box-colour summary always filters on one department, so "全部" or an empty
            ' department is refused.
            If txtField.Text = "" Or txtField.Text = "全部" Then
                MsgBox("请选择部门！")
                Exit Sub
            End If
            Dim lstPar As New List(Of Object)
            lstPar.Add(txtField.Text)
            Dim strWhere As String = ""
            If cboCountry.Text <> "" Then
                strWhere &= " and HName in (select Name from Hospital where HCountry=@p" & lstPar.Count & ")"
                lstPar.Add(cboCountry.Text)
            End If
            If cboArea.Text <> "" Then
                strWhere &= " and Area=@p" & lstPar.Count
                lstPar.Add(cboArea.Text)
            End If
            If cboHospital.Text <> "" Then
                strWhere &= " and HName=@p" & lstPar.Count
                lstPar.Add(cboHospital.Text)
            End If
            ' Collects the IDs of orders that still have an unfinished procedure in the
            ' department, narrowed by country, area and hospital. The list is placed into the IN
            ' clause of the colour query shown in frmBoxsColor.
            Dim strIn As String = ParamIDList("select ID from Mechanic where ID in (select MID from MProcedure where Isfinished=0 and DName=@p0)" & strWhere, lstPar.ToArray)
            Dim frm As New frmBoxsColor
            frm.strSQL = "select BoxColor,count(ID) from Mechanic where ID in (" & strIn & ") group by BoxColor order by BoxColor"
            frm.ShowDialog()
            ' An empty strBackColor after the dialog means no colour was picked, and the current
            ' grid is left as it is. Otherwise the detail list for that colour is loaded.
            If frm.strBackColor = "" Then Exit Sub
            ClsResult()
            getResult(frm.strBackColor)
            lblCount.Text = "共" & Math.Max(msgResult.Rows - 2, 0) & "条记录"
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmSearchPro", "cmdBoxColor_Click", Err.Description)
        End Try
    End Sub

    Private Sub cmdDeptWork_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeptWork.Click
        Try
            If Not SetSearchTime() Then Exit Sub
            ' Shows the summary whatever radGather says; DeptWorkResult resets the grid itself
            ' through SetHeads.
            DeptWorkResult()
            lblCount.Text = "共" & Math.Max(msgResult.Rows - 2, 0) & "条记录"
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmSearchPro", "cmdDeptWork_Click", Err.Description)
        End Try
    End Sub
#End Region

#Region "结果"
    '当前行的订单 ID（工作量报表的明细），没有时为 0
    Private Function RowMID() As Integer
        ' Valid only in the workload category and only for a row inside listID, so grid row 3 maps
        ' to listID(2). Any other case returns 0, which the callers treat as no order.
        If cboSearchClass.Text <> "工作量报表" Or msgResult.Row < 1 Or msgResult.Row > listID.Count Then Return 0
        Return CInt(listID(msgResult.Row - 1))
    End Function

    Private Sub OpenOrder(ByVal strFNo As String)
        ' Nothing happens for an empty order number, or when the first permission character is
        ' "0"; any other character allows the order to open.
        If strFNo = "" Or gUserPurview.Substring(0, 1) = "0" Then Exit Sub
        ShowOrder(strFNo)
    End Sub

    Private Sub ShowProcedure(ByVal intMID As Integer)
        ' A non-positive ID means no order row, so no dialog opens. The dialog is shown modally
        ' and disposed once it closes.
        If intMID <= 0 Then Exit Sub
        Dim f As New frmNewControl
        f.getReCount(intMID)
        f.ShowDialog()
        f.Dispose()
    End Sub

    '双击：订单行打开订单
    Private Sub msgResult_DblClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msgResult.DblClick
        Try
            ' The head row is ignored. The order number is in column 2 of the workload detail,
            ' after the department, and in column 1 of the shipment statistics.
            If msgResult.Row < 1 Then Exit Sub
            Select Case cboSearchClass.Text
                Case "工作量报表"
                    OpenOrder(msgResult.TextMatrix(msgResult.Row, 2))
                Case "发货情况统计"
                    OpenOrder(msgResult.TextMatrix(msgResult.Row, 1))
            End Select
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub msgResult_MouseUpEvent(ByVal sender As System.Object, ByVal e As AxMSFlexGridLib.DMSFlexGridEvents_MouseUpEvent) Handles msgResult.MouseUpEvent
        ' Reacts only to the right button (2) and only over a data row. It selects the row under
        ' the mouse so the menu actions work on it, and places the menu by adding the grid's
        ' offset within the form.
        If e.button <> 2 Then Exit Sub
        If msgResult.MouseRow < 1 Or msgResult.MouseRow > msgResult.Rows - 1 Then Exit Sub
        msgResult.Row = msgResult.MouseRow
        ctmMsg.Show(Me, New Point(e.x + msgResult.Left, e.y + msgResult.Top))
    End Sub

    '右键菜单只对工作量明细的订单行有效
    Private Sub ctmMsg_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmMsg.Popup
        ' The procedure item works only on workload-detail rows that have an order ID. The delete
        ' item is hidden each time the menu opens.
        mnuProc.Enabled = RowMID() > 0
        mnuDel.Visible = False
    End Sub

    Private Sub mnuProc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProc.Click
        Try
            ShowProcedure(RowMID())
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    '删除所在行的工序记录
    Private Sub mnuDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDel.Click
        Try
            If RowMID() <= 0 Then Exit Sub
            If MsgBox("您是否要删除该条记录？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
            ' The database row is deleted first; if that throws, both lists and the grid stay as
            ' they were. After a delete, the same index is removed from both lists and the grid
            ' row is removed, so the alignment RowMID relies on holds.
            ParamExecute("delete from MProcedure where ID=@p0", CInt(listMPID(msgResult.Row - 1)))
            listMPID.RemoveAt(msgResult.Row - 1)
            listID.RemoveAt(msgResult.Row - 1)
            msgResult.RemoveItem(msgResult.Row)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    '延期待问明细
    Private Function DelayRowMID() As Integer
        If dgvDelayDetail.CurrentRow Is Nothing Then Return 0
        ' Reads the hidden MID column; a blank value gives 0 through Val, which counts as no row.
        Return Val(dgvDelayDetail.CurrentRow.Cells("MID").Value & "")
    End Function

    Private Sub ctmsDetail_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ctmsDetail.Opening
        ' Keeps the context menu from opening when no detail row is current or the row has no
        ' order ID.
        e.Cancel = DelayRowMID() <= 0
    End Sub

    Private Sub dgvDelayDetail_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvDelayDetail.DoubleClick
        Try
            If DelayRowMID() > 0 Then OpenOrder(dgvDelayDetail.CurrentRow.Cells("单号").Value & "")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub tsmiControl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiControl.Click
        Try
            ShowProcedure(DelayRowMID())
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    '删除所在行的延期待问记录
    Private Sub tsmiDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiDelete.Click
        Try
            If DelayRowMID() <= 0 Then Exit Sub
            If MsgBox("您是否要删除该条记录？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
            Dim intADID As Integer = Val(dgvDelayDetail.CurrentRow.Cells("ADID").Value & "")
            ' One batch with one parameter used twice: the detail rows of the record are deleted
            ' before the AskQues row itself, and then the row leaves the grid.
            ParamExecute("delete from AskQuesDetail where ADID=@p0 delete from AskQues where ID=@p0", intADID)
            dgvDelayDetail.Rows.Remove(dgvDelayDetail.CurrentRow)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region

#Region "打印、导出"
    Private Sub cmdSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveAs.Click
        Try
            If cboSearchClass.Text = "延期待问统计" Then
                ' The delay export builds the workbook directly from the DataGridView; other
                ' categories go through SaveExcel with the flex grid.
                If dgvDelayDetail.Rows.Count = 0 Then Exit Sub
                Dim xlApp As New Excel.Application
                Dim xlBook As Excel.Workbook = xlApp.Workbooks.Add
                Dim xlSheet As Excel.Worksheet = xlBook.Worksheets(1)
                Dim intC As Integer = 0
                For Each col As DataGridViewColumn In dgvDelayDetail.Columns
                    ' Hidden columns such as MID and ADID are skipped, so intC counts only the
                    ' exported columns and the headers stay next to their data.
                    If Not col.Visible Then Continue For
                    intC += 1
                    xlSheet.Cells(1, intC) = col.HeaderText
                    For r As Integer = 0 To dgvDelayDetail.Rows.Count - 1
                        ' The leading apostrophe makes Excel keep each value as text, so order
                        ' numbers and times are not reformatted.
                        xlSheet.Cells(r + 2, intC) = "'" & dgvDelayDetail.Rows(r).Cells(col.Index).Value & ""
                    Next
                Next
                xlBook.SaveAs(Application.StartupPath & "\SalesDayRpt.xls")
                xlApp.Visible = True
            Else
                ' Rows of 2 or fewer means only the head row and the blank row, so there is
                ' nothing to export. The column passed in colList is the order-number column: 2 in
                ' the workload detail and 1 otherwise.
                If msgResult.Rows <= 2 Then Exit Sub
                Dim colList As New ArrayList
                colList.Add(IIf(cboSearchClass.Text = "工作量报表", 2, 1))
                SaveExcel(msgResult, "\SalesDayRpt.xls", -1, colList, 1)
            End If
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmSearchPro", "cmdSaveAs_Click", Err.Description)
        Finally
            GC.Collect()
        End Try
    End Sub

    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Try
            ' Rows of 2 or fewer means only the head row and the blank row are present.
            If msgResult.Rows <= 2 Then
                MsgBox("不能打印空结果！")
                Exit Sub
            End If
            pdoc.DocumentName = cboSearchClass.Text
            ' Resets the page counters before every print so each job starts at page 1 and data
            ' row 1.
            intPageNum = 1
            intCurrentRowNum = 1
            If printreport <> "" Then pdoc.PrinterSettings.PrinterName = printreport
            ' Previews only when strFValue3 is exactly three characters long and its third
            ' character is "1"; otherwise the job prints straight away.
            If strFValue3.Length = 3 AndAlso strFValue3.Substring(2, 1) = "1" Then
                PrintPreviewDialog1.ShowDialog()
            Else
                pdoc.Print()
            End If
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            WriteErrLogFile("frmSearchPro", "cmdPrint_Click", Err.Description)
        End Try
    End Sub

    '逐页打印结果表：标题、表头，每页按行高排满
    Private Sub pdoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdoc.PrintPage
        ' Called once per page. Shared counters carry the position across calls, and the row
        ' height is one and a half times the content font's height.
        Dim g As Graphics = e.Graphics
        Dim fTitle As New Font("Arial", 16)
        Dim fContent As New Font("Arial", 9)
        Dim intLeft As Integer = e.MarginBounds.Left
        Dim intTop As Integer = e.MarginBounds.Top
        Dim intLine As Integer = fContent.Height * 3 \ 2
        ' The title appears only on page 1, and it pushes the first table row down by twice the
        ' title font's height.
        If intPageNum = 1 Then
            g.DrawString(cboSearchClass.Text, fTitle, Brushes.Black, intLeft, intTop)
            intTop += fTitle.Height * 2
        End If
        Dim x As Integer
        ' The lambda shares x and intTop with this method, so each drawn row moves intTop forward
        ' for the loop condition below.
        Dim DrawRow = Sub(r As Integer)
                          x = intLeft
                          For c As Integer = 0 To msgResult.Cols - 1
                              ' Grid widths are in twips, divided by 15 here: the 300-twip marker
                              ' column becomes 20 units and a 1300-twip column 86. Columns that
                              ' come to 1 or less are not drawn.
                              Dim w As Integer = msgResult.ColWidth(c) \ 15
                              If w <= 1 Then Continue For
                              g.DrawString(msgResult.TextMatrix(r, c), fContent, Brushes.Black, New RectangleF(x, intTop, w, intLine))
                              x += w
                          Next
                          g.DrawLine(Pens.Black, intLeft, intTop + intLine, x, intTop + intLine)
                          intTop += intLine
                      End Sub
        ' The head row is drawn again at the top of every page.
        DrawRow(0)
        ' Stops when the next row would cross the bottom margin. The trailing blank row is printed
        ' like any other row.
        Do While intCurrentRowNum < msgResult.Rows And intTop + intLine < e.MarginBounds.Bottom
            DrawRow(intCurrentRowNum)
            intCurrentRowNum += 1
        Loop
        g.DrawString("第" & intPageNum & "页", fContent, Brushes.Black, intLeft, e.MarginBounds.Bottom + 4)
        ' When rows remain, the next page continues from intCurrentRowNum. On the last page the
        ' counters return to 1, so a later print or a preview that renders again starts from the
        ' beginning.
        If intCurrentRowNum < msgResult.Rows Then
            intPageNum += 1
            e.HasMorePages = True
        Else
            intPageNum = 1
            intCurrentRowNum = 1
            e.HasMorePages = False
        End If
    End Sub
#End Region
End Class
