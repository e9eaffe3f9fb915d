Imports ZedGraph

Partial Public Class frmNewProcess
    Inherits System.Windows.Forms.Form

#Region "清空"
    'intKind=0 全部清空（员工、审核人、订单）；1 只清空订单
    Private Sub ClsAll(ByVal intKind As Integer)
        ClsFno(intKind)
        If intKind = 0 Then
            txtEID.Clear()
            txtEName.Clear()
            txtOldID.Clear()
            ' Zeroing EID and DID makes GetEmployProcess and saveProcess treat the employee as
            ' absent until getEmp finds one again.
            EID = 0
            DID = 0
            chklstProcess.Items.Clear()
            txtEID.Focus()
        End If
    End Sub

    '清空扫描的订单
    Private Sub ClsFno(ByVal intKind As Integer)
        ' These four lists run in parallel: index i in listOk, lstFactureNO, lstMID and
        ' lstMIDLastTime belongs to the same order, so they are cleared together and AddFNo adds
        ' to all four together.
        listOk.Clear()
        lstFactureNO.Clear()
        lstMID.Clear()
        lstMIDLastTime.Clear()
        dgwDetail.Rows.Clear()
        dgwOrder.DataSource = Nothing
        txtFactureNO.Clear()
        lblCustomInfo.Text = ""
        Label7.Text = "共0份订单"
    End Sub
#End Region

#Region "员工与工序"
    '按员工编号取员工姓名、ID 和部门ID
    Private Sub getEmp()
        ' Matches the employee code against Name among staff still employed. DID is the ID of the
        ' first NewDept row that is not deleted and whose DName equals the employee's Dept, or 0
        ' when none matches.
        Dim dt As DataTable = ParamTable("select e.ID,Isnull(e.OtherName,'') OtherName,Isnull((select top 1 ID from NewDept where DName=e.Dept and Isnull(IsExist,0)<>1),0) DID from Employ e where e.Name=@p0 and Worked='在职'", Trim(txtEID.Text))
        If dt.Rows.Count > 0 Then
            EID = dt.Rows(0)("ID")
            DID = dt.Rows(0)("DID")
            txtEName.Text = dt.Rows(0)("OtherName")
        Else
            ' With no match all three are reset, so the previous employee is not kept.
            EID = 0
            DID = 0
            txtEName.Text = ""
        End If
    End Sub

    '员工可做的工序；员工不存在时返回 False
    Private Function GetEmployProcess() As Boolean
        ' The list is cleared before the existence check, so an unknown employee leaves the list
        ' empty.
        chklstProcess.Items.Clear()
        If EID <= 0 Then
            MsgBox("员工编号【" & txtEID.Text & "】不存在！")
            Return False
        End If
        ' Lists only the processes linked to this employee that are not marked deleted, in their
        ' DOrder sequence.
        For Each dr As DataRow In ParamTable("select d.Name from EmployProduce ep join Dept d on d.ID=ep.PID where ep.EID=@p0 and Isnull(d.IsExist,0)<>1 order by d.DOrder", EID).Rows
            chklstProcess.Items.Add(dr(0) & "")
        Next
        ' When the employee has exactly one process it is checked at once, so orders can be
        ' scanned straight away.
        If chklstProcess.Items.Count = 1 Then chklstProcess.SetItemChecked(0, True)
        Return True
    End Function

    '扫描的是工序编码（工序ID或名称）时选中对应工序
    Private Sub SetchklstChecked(ByVal strCode As String)
        ' A numeric code is looked up as a Dept ID and replaced by that Dept's name. If no row
        ' matches, or the code is not numeric, the scanned text itself is compared with the item
        ' names.
        Dim strName As String = strCode
        If IsNumeric(strCode) Then
            Dim dt As DataTable = ParamTable("select Name from Dept where ID=@p0", CInt(strCode))
            If dt.Rows.Count > 0 Then strName = dt.Rows(0)(0) & ""
        End If
        For i As Integer = 0 To chklstProcess.Items.Count - 1
            ' Every item is set, not only the match, so after a scan just the matching process
            ' stays checked, or none if no name matches.
            chklstProcess.SetItemChecked(i, chklstProcess.Items(i).ToString = strName)
        Next
        txtFactureNO.Clear()
    End Sub
