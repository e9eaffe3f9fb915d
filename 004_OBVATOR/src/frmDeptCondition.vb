''' <summary>
''' 部门情况
''' </summary>
Public Class frmDeptCondition
    ''' <summary>
    ''' Holds the grid that ContextMenuStrip1 was last opened on. ContextMenuStrip1_Opening replaces
    ''' the initial empty instance, and tsmnuCPro_Click reads the MID of that grid's current row, so
    ''' one menu can serve more than one grid.
    ''' </summary>
    Private Dgv As New DataGridView
    Private Sub frmDeptCondition_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            ' Resets the global flag blnfrmDeptCondition to False once this form has closed.
            blnfrmDeptCondition = False
        Catch ex As Exception
            ' Every handler in this class uses the same pattern: show Err's number, source and
            ' description, then log the message through WriteErrLogFile under the form name and
            ' the handler name.
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            Call WriteErrLogFile("frmDeptCondition", "frmDeptCondition_FormClosed", Err.Description)
            Exit Sub
        End Try
    End Sub

    Private Sub frmDeptCondition_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Places the form one pixel up and left of the global origin gTop/gLeft. It takes 47
            ' pixels off the global height when the main toolbar is showing and 30 when it is not,
            ' so with gHeight = 700 the form is 653 or 670 high.
            Me.Top = gTop - 1
            Me.Left = gLeft - 1
            If g_frmMain.tlbMain.Visible Then
                Me.Height = gHeight - 47
                Me.Width = gWidth - 4
            Else
                Me.Height = gHeight - 30
                Me.Width = gWidth - 4
            End If

            ' The steps run in a set order. The timer is armed first, but its Tick only runs after
            ' Load returns, so InitProduceDgv has already laid out empty grids and getDept has
            ' already filled the department tree by the time the first summary is queried. Each
            ' later tick reloads the summary again.
            tmrInit.Enabled = True
            InitProduceDgv()
            getDept()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。", MsgBoxStyle.OkCancel, 1)
            Call WriteErrLogFile("frmDeptCondition", "frmDeptCondition_Load", Err.Description)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Fills tvDept with one flat node per department whose IsExist is not 1 and which is linked in
    ''' NewDeptProcedure, in ID order. The node whose name equals gUserDept is checked and selected.
    ''' If several match, the last one wins.
    ''' </summary>
    Private Sub getDept()
        Dim strSql As String = ""
        Dim index As Integer = 0
        Dim dt As New DataTable
        Dim selectIndex As Integer = -1
        strSql = "Select DName,ID from NewDept " _
        & " Where IsExist<>1 And ID IN ( Select NewDID from NewDeptProcedure ) " _
        & "Order by ID "
        dt = DataS(strSql)
        If dt.Rows.Count > 0 Then
            For index = 0 To dt.Rows.Count - 1
                tvDept.Nodes.Add(dt.Rows(index).Item(0))
                If dt.Rows(index).Item(0) = gUserDept Then
                    selectIndex = index
                End If
            Next
        End If
        If selectIndex >= 0 Then
            ' Checking the node raises tvDept_AfterCheck, which loads the summary for the user's
            ' own department straight away.
            tvDept.Nodes(selectIndex).Checked = True
            tvDept.SelectedNode = tvDept.Nodes(selectIndex)
        End If
        tvDept.Focus()
    End Sub

    ''' <summary>
    ''' Turns the checked tree nodes into a SQL IN list in tree order, doubling any embedded quotes.
    ''' For example, checked nodes A and B's give 'A','B''s'. It returns an empty string when
    ''' nothing is checked, and every caller treats that as "do nothing".
    ''' </summary>
    Private Function getDeptStr()
        Dim index As Integer = 0
        Dim dt As New DataTable
        Dim strDept As String = ""

        If tvDept.Nodes.Count > 0 Then

            For index = 0 To tvDept.Nodes.Count - 1
                If tvDept.Nodes(index).Checked Then
                    If strDept = "" Then
                        strDept = "'" & tvDept.Nodes(index).Text.Replace("'", "''") & "'"
                    Else
                        strDept = strDept & ",'" & tvDept.Nodes(index).Text.Replace("'", "''") & "'"
                    End If
                End If
            Next
        End If
        Return strDept
    End Function

    Private Sub GetNotArriveDetail()
        Dim strSql As String = ""
        Dim dt As New DataTable
        Dim index As Integer = 0
        Dim strDept As String = ""
        Dim intWKDays As Integer = 0

        strDept = getDeptStr()
        ' With no department checked, the method returns without rebinding, so dgvProduce keeps
        ' whatever it showed before.
        If strDept.Trim = "" Then
            Exit Sub
        End If
        ' This fragment is reused in several subqueries. Where it is applied to NewDeptProcedure,
        ' the column is renamed to NDName by Replace.
        strDept = " And DName IN (" & strDept & ")"
        ' intWKDays is the smallest RemindDays among the processes of the chosen departments. The
        ' cutoff is today minus (intWKDays - 1) days. For example, 3 gives DateAdd(Day, -2), so
        ' only orders accepted at least two days ago count. 0 gives +1, which lets in orders
        ' accepted up to tomorrow.
        intWKDays = GetFirstRecord("Select min(RemindDays) from dept where ID in (select PID from NewDeptProcedure  where newdid in(select id from newdept where IsExist<>1 " & strDept & "))", 1, 0)

        ' This counts open orders (finished 0 or 4) whose tooth kind belongs to a chosen
        ' department, but which have never been scanned at any chosen department. They are grouped
        ' by their latest scanned step. Orders with no scan at all show as '**', which
        ' getProcedureDetail and toothkindCount read back as orders with no mprocedure row.
        strSql = "select Isnull(DProcedure,'**') '工序',COUNT(distinct mid) 订单份数,COUNT(distinct mdid)  牙齿数量 " _
        & " from (" _
        & "          select m.id MID,md.id MDID, (select DProcedure from  mprocedure where id =(select max(ID) from mprocedure where MID =m.ID  ))  DProcedure " _
        & "           from mechanic m  " _
        & "  		  join mdetail md on m.id=md.mid " _
        & "           join dept d on d.ID in(select PID from NewDeptProcedure where  1=1 " & strDept.Replace("DName", "NDName") & " ) " _
        & "               and Isnull(IsExist,0)<>1 And ToothKind in (select PName from DProduct where DID=d.ID ) " _
        & "        Where AcceptDate <= DateAdd(Day, " & (0 - (intWKDays - 1)) & ", getdate()) And (finished = 0 Or finished = 4) " _
        & "            and  m.id not in (select mid from mprocedure where 1=1  " & strDept & " group by mid )  ) mm  " _
        & " group by mm.DProcedure "
        ' When the query returns rows, a 合计 row is appended that sums the order and tooth columns
        ' over all step rows. For example, steps with 3 and 5 orders give a total of 8.
        dt = DataS(strSql)
        If dt.Rows.Count > 0 Then
            Dim drNew As DataRow
            drNew = dt.NewRow
            drNew.Item("工序") = "合计"
            drNew.Item("订单份数") = dt.Compute("Sum([订单份数])", "true")
            drNew.Item("牙齿数量") = dt.Compute("Sum([牙齿数量])", "true")
            dt.Rows.Add(drNew)
        End If
        ' Binding the table also replaces the columns set up by InitProduceDgv. The step name in
        ' column 工序 is what the click handlers pass on to the detail queries.
        dgvProduce.DataSource = dt
    End Sub

    ''' <summary>
    ''' Builds the in-progress summary, counting orders that have scan rows at the chosen
    ''' departments whose IsFinished is null or 0. Results are grouped by that scan's DProcedure.
    ''' </summary>
    Private Sub GetDoingDetail()
        Dim strSql As String = ""
        Dim dt As New DataTable
        Dim index As Integer = 0
        Dim strDept As String = ""

        strDept = getDeptStr()
        If strDept.Trim = "" Then
            Exit Sub
        End If
        strDept = " And DName IN (" & strDept & ")"


        ' The order must still be open (finished 0 or 4) and pass getQueryLimitMID, whose
        ' Mechanic.id reference is renamed to this query's alias m. Only teeth whose ToothKind is
        ' a product of a department linked to the chosen departments are counted.
        strSql = " select DProcedure '工序', count(distinct m.id) '订单份数',count(md.id) '牙齿数量' from mechanic m " _
        & "  join mdetail md on m.id =md.mid  " _
        & "  join (select mid ,Otime,DProcedure ,dname " _
        & "       from mprocedure where Isnull(IsFinished,0) =0 " & strDept & ") aa on aa.mid=m.id " _
        & " where  (finished = 0 Or finished = 4) " & getQueryLimitMID().Replace("Mechanic.id", "m.id") _
        & " And ToothKind in (select PName from DProduct where DID IN (select PID from NewDeptProcedure where NewDid in(select id from newdept Where IsExist<>1 " & strDept & ") ))" _
        & " group by  DProcedure"
        dt = DataS(strSql)
        ' Appends the same 合计 total row as the not-arrived summary.
        If dt.Rows.Count > 0 Then
            Dim drNew As DataRow
            drNew = dt.NewRow
            drNew.Item("工序") = "合计"
            drNew.Item("订单份数") = dt.Compute("Sum([订单份数])", "true")
            drNew.Item("牙齿数量") = dt.Compute("Sum([牙齿数量])", "true")
            dt.Rows.Add(drNew)
        End If
        dgvProduce.DataSource = dt
    End Sub

    ''' <summary>
    ''' Selecting TOP 0 from constant columns gives empty tables that carry only the headers, so
    ''' both lower grids show their columns before any step is clicked. The same call also clears
    ''' them.
    ''' </summary>
    Private Sub InitDetailDgv()
        Dim strSql As String = ""
        Dim dt As New DataTable
        strSql = "select top 0 '' '状态', '' '扫描时间','' '单号','' '盒号', " _
                & " ''  '义齿产品', '' '数量','' '计划出厂时间', " _
                & " ''  '地区','' '业务员','' '医院',''  '医生',''  '患者' "
        dt = DataS(strSql)
        dgvDetail.DataSource = dt

        strSql = "select top 0 '' '大类', '' '产品','' '数量' "
        dt = DataS(strSql)
        dgvTotalCount.DataSource = dt
    End Sub

    ''' <summary>
    ''' Lays out the empty summary grid, then clears and lays out the two lower grids.
    ''' </summary>
    Private Sub InitProduceDgv()
        Dim strSql As String = ""
        Dim dt As New DataTable
        strSql = "select top 0 '' '工序','' '订单份数','' '牙齿数量'"
        dt = DataS(strSql)
        dgvProduce.DataSource = dt
        InitDetailDgv()
    End Sub

    ''' <summary>
    ''' Lists the orders behind one summary step for the tab showing dgvDetail, with the query
    ''' chosen by the radio button. In not-arrived mode, '**' or an empty step means orders never
    ''' scanned anywhere.
    ''' </summary>
    Private Sub getProcedureDetail(ByVal strProcedure As String)
        Dim strSql As String = ""
        Dim dt As New DataTable
        Dim index As Integer = 0
        Dim strDept As String = ""
        Dim strWhere As String = ""

        Dim intWKDays As Integer = 0

        Dim strNoStepTime As String = ""
        Dim strMProcedure As String = ""
        strDept = getDeptStr()
        If strDept.Trim = "" Then
            Exit Sub
        End If
        strDept = " And DName IN (" & strDept & ")"
        If rdbNotArrive.Checked Then
            ' Applies the same RemindDays cutoff as GetNotArriveDetail, read here with DataS
            ' instead of GetFirstRecord, so both queries agree on which orders are late.
            dt = DataS("Select min(RemindDays)  from dept where ID in (select PID from NewDeptProcedure  where newdid in(select id from newdept where IsExist<>1 " & strDept & "))")
            If dt.Rows.Count > 0 Then
                intWKDays = dt.Rows(0).Item(0)
            End If
            strWhere = " And AcceptDate <= DateAdd(Day, " & (0 - (intWKDays - 1)) & ", getdate()) And (finished = 0 Or finished = 4) "
            ' For each order that has no scan at any chosen department and passes the cutoff, this
            ' keeps only its latest mprocedure row (MAX(ID)), which supplies DProcedure and OTime.
            strMProcedure = " select OTime,DProcedure,MID from mprocedure  " _
            & " where id in (select Max(ID) from mprocedure " _
            & "                where mid not in (select mid from mprocedure where 1=1" & strDept & ") " _
            & " group by MID )  " _
            & " And MID in(Select ID from Mechanic where 1=1 " & strWhere & ") "
            strSql = " Select OTime '扫描时间',factureno '单号',BoxNo '盒号', toothkind  '义齿产品', count(Distinct md.id) '数量'," _
            & "DeliverDate '计划出厂时间',  Area  '地区',SendMan '业务员',HName '医院',DName '医生',m.PName '患者',m.id MID" _
            & "  from mechanic m  "
            ' An order joins once for every matching department whose products include its tooth
            ' kind. Example: a crown kind listed under two chosen departments yields two rows per
            ' tooth, and COUNT(DISTINCT md.id) with the GROUP BY below collapses them back to one.
            strSql = strSql _
            & "  join mdetail md on m.id=md.mid  " _
            & "  join dept d on d.ID in(select PID from NewDeptProcedure where  1=1 " & strDept.Replace("DName", "NDName") & " ) " _
            & "               and Isnull(IsExist,0)<>1 And ToothKind in (select PName from DProduct where DID=d.ID ) "
            ' A real step name joins the latest-scan subquery. '' or '**' instead joins a single
            ' dummy row with a null Otime, so the selected OTime column still exists and no rows
            ' are multiplied.
            If strProcedure.Trim <> "" And strProcedure.Trim <> "**" Then
                strSql = strSql & "  join ( " & strMProcedure & " ) p on m.id=p.mid  "
            Else
                strSql = strSql & "  join ( Select null Otime ) p on 1=1 "
            End If

            strSql = strSql & " where 1=1 " & strWhere & getQueryLimitMID().Replace("Mechanic.id", "m.id") & "  "
            ' For '**' or an empty name, the query keeps only orders with no mprocedure row at
            ' all. Any other name must equal the latest step exactly, with quotes doubled.
            If strProcedure.Trim <> "" Then
                If strProcedure.Trim = "**" Then
                    strSql = strSql & " And m.id not in (select mid from mprocedure ) "
                Else
                    strSql = strSql & "  And Isnull(DProcedure,'')='" & strProcedure.Replace("'", "''") & "' "
                End If
            Else
                strSql = strSql & " And m.id not in (select mid from mprocedure ) "
            End If
            strSql = strSql & " group by" _
        & " AcceptTime,Acceptdays,Acceptdate,OTime,factureno,BoxNo,toothkind,DeliverDate,Area,SendMan,HName,DName" _
        & ",m.PName,m.id  "
        Else


            ' In-progress mode lists orders with an unfinished scan at the chosen departments for
            ' this exact step. The dept join matches the department named like the step, so the
            ' tooth kind must be one of that department's products. Rows are sorted by scan time,
            ' hospital, then order number.
            strSql = "Select PTime '组内预交货时间',Otime '扫描时间',factureno '单号',BoxNo '盒号', toothkind  '义齿产品', count(md.id) '数量'," _
                    & "DeliverDate '计划出厂时间',  Area  '地区',SendMan '业务员',HName '医院',DName '医生',PName '患者',m.id MID" _
                    & "  from mechanic m  " _
                    & "  join mdetail md on m.id =md.mid  " _
                    & "  join (select mid ,ETime,Ptime,Otime, DProcedure  " _
                    & " from mprocedure where Isnull(IsFinished,0) =0 " & strDept _
                    & " And Isnull(DProcedure,'') ='" & strProcedure.Replace("'", "''") & "' ) aa on aa.mid=m.id " _
                    & " join dept d on d.name=aa.DProcedure and Isnull(IsExist,0)<>1 And ToothKind in (select PName from DProduct where DID=d.ID ) " _
                    & "  where  (finished = 0 Or finished = 4) " _
                    & getQueryLimitMID().Replace("Mechanic.id", "m.id") _
                    & " group by " _
                    & " ETime,PTime,OTime,factureno,BoxNo,toothkind,DeliverDate,Area,SendMan,HName,DName,PName ,m.id " _
                    & " order by Otime,HName,Factureno "
        End If
        dt = DataS(strSql)
        dgvDetail.DataSource = dt
        ' MID is hidden but stays in the bound table. tsmnuCPro_Click reads it from the current
        ' row to open the order's count dialog.
        dgvDetail.Columns("MID").Visible = False
    End Sub


    ''' <summary>
    ''' Applies exactly the same filters as getProcedureDetail for both modes, but groups by tooth
    ''' kind to fill dgvTotalCount. The category comes from product.kind where the product name
    ''' equals the tooth kind, and teeth are counted distinctly.
    ''' </summary>
    Private Sub toothkindCount(ByVal strProcedure As String)
        Dim dt As New DataTable
        Dim strDept As String = ""
        Dim strWhere As String = ""
        Dim strSql As String = ""
        Dim intWKDays As Decimal = 0

        Dim strNoStepTime As String = ""
        Dim strMProcedure As String = ""
        strDept = getDeptStr()
        If strDept.Trim = "" Then
            Exit Sub
        End If
        strDept = " And DName IN (" & strDept & ")"
        If rdbNotArrive.Checked Then
            dt = DataS("Select min(RemindDays)  from dept where ID in (select PID from NewDeptProcedure  where newdid in(select id from newdept where IsExist<>1 " & strDept & "))")
            If dt.Rows.Count > 0 Then
                intWKDays = dt.Rows(0).Item(0)
            End If
            ' intWKDays is Decimal here, so the offset prints as a plain number, for example 3
            ' gives -2, matching the integer form used in the other queries.
            strWhere = " And AcceptDate <= DateAdd(Day, " & (-(intWKDays - 1)) & ", getdate()) And (finished = 0 Or finished = 4) "
            strMProcedure = " select OTime,DProcedure,MID from mprocedure  " _
            & " where id in (select Max(ID) from mprocedure " _
            & "                where mid not in (select mid from mprocedure where 1=1" & strDept & ") " _
            & " group by MID )  " _
            & " And MID in(Select ID from Mechanic where 1=1 " & strWhere & ") "
            strSql = " Select (select p.kind from product p Where p.name=toothkind) '大类', md.toothkind '产品',count(distinct md.id) '数量' " _
            & " from mechanic m  "
            strSql = strSql _
            & "  join mdetail md on m.id=md.mid  " _
            & "  join dept d on d.ID in(select PID from NewDeptProcedure where  1=1 " & strDept.Replace("DName", "NDName") & " ) " _
            & "               and Isnull(IsExist,0)<>1 And ToothKind in (select PName from DProduct where DID=d.ID ) "
            ' Same dummy-join rule as in getProcedureDetail: only a real step name joins the
            ' latest-scan rows.
            If strProcedure.Trim <> "" And strProcedure.Trim <> "**" Then
                strSql = strSql & "  join ( " & strMProcedure & " ) p on m.id=p.mid  "
            Else
                strSql = strSql & "  join ( Select null Otime ) p on 1=1 "
            End If

            strSql = strSql & " where 1=1 " & strWhere & getQueryLimitMID().Replace("Mechanic.id", "m.id") & "  "
            If strProcedure.Trim <> "" Then
                If strProcedure.Trim = "**" Then
                    strSql = strSql & " And m.id not in (select mid from mprocedure ) "
                Else
                    strSql = strSql & "  And Isnull(DProcedure,'')='" & strProcedure.Replace("'", "''") & "' "
                End If
            Else
                strSql = strSql & " And m.id not in (select mid from mprocedure ) "
            End If
            ' The result has one row per tooth kind. A kind with no product row gets a null 大类.
            strSql = strSql & " group by" _
        & " md.toothkind  "
        Else
            strSql = "  Select (select p.kind from product p Where p.name=toothkind) '大类', md.toothkind '产品',count(distinct md.id) '数量' " _
                            & " from mechanic m  " _
                            & "  join mdetail md on m.id =md.mid  " _
                            & "  join (select mid ,ETime,Ptime,Otime, DProcedure  " _
                            & " from mprocedure where Isnull(IsFinished,0) =0 " & strDept _
                            & " And Isnull(DProcedure,'') ='" & strProcedure.Replace("'", "''") & "' ) aa on aa.mid=m.id " _
                            & " join dept d on d.name=aa.DProcedure and Isnull(IsExist,0)<>1 And ToothKind in (select PName from DProduct where DID=d.ID ) " _
                            & "  where  (finished = 0 Or finished = 4) " _
                            & getQueryLimitMID().Replace("Mechanic.id", "m.id") _
                            & " group by" _
                            & "   md.toothkind "
        End If
        dt = DataS(strSql)
        dgvTotalCount.DataSource = dt
    End Sub

    Private Sub btnOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOutput.Click
        Try

            ' Exports only dgvDetail, the order list, not the summary or the tooth-kind totals.
            ExcelOutToExcel(dgvDetail)

        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            Call WriteErrLogFile("frmDeptCondition", "btnOutput_Click", Err.Description)
            Exit Sub
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            Call WriteErrLogFile("frmDeptCondition", "btnClose_Click", Err.Description)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Shared reload for both radio buttons, and also called from the tree's AfterCheck and the
    ''' timer. It rebuilds the summary for the current mode and empties the lower grids.
    ''' </summary>
    Private Sub rdbNotArrive_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbNotArrive.CheckedChanged, rdbDoing.CheckedChanged
        Try
            ' Switching radios raises CheckedChanged twice, once on each button. Skipping the
            ' button that just became unchecked keeps it to one reload. Calls from the tree or
            ' timer do not pass this type test, so they always reload.
            If sender.GetType.ToString = "System.Windows.Forms.RadioButton" Then
                If Not CType(sender, RadioButton).Checked Then Exit Sub
            End If

            If rdbNotArrive.Checked Then
                GetNotArriveDetail()
            ElseIf rdbDoing.Checked Then
                GetDoingDetail()
            End If
            ' The lower grids are cleared because the step row they were drawn from may no longer
            ' exist in the new summary.
            InitDetailDgv()

        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            Call WriteErrLogFile("frmDeptCondition", "rdbNotArrive_CheckedChanged", Err.Description)
            Exit Sub
        End Try
    End Sub

    Private Sub tvDept_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvDept.AfterCheck
        Try
            ' Every check or uncheck, including the one made in getDept, reloads the summary for
            ' the new department set.
            rdbNotArrive_CheckedChanged(sender, e)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            Call WriteErrLogFile("frmDeptCondition", "tvDept_AfterCheck", Err.Description)
            Exit Sub
        End Try
    End Sub

    Private Sub tvDept_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvDept.AfterSelect

    End Sub

    Private Sub dgvProduce_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvProduce.CellClick
        Try
            ' The guards skip clicks with no current row or with a null or DBNull step cell.
            If IsNothing(dgvProduce.CurrentRow) Then Exit Sub
            If IsNothing(dgvProduce.CurrentRow.Cells("工序").Value) Then Exit Sub
            If IsDBNull(dgvProduce.CurrentRow.Cells("工序").Value) Then Exit Sub
            ' Tab 0 shows the order list, and any other tab shows the per-tooth-kind totals for
            ' the same step.
            If TabControl1.SelectedIndex = 0 Then
                Call getProcedureDetail(dgvProduce.CurrentRow.Cells("工序").Value)
            Else
                Call toothkindCount(dgvProduce.CurrentRow.Cells("工序").Value)
            End If

        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            Call WriteErrLogFile("frmDeptCondition", "dgvProduce_CellClick", Err.Description)
            Exit Sub
        End Try
    End Sub

    Private Sub dgvProduce_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvProduce.CellContentClick

    End Sub

    Private Sub dgvDetail_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetail.CellContentClick

    End Sub

    Private Sub tmrInit_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrInit.Tick
        Try
            ' Each tick reruns the summary for whichever mode is selected.
            rdbNotArrive_CheckedChanged(sender, e)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            Call WriteErrLogFile("frmDeptCondition", "tmrInit_Tick", Err.Description)
            Exit Sub
        End Try
    End Sub

    Private Sub dgvProduce_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvProduce.CellMouseClick

    End Sub

    ''' <summary>
    ''' Opens the double-clicked order in the shared frmInputInfo window.
    ''' </summary>
    Private Sub dgvDetail_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvDetail.DoubleClick
        Try
            If IsNothing(dgvDetail.CurrentRow) Then Exit Sub
            ' Nothing opens when the row has no order number or when the first character of
            ' gUserPurview is 0.
            If IsDBNull(dgvDetail.CurrentRow.Cells("单号").Value) Or dgvDetail.CurrentRow.Cells("单号").Value Is Nothing Or gUserPurview.Substring(0, 1) = 0 Then Exit Sub
            ' The grid is disabled while the order loads, so repeated double-clicks cannot start a
            ' second load. It is re-enabled on both the success and the error path.
            dgvDetail.Enabled = False
            ' blnInputInfo tracks whether the single shared frmInputInfo instance has been
            ' created. Later double-clicks reuse it as an MDI child of g_frmMain.
            If Not blnInputInfo Then
                blnInputInfo = True
                g_frmInputInfo = New frmInputInfo
                g_frmInputInfo.MdiParent = g_frmMain
                g_frmInputInfo.Show()
            End If

            ShowChildform(g_frmInputInfo)
            ' The form is cleared first, then the order number is put in txtID, and only then is
            ' readInfo(0) called.
            g_frmInputInfo.clsAll()
            g_frmInputInfo.txtID.Text = dgvDetail.CurrentRow.Cells("单号").Value
            g_frmInputInfo.readInfo(0)
            Call ActiveFNO()
            dgvDetail.Enabled = True
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            Call WriteErrLogFile("frmDeptCondition", "dgvDetail_DoubleClick", Err.Description)
            dgvDetail.Enabled = True
            Exit Sub
        End Try
    End Sub

    Private Sub ContextMenuStrip1_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' SourceControl is the control the menu was opened over. It is remembered in Dgv for the
        ' menu item's handler.
        Dgv = CType(sender, ContextMenuStrip).SourceControl
    End Sub

    Private Sub tsmnuCPro_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmnuCPro.Click
        Try
            If IsNothing(Dgv.CurrentRow) Then Exit Sub
            If IsNothing(Dgv.CurrentRow.Cells("MID").Value) Then Exit Sub
            If IsDBNull(Dgv.CurrentRow.Cells("MID").Value) Then Exit Sub
            ' Opens a modal frmNewControl seeded with the order's MID through getReCount, and
            ' disposes it once it closes.
            Dim f As New frmNewControl
            f.getReCount(Dgv.CurrentRow.Cells("MID").Value)
            f.ShowDialog()
            f.Dispose()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            Call WriteErrLogFile("frmDeptCondition", "tsmnuCPro_Click", Err.Description)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Switching tabs reruns the query for the currently selected summary row, so the newly shown
    ''' tab reflects the same step. The guards match those in dgvProduce_CellClick.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Try
            If IsNothing(dgvProduce.CurrentRow) Then Exit Sub
            If IsNothing(dgvProduce.CurrentRow.Cells("工序").Value) Then Exit Sub
            If IsDBNull(dgvProduce.CurrentRow.Cells("工序").Value) Then Exit Sub
            If TabControl1.SelectedIndex = 0 Then
                Call getProcedureDetail(dgvProduce.CurrentRow.Cells("工序").Value)
            Else
                Call toothkindCount(dgvProduce.CurrentRow.Cells("工序").Value)
            End If

        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            Call WriteErrLogFile("frmDeptCondition", "TabControl1_SelectedIndexChanged", Err.Description)
            Exit Sub
        End Try
    End Sub
End Class
