''' <summary>
''' A form that lists equipment by maintenance status in one grid: items due within the coming week,
''' items past their due date, and items with no plan of State 1. Each of three radio buttons, once
''' checked, calls its own query builder. Each builder clears the grid, runs SQL through
''' GetDataResult and binds the first table, or binds an empty result with the same headings when
''' nothing matches. Loading checks the first button, so the due-soon list is what appears first.
''' Closing resets the shared flag blnfrmKeeperWarning to False, and every handler reports errors by
''' message box and WriteErrLogFile.
''' </summary>
Public Class frmKeeperWarning

    Private Sub frmKeeperWarning_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            blnfrmKeeperWarning = False
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmKeeperWarning", "frmKeeperWarning_FormClosed", Err.Description)
        End Try
    End Sub

    Private Sub frmKeeperWarning_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' When the button is not already checked, setting Checked raises
            ' RbtNeedKeeper_CheckedChanged, which fills the grid; otherwise nothing loads here.
            Me.RbtNeedKeeper.Checked = True
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmKeeperWarning", "frmKeeperWarning_Load", Err.Description)
        End Try
    End Sub

    Private Sub RbtNeedKeeper_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RbtNeedKeeper.CheckedChanged
        Try
            ' CheckedChanged also fires on the button that loses its check when another in the
            ' group is chosen, so the test keeps the query to the newly selected list.
            If Me.RbtNeedKeeper.Checked = True Then
                Call GetEquipList_NeedKeeper()
            End If
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmKeeperWarning", "RbtNeedKeeper_CheckedChanged", Err.Description)
        End Try
    End Sub

    Private Sub RbtUnKeeper_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RbtUnKeeper.CheckedChanged
        Try
            If Me.RbtUnKeeper.Checked = True Then
                Call GetEquipLsit_UnKeeper()
            End If
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmKeeperWarning", "RbtUnKeeper_CheckedChanged", Err.Description)
        End Try
    End Sub

    Private Sub RbtHasNoPlan_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RbtHasNoPlan.CheckedChanged
        Try
            If Me.RbtHasNoPlan.Checked = True Then
                Call GetEquipList_HasNoPlan()

            End If
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmKeeperWarning", "RbtHasNoPlan_CheckedChanged", Err.Description)
        End Try
    End Sub
    ''' <summary>
    ''' 获取近期需要保养的设备
    ''' </summary>
    Private Sub GetEquipList_NeedKeeper()
        Dim SqlStr As String
        Dim tmpDataSet As DataSet = New DataSet
        ' Clearing the binding first drops the old column set, since the lists differ in width:
        ' eleven columns for the plan lists and nine for the no-plan list.
        Me.Dgv_Result.DataSource = Nothing
        ' The Chinese aliases become the grid's column headings.
        SqlStr = "select BD.BarCode AS 设备条码,PK.Name AS 设备大类,PJ.Name AS 设备名称,PJ.Type AS 设备型号,"
        SqlStr = SqlStr & " CASE ED.IsUse WHEN 0 THEN '备用' WHEN 1 THEN '使用' END AS '设备状态',"
        SqlStr = SqlStr & " " & vbTab & "CASE ED.State WHEN 0 THEN '正常' WHEN 1 THEN '维修' WHEN 99 THEN '其他' END AS '是否正常',"
        SqlStr = SqlStr & " E.Dept AS 归还领用部门," & vbTab & "E.OtherName AS 负责人,CONVERT(VARCHAR(24),KPD.NextKPDate,23) AS 下次保养时间,"
        ' MAX(IOR.ID) is an unnamed eleventh column at index 10, which is hidden once the rows are
        ' bound.
        SqlStr = SqlStr & " (SELECT OtherName FROM Employ WHERE ID = KP.EID) AS 保养负责人,MAX(IOR.ID)"
        SqlStr = SqlStr & " FROM EquipKPDetail KPD LEFT JOIN EquipDetail ED ON ED.ID = KPD.EquipID"
        SqlStr = SqlStr & " LEFT JOIN BDetail BD ON BD.ID = ED.BDetailID LEFT JOIN EquipKeeperPlan KP ON KP.ID= KPD.KPID"
        SqlStr = SqlStr & " LEFT JOIN PJ ON PJ.ID = ED.PJID LEFT JOIN PJKinds PK ON PK.ID = PJ.Kindid"
        SqlStr = SqlStr & " LEFT JOIN EquipIODetail IOD ON IOD.EquipID = ED.ID LEFT JOIN EquipIORecord IOR ON IOR.ID = IOD.IORecordID"
        SqlStr = SqlStr & " LEFT JOIN Employ E ON E.ID = IOR.EID"
        ' The window runs from today at 00:00:00 to seven days ahead at 23:59:59, both formatted
        ' by getDateAndTime and embedded as string literals. An item due in three days is listed,
        ' and one due in eight days is not. Only plans with State 1 and equipment whose IsUse is
        ' not 2 are included.
        SqlStr = SqlStr & " WHERE KP.State = 1 And ED.IsUse <> 2 AND KPD.NextKPDate BETWEEN '" _
        & getDateAndTime(9, (Date.Now.ToShortDateString & " 00:00:00"), MoveDirectionType.Yesterday) _
        & "' AND '" & getDateAndTime(9, (Date.Now.AddDays(7).ToShortDateString & " 23:59:59"), MoveDirectionType.Yesterday) & "'"
        ' Only the latest in/out record of each item is joined, so the holder shown is the
        ' current one.
        SqlStr = SqlStr & " AND (IOR.ID IS NULL OR IOR.ID = (SELECT MAX(IOR2.ID) FROM EquipIODetail IOD2 JOIN EquipIORecord IOR2 ON IOR2.ID = IOD2.IORecordID WHERE IOD2.EquipID = ED.ID))"
        ' The grouping merges duplicate rows produced by the joins. KP.EID is grouped so that the
        ' subquery on it is valid alongside MAX.
        SqlStr = SqlStr & " GROUP BY BD.BarCode,PK.Name,PJ.Name,PJ.Type,ED.IsUse,ED.State,E.Dept,E.OtherName,KPD.NextKPDate,KP.EID"

        tmpDataSet = GetDataResult(SqlStr)
        ' Rows are bound only when the query returns at least one. Index 10 is the MAX(IOR.ID)
        ' column, which is hidden.
        If Not IsDBNull(tmpDataSet) And tmpDataSet.Tables.Count > 0 And tmpDataSet.Tables(0).Rows.Count > 0 Then
            Me.Dgv_Result.DataSource = tmpDataSet.Tables(0)
            Me.Dgv_Result.Columns(10).Visible = False
        Else
            ' TOP 0 returns no rows but the same ten headings, so an empty result still shows a
            ' labelled grid without the hidden eleventh column.
            SqlStr = "select top 0 ''设备条码,''设备大类,''设备名称,''设备型号,''设备状态,''是否正常,''归还领用部门,''负责人,''下次保养时间,''保养负责人"
            tmpDataSet = GetDataResult(SqlStr)
            Me.Dgv_Result.DataSource = tmpDataSet.Tables(0)
        End If
        tmpDataSet.Dispose()

    End Sub
    ''' <summary>
    ''' 获取到期没保养的设备
    ''' </summary>
    Private Sub GetEquipLsit_UnKeeper()
        Dim SqlStr As String
        Dim tmpDataSet As DataSet = New DataSet
        Me.Dgv_Result.DataSource = Nothing

        SqlStr = "select BD.BarCode AS 设备条码,PK.Name AS 设备大类,PJ.Name AS 设备名称,PJ.Type AS 设备型号,"
        SqlStr = SqlStr & " CASE ED.IsUse WHEN 0 THEN '备用' WHEN 1 THEN '使用' END AS '设备状态',"
        SqlStr = SqlStr & " " & vbTab & "CASE ED.State WHEN 0 THEN '正常' WHEN 1 THEN '维修' WHEN 99 THEN '其他' END AS '是否正常',"
        SqlStr = SqlStr & " E.Dept AS 归还领用部门," & vbTab & "E.OtherName AS 负责人,CONVERT(VARCHAR(24),KPD.NextKPDate,23) AS 下次保养时间,"
        SqlStr = SqlStr & " (SELECT OtherName FROM Employ WHERE ID = KP.EID) AS 保养负责人,MAX(IOR.ID)"
        SqlStr = SqlStr & " FROM EquipKPDetail KPD LEFT JOIN EquipDetail ED ON ED.ID = KPD.EquipID"
        SqlStr = SqlStr & " LEFT JOIN BDetail BD ON BD.ID = ED.BDetailID LEFT JOIN EquipKeeperPlan KP ON KP.ID= KPD.KPID"
        SqlStr = SqlStr & " LEFT JOIN PJ ON PJ.ID = ED.PJID LEFT JOIN PJKinds PK ON PK.ID = PJ.Kindid"
        SqlStr = SqlStr & " LEFT JOIN EquipIODetail IOD ON IOD.EquipID = ED.ID LEFT JOIN EquipIORecord IOR ON IOR.ID = IOD.IORecordID"
        SqlStr = SqlStr & " LEFT JOIN Employ E ON E.ID = IOR.EID"
        ' The bound is strictly before today at 00:00:00. An item due today is therefore left out
        ' here and appears in the due-soon list, whose window starts at that same instant.
        SqlStr = SqlStr & " WHERE KP.State = 1 And ED.IsUse <> 2 AND KPD.NextKPDate < '" _
        & getDateAndTime(9, (Date.Now.ToShortDateString & " 00:00:00"), MoveDirectionType.Yesterday) & "'"
        ' As in the due-soon query, only each item's latest in/out record is kept.
        SqlStr = SqlStr & " AND (IOR.ID IS NULL OR IOR.ID = (SELECT MAX(IOR2.ID) FROM EquipIODetail IOD2 JOIN EquipIORecord IOR2 ON IOR2.ID = IOD2.IORecordID WHERE IOD2.EquipID = ED.ID))"
        SqlStr = SqlStr & " GROUP BY BD.BarCode,PK.Name,PJ.Name,PJ.Type,ED.IsUse,ED.State,E.Dept,E.OtherName,KPD.NextKPDate,KP.EID"
        tmpDataSet = GetDataResult(SqlStr)
        If Not IsDBNull(tmpDataSet) And tmpDataSet.Tables.Count > 0 And tmpDataSet.Tables(0).Rows.Count > 0 Then
            Me.Dgv_Result.DataSource = tmpDataSet.Tables(0)
            ' Column 10 is again the aggregate record-ID column.
            Me.Dgv_Result.Columns(10).Visible = False
        Else
            SqlStr = "select top 0 ''设备条码,''设备大类,''设备名称,''设备型号,''设备状态,''是否正常,''归还领用部门,''负责人,''下次保养时间,''保养负责人"
            tmpDataSet = GetDataResult(SqlStr)
            Me.Dgv_Result.DataSource = tmpDataSet.Tables(0)
        End If
        tmpDataSet.Dispose()

    End Sub
    ''' <summary>
    ''' 获取没有保养计划的设备
    ''' </summary>
    Private Sub GetEquipList_HasNoPlan()
        Dim SqlStr As String
        Dim tmpDataSet As DataSet = New DataSet
        Me.Dgv_Result.DataSource = Nothing

        SqlStr = "select BarCode as 设备条码,PK.Name as 设备大类,PJ.Name as 设备名称,PJ.Type as 设备型号,"
        SqlStr = SqlStr & " case IsUse when 0 then '备用' when 1 then '使用' end as 设备状态,"
        SqlStr = SqlStr & " case State when 0 then '正常' when 1 then '维修' when 99 then '其他' end as 是否正常,"
        ' ISNULL turns a missing holder into an empty string, so equipment never issued shows
        ' blanks rather than nulls. Max(ior.id) becomes column 8.
        SqlStr = SqlStr & " isnull(E.Dept,'') as 归还领用部门,isnull(E.OtherName,'') as 负责人,Max(ior.id)"
        SqlStr = SqlStr & " from EquipDetail ED Left join PJ on pj.id = ed.pjid"
        SqlStr = SqlStr & " left join pjkinds pk on pk.id = pj.kindid"
        SqlStr = SqlStr & " left join equipiodetail iod on iod.equipid = ed.id"
        SqlStr = SqlStr & " left join equipiorecord ior on ior.id = iod.iorecordid"
        SqlStr = SqlStr & " left join employ e on e.id = ior.eid"
        ' Equipment is excluded if any EquipKPdetail row links it to a plan with State 1. An item
        ' whose only plans have another state still appears here.
        SqlStr = SqlStr & " where not exists (select EquipID from EquipKPdetail kpd where exists (select id from equipkeeperplan where id = kpd.kpid and state =1) and ED.ID = EquipID)"
        ' As in the other two lists, equipment whose IsUse is 2 is left out.
        SqlStr = SqlStr & " and ED.IsUse <> 2"
        SqlStr = SqlStr & " and (ior.id is null or ior.id = (select max(ior2.id) from equipiodetail iod2 join equipiorecord ior2 on ior2.id = iod2.iorecordid where iod2.equipid = ed.id))"
        ' The grouping leaves out any date or plan field, so each item yields one row per holder.
        SqlStr = SqlStr & " group by BarCode,PK.Name,PJ.Name,PJ.Type,IsUse,State,E.Dept,E.OtherName"
        tmpDataSet = GetDataResult(SqlStr)
        If Not IsDBNull(tmpDataSet) And tmpDataSet.Tables.Count > 0 And tmpDataSet.Tables(0).Rows.Count > 0 Then
            Me.Dgv_Result.DataSource = tmpDataSet.Tables(0)
            ' Index 8 is the Max(ior.id) column, which is hidden from view.
            Me.Dgv_Result.Columns(8).Visible = False
        Else
            ' Eight empty headings match this list, which has no maintenance date or
            ' maintenance-person columns.
            SqlStr = "select top 0 ''设备条码,''设备大类,''设备名称,''设备型号,''设备状态,''是否正常,''归还领用部门,''负责人"
            tmpDataSet = GetDataResult(SqlStr)
            Me.Dgv_Result.DataSource = tmpDataSet.Tables(0)
        End If
        tmpDataSet.Dispose()
    End Sub
End Class