#End Region

#Region "订单"
    '加入一份订单
    Private Sub AddFNo(ByVal strFNo As String)
        ' Cancelled orders are filtered out, so they are reported as not existing.
        Dim dt As DataTable = ParamTable("select ID,Isnull(BoxNo,'') BoxNo,Isnull(HName,'') HName,Isnull(DName,'') DName,Isnull(Remark,'') Remark,AcceptDate,DeliverDate," & _
            "Isnull(Finished,0) Finished,Isnull(TryState,0) TryState,Isnull(ReDoProcedure,'') ReDoProcedure from Mechanic where FactureNo=@p0 and Isnull(IsCancel,0)<>1", strFNo)
        ' The box is cleared before any early exit, so it is empty for the next scan whatever the
        ' outcome.
        txtFactureNO.Clear()
        If dt.Rows.Count = 0 Then
            MsgBox("订单号【" & strFNo & "】不存在！")
            Exit Sub
        End If
        Dim dr As DataRow = dt.Rows(0)
        Dim intMID As Integer = dr("ID")
        ' An order that is already in the list is ignored without a message.
        If lstMID.IndexOf(intMID) >= 0 Then Exit Sub
        '工序已完成且不是再做、重做或数量不足的，不能再次扫描
        For Each strProcedure As String In chklstProcess.CheckedItems
            ' The scan is blocked only when a finished record exists for this process and none of
            ' the three open conditions applies: no pending redo-after-undo, no pending internal
            ' redo, and the teeth counted already cover every tooth. Any one open condition allows
            ' a rescan. NowTable adds the Temp prefix when OpenTemp was set at load.
            If ParamTable("select ID from " & NowTable & "MProcedure where MID=@p0 and DProcedure=@p1 and IsFinished=1", intMID, strProcedure).Rows.Count > 0 _
                AndAlso Not cheReBackDo(intMID, strProcedure) AndAlso Not cheReDo(intMID, strProcedure, 0) AndAlso cheMddetailCount(intMID, strProcedure) Then
                MsgBox("订单号【" & strFNo & "】的工序【" & strProcedure & "】已经完成，不能再次扫描！")
                Exit Sub
            End If
        Next
        Dim fno As New FNOContent
        fno.FNO = intMID
        ' The start and end times both begin as the scan time.
        fno.dateS = Now
        fno.dateE = Now
        fno.Remark = ""
        fno.intFinish = dr("Finished")
        fno.intTryState = dr("TryState")
        fno.strReDoProcedure = dr("ReDoProcedure")
        fno.strHName = dr("HName")
        fno.strDName = dr("DName")
        fno.listReason = New ArrayList
        fno.listToothKind = New ArrayList
        listOk.Add(fno)
        lstFactureNO.Add(strFNo)
        lstMID.Add(intMID)
        ' Stores the latest MProcedure ID as it is at scan time. SaveBeforeJudgeLastTime reads it
        ' again at save to find orders that were scanned elsewhere in between.
        lstMIDLastTime.Add(Val(GetFirstRecord("select max(ID) from MProcedure where MID=" & intMID, 1, 0)))
        ' Adds one grid row for each product kind of the order. For example, three teeth of one
        ' kind and one of another give two rows, with Num 3 and 1.
        For Each drDetail As DataRow In ParamTable("select ToothKind,Isnull(max(Color),'') Color,count(ID) Num from MDetail where MID=@p0 group by ToothKind", intMID).Rows
            Dim n As Integer = dgwDetail.Rows.Add()
            With dgwDetail.Rows(n)
                .Cells("DataGridViewTextBoxColumn4").Value = strFNo
                .Cells("盒号").Value = dr("BoxNo")
                .Cells("DataGridViewTextBoxColumn5").Value = dr("HName")
                .Cells("Column7").Value = dr("DName")
                .Cells("DataGridViewTextBoxColumn6").Value = drDetail("ToothKind")
                .Cells("牙位").Value = Create_OutBmp(intMID, drDetail("ToothKind") & "")
                .Cells("DataGridViewTextBoxColumn8").Value = drDetail("Color")
                .Cells("DataGridViewTextBoxColumn9").Value = drDetail("Num")
                .Cells("MID").Value = intMID
            End With
        Next
        ' The count comes from lstFactureNO, which repeated scans never reach, so it equals the
        ' number of distinct orders.
        Label7.Text = "共" & lstFactureNO.Count & "份订单"
        ' The order grid and the info label show only the order added last.
        GetMIDMprocedure(intMID)
        getMIDRemark(intMID)
    End Sub

    '订单的工序记录
    Private Sub GetMIDMprocedure(ByVal intMID As Integer)
        dgwOrder.DataSource = frmNewControl.GetProcedureRecord(intMID, "")
    End Sub

    '订单的客户、产品和备注
    Private Sub getMIDRemark(ByVal intMID As Integer)
        Dim dt As DataTable = ParamTable("select Isnull(HName,'') HName,Isnull(PName,'') PName,Isnull(Remark,'') Remark from Mechanic where ID=@p0", intMID)
        If dt.Rows.Count = 0 Then Exit Sub
        Dim strPro As String = ""
        For Each dr As DataRow In ParamTable("select ToothKind,count(ID) from MDetail where MID=@p0 group by ToothKind", intMID).Rows
            ' Builds text such as "A3个，B1个" for kind A with 3 teeth and kind B with 1. The
            ' separator is skipped before the first entry.
            strPro &= IIf(strPro = "", "", "，") & dr(0) & dr(1) & "个"
        Next
        lblCustomInfo.Text = "医院：" & dt.Rows(0)("HName") & "  患者：" & dt.Rows(0)("PName") & vbCrLf & "产品：" & strPro & vbCrLf & "备注：" & dt.Rows(0)("Remark")
    End Sub

    '保存前检查：订单加入后又在别的部门扫描过的，返回这些订单号（逗号分隔）
    Private Function SaveBeforeJudgeLastTime() As String
        Dim strFNo As String = ""
        For i As Integer = 0 To lstMID.Count - 1
            ' Any change in the latest ID flags the order. The result is an empty string when no
            ' order changed.
            If Val(GetFirstRecord("select max(ID) from MProcedure where MID=" & lstMID(i), 1, 0)) <> lstMIDLastTime(i) Then
                strFNo &= IIf(strFNo = "", "", ",") & lstFactureNO(i)
            End If
        Next
        Return strFNo
    End Function
#End Region

#Region "保存"
    '按勾选的工序保存
    Private Function saveProcess() As Boolean
        If EID <= 0 Or txtEName.Text = "" Then
            MsgBox("请输入员工编号！")
            txtEID.Focus()
            Return False
        End If
        If lstFactureNO.Count <= 0 Then
            MsgBox("请输入订单号码！")
            txtFactureNO.Focus()
            Return False
        End If
        If chklstProcess.CheckedItems.Count <= 0 Then
            MsgBox("请至少选择一个工序！")
            Return False
        End If
        ' The check runs before SetUpDownCondition, so the upper/lower filters are set even when
        ' the save is then refused.
        Dim strMID As String = SaveBeforeJudgeLastTime()
        SetUpDownCondition()
        If strMID <> "" Then
            MsgBox("订单号" & strMID & "已经在其它部门进行扫描，请重新扫描这份订单！")
            Return False
        End If
        For Each strProcedure As String In chklstProcess.CheckedItems
            ' Resolves each checked name back to its Dept ID, which is 0 when no live Dept has
            ' that name. The loop returns at the first process whose save fails, which skips the
            ' rest, the log and the reset.
            Dim intPID As Integer = Val(GetFirstRecord("select ID from Dept where Name='" & Replace(strProcedure, "'", "''") & "' and Isnull(IsExist,0)<>1", 1, 0))
            If Not saveProcess(strProcedure, intPID, DID, EID) Then Return False
        Next
        ' The log is written as kind 1 (completed) only after every checked process has saved.
        InsertMprocedureLog(1)
        showMSG("保存成功！", msgStyle.sysOK)
        ' Kind 1 keeps the employee and the process list so the next batch can be scanned for the
        ' same person. The chart is then redrawn with the new counts.
        ClsAll(1)
        UpdateChart()
        Return True
    End Function

    '扫描记录写入操作日志：0 收模，1 完成
    Private Sub InsertMprocedureLog(ByVal intKind As Integer)
        ' Nothing is logged when no orders are listed.
        If lstFactureNO.Count = 0 Then Exit Sub
        Dim strProcedure As String = ""
        For Each strItem As String In chklstProcess.CheckedItems
            strProcedure &= IIf(strProcedure = "", "", ",") & strItem
        Next
        ' The log detail joins the employee, assessor, processes and order numbers.
        ' ToArray(GetType(String)) needs every element of lstFactureNO to be a String.
        SaveOperatLog("流程扫描", IIf(intKind = 0, "接收", "完成"), "员工：" & txtEName.Text & "；审核人：" & txtAssessorName.Text & "；工序：" & strProcedure & "；订单：" & String.Join(",", lstFactureNO.ToArray(GetType(String))))
    End Sub

    '按工序自动登记订单各产品的材料
    Private Sub AutoWriteM(ByVal lstMIDs As ArrayList)
        For Each intMID As Integer In lstMIDs
            For Each dr As DataRow In ParamTable("select ToothKind,Isnull(max(Material),'') Material,Isnull(max(Color),'') Color,count(ID) Num from MDetail where MID=@p0 group by ToothKind", intMID).Rows
                ' Writes one CertificateMaterial row for each product kind, using the max Material
                ' and Color within that kind. The department is the assessor's department from
                ' txtDept, and the operator is the current employee.
                ParamExecute("insert into CertificateMaterial (MID,Product,Material,Color,MCount,Dept,Operator,OTime) values (@p0,@p1,@p2,@p3,@p4,@p5,@p6,getdate())",
                             intMID, dr("ToothKind") & "", dr("Material"), dr("Color"), dr("Num"), Trim(txtDept.Text), txtEName.Text)
            Next
        Next
    End Sub

    '前牙（1-3）和后牙（4-8）的个数
    Private Sub SetFrontAndAfter(ByVal strTeethPos As String, ByRef decFront As Decimal, ByRef decAfter As Decimal)
        decFront = 0
        decAfter = 0
        ' Positions are comma-separated codes. Non-numeric parts and codes of 50 or more are
        ' skipped. The units digit decides the group: 3 or less is front, anything else is after.
        ' For example, "11,14,23,55" gives front 2 (11 and 23) and after 1 (14), and 55 is
        ' skipped.
        For Each strPos As String In strTeethPos.Split(","c)
            If Not IsNumeric(strPos) OrElse CInt(strPos) >= 50 Then Continue For
            If CInt(strPos) Mod 10 <= 3 Then decFront += 1 Else decAfter += 1
        Next
    End Sub

    '基牙数与缺失牙数（查询的第一、二列）
    Private Sub GetBaseAndLost(ByVal strSQL As String, ByRef decBase As Decimal, ByRef decLost As Decimal)
        Dim dt As DataTable = DataS(strSQL)
        ' Both outputs are reset first, so an empty result gives zeros. Null or non-numeric cells
        ' also read as 0 through Val.
        decBase = 0
        decLost = 0
        If dt.Rows.Count > 0 Then
            decBase = Val(dt.Rows(0)(0) & "")
            decLost = Val(dt.Rows(0)(1) & "")
        End If
    End Sub
#End Region

#Region "图表"
    '员工近 7 天每天完成的工序数
    Private Sub UpdateChart()
        Dim myPane As GraphPane = ZGChart.GraphPane
        myPane.CurveList.Clear()
        myPane.Title.Text = txtEName.Text & " 近7天工作量"
        myPane.XAxis.Title.Text = "日期"
        myPane.YAxis.Title.Text = "工序数"
        ' Index 0 is six days ago and index 6 is today.
        Dim strLabel(6) As String
        Dim dleY(6) As Double
        ' The query starts at midnight six days back, because Today has no time part. It groups by
        ' the yyyy-mm-dd text of style 120, which matches the yyyy-MM-dd comparison below. Records
        ' are matched by EName, the displayed name, not by EID.
        Dim dt As DataTable = ParamTable("select Convert(varchar(10),FTime,120) D,count(ID) N from MProcedure where EName=@p0 and FTime>=@p1 group by Convert(varchar(10),FTime,120)", txtEName.Text, Today.AddDays(-6))
        For i As Integer = 0 To 6
            strLabel(i) = Today.AddDays(i - 6).ToString("MM-dd")
            For Each dr As DataRow In dt.Rows
                ' Days without a row keep 0.
                If dr("D") & "" = Today.AddDays(i - 6).ToString("yyyy-MM-dd") Then dleY(i) = dr("N")
            Next
        Next
        ' No X values are passed. The text axis places bars by index and labels them from
        ' strLabel.
        myPane.AddBar("工序数", Nothing, dleY, Color.SteelBlue)
        myPane.XAxis.Type = AxisType.Text
        myPane.XAxis.Scale.TextLabels = strLabel
        ' AxisChange recalculates the scales for the new data, and Invalidate repaints the
        ' control.
        ZGChart.AxisChange()
        ZGChart.Invalidate()
    End Sub
#End Region

#Region "再次扫描的判断（流程中转）"
    '撤销后需要再做：该工序有未完成的再做记录
    Public Shared Function cheReBackDo(ByVal intMID As Integer, ByVal strDept As String) As Boolean
        Return ParamTable("select ID from MProcedure where MID=@p0 and DProcedure=@p1 and isAgain='1' and Isnull(IsFinished,0)=0", intMID, strDept).Rows.Count > 0
    End Function

    '重做：订单有该工序未完成的内返记录
    Public Shared Function cheReDo(ByVal intMID As Integer, ByVal strDept As String, ByVal intMPID As Integer) As Boolean
        Return ParamTable("select d.ID from InternalRedo i join InternalRedoDetail d on i.ID=d.InternalRedoID where i.OrderID=@p0 and d.ProcessName=@p1 and Isnull(d.IsRedo,0)=0", intMID, strDept).Rows.Count > 0
    End Function

    '该工序计件的牙数是否已覆盖订单的全部牙位（不足时返回 False，需要再扫描）
    Public Shared Function cheMddetailCount(ByVal intMID As Integer, ByVal strDept As String) As Boolean
        ' Compares the sum of TeethCount recorded for this process with the number of MDetail rows
        ' for the order. With no MDDetail rows the sum is 0. For example, 3 counted against 4
        ' teeth gives False, and an order with no MDetail rows gives 0 >= 0, which is True.
        Dim dt As DataTable = ParamTable("select Isnull((select sum(TeethCount) from MDDetail where MID=@p0 and EProcedure=@p1),0),(select count(ID) from MDetail where MID=@p0)", intMID, strDept)
        Return Val(dt.Rows(0)(0) & "") >= Val(dt.Rows(0)(1) & "")
    End Function
#End Region
End Class
