' A salary settlement form that totals each employee's unsettled work points over a date range,
' shows the resulting pay in a grid, and writes confirmed rows to EmploySalary. The search button
' runs GetResult, which takes its WHERE fragment from SetSearchT; that call also fixes the
' datStart and datEnd values that confirmation later stores. Confirming one row or all rows goes
' through SureEmploySalary. It marks the matching work rows as settled, so they drop out of the
' next search. IntKind, read at load, picks which of the two pay queries is run and which grid
' columns are hidden.
Option Explicit On
Public Class frmSalary

    ''' <summary>
    ''' Filled only by SetSearchT. If the date pickers change after a search, confirmation still
    ''' stores and settles the period of the last search. Before any search these values are empty.
    ''' </summary>
    Dim datStart As String = ""
    Dim datEnd As String = ""
    ''' <summary>
    ''' Set from the DotMoney row's Value2 at load and never changed afterwards.
    ''' </summary>
    Dim IntKind As Integer '//0=员工工速，1=产量奖金
    ''' <summary>
    ''' Set to 1 while tvEmploy_AfterCheck is running, so that check events raised during that work
    ''' return at once.
    ''' </summary>
    Dim Flag As Integer = 0

    Private Sub SetEmployTree()

        Dim SQLt As String = ""
        ' The inner join to NewDept leaves out any employee whose Dept has no matching Dname.
        ' Ordering by NewDept.id sets the order in which departments appear in the tree.
        SQLt = " Select ISNULL(Dept,'')Dept,OtherName,e.ID from Employ e join NewDept ND on e.dept=nd.Dname   order by nd.id "
        '//绑定到TreeView上
        SetTree(SQLt, tvEmploy)

    End Sub

    Private Sub HideDgvCol()
        Dim i As Integer = 0
        ' In output-bonus mode the factor is fixed at 1 and the query returns no per-category
        ' breakdown, so these columns would show nothing useful. Columns 12–18 line up with the
        ' seven breakdown sums of the kind-0 query.
        If IntKind = 1 Then
            dgvDetail.Columns("系数").Visible = False
            For i = 12 To 18
                dgvDetail.Columns(i).Visible = False
            Next
        End If

    End Sub

    Private Sub frmSalary_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            '//窗体启动居中
            Me.Top = (sizePForm.Height - Me.Height) / 4
            Me.Left = (sizePForm.Width - Me.Width) / 2
            ' Only the start date gets a default, one month back. The end picker keeps its
            ' designer value.
            dtpStart.Value = Now.AddMonths(-1)
            SetEmployTree()
            IntKind = GetFirstRecord("Select Isnull(Value2,0) Value2 from systemset Where Kind='DotMoney'", 1, 0)
            ' Must run after IntKind is read, because the hiding depends on it.
            HideDgvCol()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            Call WriteErrLogFile("frmSalary", "frmSalary_Load", Err.Description)
        End Try
    End Sub

    Private Sub frmSalary_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Try
            ' Clears the shared blnSalary flag when this form closes.
            blnSalary = False
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            Call WriteErrLogFile("frmSalary", "frmSalary_Closed", Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Returns a fragment that starts with " And " and is appended after an existing WHERE. For
    ''' example, with employee tags 3 and 7 checked, it yields the date-range clause followed by "
    ''' and ew.EID in(3,7) ". The node Tags are pasted into the SQL as they stand.
    ''' </summary>
    Private Function SetSearchT() As String
        Dim i As New Integer
        Dim j As New Integer
        Dim strEID As String = ""

        datStart = ""
        datEnd = ""

        ' Appending these times makes the range cover whole days. The date text follows the
        ' current culture's short date format.
        datStart = dtpStart.Value.ToShortDateString & " 00:00:00"
        datEnd = dtpEnd.Value.ToShortDateString & " 23:59:59"

        '//员工
        If tvEmploy.Nodes.Count > 0 Then
            ' A checked root means every employee, so only the date filter is returned.
            If tvEmploy.Nodes.Item(0).Checked Then
                Return " And EWDate Between '" & datStart & "' and '" & datEnd & "'"
            End If
            ' Employees sit two levels down, under department nodes. Checked department nodes are
            ' not read here, only their checked children.
            For i = 0 To tvEmploy.Nodes.Item(0).Nodes.Count - 1
                For j = 0 To tvEmploy.Nodes.Item(0).Nodes(i).Nodes.Count - 1
                    If tvEmploy.Nodes.Item(0).Nodes(i).Nodes(j).Checked = True Then
                        If strEID = "" Then
                            strEID = tvEmploy.Nodes.Item(0).Nodes(i).Nodes(j).Tag
                        Else
                            strEID = strEID & "," & tvEmploy.Nodes.Item(0).Nodes(i).Nodes(j).Tag
                        End If
                    End If
                Next
            Next
        End If
        ' If no employee is checked, the EID filter is left off, which means all employees, the
        ' same as a checked root.
        If Not strEID = "" Then
            strEID = " and ew.EID in(" & strEID & ") "
        End If
        strEID = " And EWDate Between '" & datStart & "' and '" & datEnd & "' " & strEID
        Return strEID
    End Function

    Private Sub GetResult()
        Dim i As New Integer
        Dim j As New Integer
        Dim SQLt As String = ""
        Dim mydt As New DataTable
        Dim strWhere As String = ""

        dgvDetail.Rows.Clear()

        Dim decProcessPrice As Decimal = 1
        ' Value1 of the DotMoney row is the money per point above quota. It falls back to 1 when
        ' the row is missing or the value is not numeric. The other two selected columns are not
        ' read.
        mydt = DataS("select Isnull(Value1,1),Isnull(Value2,1),Isnull(Value4,1) from systemset where Kind='DotMoney'")
        If mydt.Rows.Count > 0 Then
            If IsNumeric(mydt.Rows(0).Item(0)) Then
                decProcessPrice = mydt.Rows(0).Item(0)
            End If
        End If
        ' Reused below for the RAPRecord subquery. Renaming EWDate to OTime and stripping "ew."
        ' makes the same date and EID filter apply to that table's own columns.
        strWhere = SetSearchT()

        '//操作类型：0=员工工速，1=产量奖金
        If IntKind = 0 Then
            ' Points per work row are a count times a dot rate, and a null or non-positive rate
            ' counts as 0. Standard 0 uses ToothCount × Dot, Standard 1 uses IntF × FDot plus IntB
            ' × BDot, and Standard 2 uses IntBase × BasicDot plus IntLost × LostDot. Ismodle 1 and
            ' 2 go to ModleCount and FacCount. PAllCount is the sum of all of these. Only rows
            ' with IsSettlement=0 count.
            SQLt = "select EID, Dept,Employ,Isnull(Factor,1) Factor ,(sum(AllCount)+" & _
                "sum(IntF)+Sum(IntB)+sum(IntBase)+sum(IntLost)+sum(ModleCount)+sum(FacCount)) PAllCount,  " & _
                "Isnull(WorkDot,0) WorkDot,Isnull(Base,0) Base, 0 AnotherMoney,Isnull(Price,0) Price,0 '调整额',0 'All', " & _
                "0, sum(AllCount) AllCount, sum(IntF) IntF, Sum(IntB) IntB,sum(IntBase) IntBase,sum(IntLost) IntLost,sum(ModleCount) ModleCount ,sum(FacCount) FacCount " & _
                " from ( select ew.Dept,ew.Employ,et.Factor , e.WorkDot,Base,Isnull(R.Price,0) Price,ew.EID , " & _
                "abs(case when Ismodle=0 and Standard=0 then sum(ToothCount)*(Case when Isnull(Dot,-1)<= 0 then 0 else Isnull(Dot,-1) end ) else 0 end) AllCount , " & _
                "abs(case when Ismodle=0 and Standard=1 then sum(ew.IntF)*(Case when Isnull(FDot,-1)<=0 then 0 else Isnull(FDot,-1) end) else 0 end) IntF, " & _
                "   abs(case when Ismodle=0 and Standard=1 then sum(ew.IntB)*(Case when Isnull(BDot,-1)<=0 then 0 else Isnull(BDot,-1) end ) else 0 end) IntB, " & _
                "  abs(case when Ismodle=0 and Standard=2 then sum(ew.IntBase)*(Case when Isnull(BasicDot,-1)<=0 then 0 else Isnull(BasicDot,-1) end ) else 0 end) IntBase, " & _
                "   abs(case when Ismodle=0 and Standard=2 then sum(ew.IntLost)*(Case when Isnull(LostDot,-1)<=0 then 0 else Isnull(LostDot,-1) end ) else 0 end) IntLost, " & _
                "   abs(case Ismodle when 1 then sum(ToothCount)* (Case when Isnull(Dot,-1)<= 0 then 0 else Isnull(Dot,-1) end ) else 0 end) ModleCount , " & _
                "   abs(case Ismodle when 2 then sum(ToothCount)* (Case when Isnull(Dot,-1)<= 0 then 0 else Isnull(Dot,-1) end ) else 0 end) FacCount  " & _
                " from employwork ew " & _
                " left join employ  e on ew.EID=e.ID  " & _
                " left join employworktype et on et.id=e.WorkKindID " & _
                " left join ( select Name,ID from Product union (Select '模型',-1) union (Select '订单',-2) ) P on p.Name=ew.Product " & _
                " left join processProductDot PD on PD.PID=ew.PID and PD.ProductID=P.ID " & _
                " left join ( select sum(Price) Price,EID REID from RAPRecord Where 1=1 " & strWhere.Replace("EWDate", "OTime").Replace("ew.", "") & _
                " group by EID ) R   on R.REID=ew.EID Where IsSettlement=0  " & _
                strWhere & _
                " group by   ew.Dept,ew.Employ,e.WorkDot,e.Base, R.Price, et.Factor,PD.Dot,ew.EID ,IsModle,Standard,FDot,BDot,BasicDot,LostDot )" & _
                " m  group by Dept,Employ,Factor ,WorkDot,Base,Price,EID "
        Else

            ' Output-bonus mode takes its rates from the employee-specific EmployProcessProductDot
            ' table, matched on employee, process and product name. A negative dot gives 0 points,
            ' and the factor is fixed at 1.
            SQLt = "Select EID,Dept,Employ,1 Factor ,Sum(PAllCount) PAllCount, " & _
                " WorkDot, Base , 0 AnotherMoney,Price,0 '调整额',0 '合计' From ( " & _
                " select ew.EID,ew.Dept,Employ,(case when Isnull(Dot,0) <0 then " & _
                "0 else Sum(ToothCount)* Isnull(Dot,0) end) PAllCount,Isnull(WorkDot,0) WorkDot,Isnull(e.base,0) Base , IsNull(R.Price,0) Price   " & _
                " from employwork ew left join (select EID,PID,p.name as Name,Dot  " & _
                vbTab & vbTab & vbTab & vbTab & vbTab & "from EmployProcessProductDot epd  " & _
                vbTab & vbTab & vbTab & vbTab & vbTab & "join EmployProduce ep on epd.EPID=ep.id  " & _
                vbTab & vbTab & vbTab & vbTab & vbTab & "join product p on ProductID=p.ID) ed on ew.eid=ed.eid and ew.pid=ed.pid and ew.Product=ed.Name " & _
                " join employ e on ew.eid=e.id  left join ( select sum(Isnull(Price,0)) Price,EID REID from RAPRecord Where 1=1 " & strWhere.Replace("EWDate", "OTime").Replace("ew.", "") & _
                "  group by EID ) R                      on R.REID=ew.EID   Where IsSettlement=0 " & strWhere & _
                " group by  ew.EID,ew.Dept,Employ,e.base,WorkDot,R.Price,Dot ) SQL group by EID,Dept,Employ, WorkDot, Base  ,Price"

        End If
        SQLt = SQLt & " Order by Dept,Employ "
        mydt = DataS(SQLt)

        If mydt.Rows.Count > 0 Then
            For i = 0 To mydt.Rows.Count - 1
                dgvDetail.Rows.Add()
                For j = 0 To mydt.Columns.Count - 1
                    ' Query columns are copied into grid columns by position, so the SELECT order
                    ' must match the grid's column order. The literal 0 in the kind-0 query keeps
                    ' the breakdown sums at positions 12–18.
                    If Not (dgvDetail.Columns.Item("确认").Index = j) Then
                        If mydt.Columns(j).ColumnName = "AnotherMoney" Then
                            ' Bonus is the excess over quota × price × factor. For example, 1200
                            ' points, WorkDot 1000, price 0.5 and factor 1.2 give 200 × 0.5 × 1.2
                            ' = 120. At or below quota the bonus is 0.
                            If mydt.Rows(i).Item("PAllCount") > mydt.Rows(i).Item("WorkDot") Then
                                dgvDetail.Rows.Item(i).Cells(j).Value = (mydt.Rows(i).Item("PAllCount") - mydt.Rows(i).Item("WorkDot")) * decProcessPrice * mydt.Rows(i).Item("Factor")
                            Else
                                dgvDetail.Rows.Item(i).Cells(j).Value = 0
                            End If
                        Else
                            dgvDetail.Rows.Item(i).Cells(j).Value = mydt.Rows(i).Item(j)
                        End If
                        ' Only the adjustment stays editable. Its edits are handled in
                        ' dgvDetail_CellEndEdit.
                        If Not (mydt.Columns(j).ColumnName = "调整额") Then dgvDetail.Rows.Item(i).Cells(j).ReadOnly = True
                    End If
                Next
                ' Total = reward/penalty Price + bonus + Base. Continuing the example, with Price
                ' 50 and Base 2000 the total is 50 + 120 + 2000 = 2170. It overwrites the
                ' placeholder 0 that the query put in this column.
                If mydt.Rows(i).Item("PAllCount") - mydt.Rows(i).Item("WorkDot") > 0 Then
                    dgvDetail.Rows.Item(i).Cells("合计").Value = (mydt.Rows(i).Item("Price") + ((mydt.Rows(i).Item("PAllCount") - mydt.Rows(i).Item("WorkDot")) * mydt.Rows(i).Item("Factor")) * decProcessPrice) + mydt.Rows(i).Item("Base")
                Else
                    dgvDetail.Rows.Item(i).Cells("合计").Value = (mydt.Rows(i).Item("Price") + ((0) * mydt.Rows(i).Item("Factor")) * decProcessPrice) + mydt.Rows(i).Item("Base")
                End If
                dgvDetail.Rows.Item(i).Cells("合计").ReadOnly = True
            Next


        End If
        ' Runs again after filling so that the hidden columns stay hidden.
        HideDgvCol()


    End Sub

    ''' <summary>
    ''' An Index of 0 or more confirms that single row. Without one, every row except the grid's
    ''' last is confirmed. For each row, one batch inserts the salary record and marks that
    ''' employee's work rows in the searched period as settled.
    ''' </summary>
    Private Sub SureEmploySalary(Optional ByVal Index As Integer = -1)
        Dim SQLt As String = ""
        Dim i As New Integer
        Dim IntCount As New Integer
        If Index >= 0 Then
            IntCount = Index
        Else
            Index = 0
            ' Count-2 leaves out the last grid row, the same row the click handler refuses. With
            ' no data rows the loop does not run, but the success message still shows.
            IntCount = dgvDetail.Rows.Count - 2
        End If
        For i = Index To IntCount
            '//EID,Factor(系数),AllDot(总点数), BaseDot(任务点数), BaseSalary, ExMoney,
            'RPMoney, AdjustMent, AllSumMoney, ComputerPerson, ComputerTime, Type, StartTime(起始时间), EndTime(截至时间)
            SQLt = " insert into EmploySalary ( EID, Factor, AllDot, BaseDot, BaseSalary, ExMoney, RPMoney, AdjustMent, AllSumMoney, ComputerPerson, ComputerTime, Type,StartTime,EndTime ) values(" & _
                "" & SqlNumber(dgvDetail.Rows.Item(i).Cells("EID").Value) & "," & _
                "" & SqlNumber(dgvDetail.Rows.Item(i).Cells("系数").Value) & " ," & _
                "" & SqlNumber(dgvDetail.Rows.Item(i).Cells("总点数").Value) & "," & _
                "" & SqlNumber(dgvDetail.Rows.Item(i).Cells("任务点数").Value) & "," & _
                "" & SqlNumber(dgvDetail.Rows.Item(i).Cells("基本工资").Value) & "," & _
                "" & SqlNumber(dgvDetail.Rows.Item(i).Cells("产量奖金").Value) & " ," & _
                "" & SqlNumber(dgvDetail.Rows.Item(i).Cells("奖罚").Value) & " ," & _
                "" & SqlNumber(IIf(IsNumeric(dgvDetail.Rows.Item(i).Cells("调整额").Value), dgvDetail.Rows.Item(i).Cells("调整额").Value, 0)) & "," & _
                "" & SqlNumber(dgvDetail.Rows.Item(i).Cells("合计").Value) & ",'" & _
                "" & Replace(gUserName, "'", "''") & "',getdate(),1,'" & _
                "" & datStart & "','" & datEnd & "') "

            ' Setting IsSettlement=1 is what stops these work rows from being counted again by
            ' GetResult.
            SQLt = SQLt & " Update employwork Set IsSettlement=1 Where Eid=" & SqlNumber(dgvDetail.Rows.Item(i).Cells("EID").Value) & _
                " and EWDate Between '" & datStart & "' and '" & datEnd & "' and IsSettlement=0 "
            ' The insert and the update are sent together, one employee at a time.
            ' On failure, rows already confirmed stay written and are removed from the grid, so they
            ' cannot be confirmed again.
            If Not executeSQL(SQLt) Then
                For j As Integer = Index To i - 1
                    dgvDetail.Rows.RemoveAt(Index)
                Next
                Exit Sub
            End If
        Next
        Call showMSG("确认成功！", msgStyle.sysOK)
        ' A single confirmation removes just its row. A full confirmation clears the grid, since
        ' every listed row has now been settled.
        If Index = IntCount Then
            dgvDetail.Rows.RemoveAt(Index)
        Else
            dgvDetail.Rows.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Formats with the invariant culture so the SQL always gets "." as the decimal point. CDec
    ''' throws on DBNull or non-numeric text, and the caller's Catch reports it.
    ''' </summary>
    Private Function SqlNumber(ByVal value As Object) As String
        Return CDec(value).ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function

    Private Sub tvEmploy_AfterCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvEmploy.AfterCheck
        Dim i As Integer
        Try
            ' Stops re-entry for any AfterCheck raised while SetTreeCheck runs below.
            If Flag = 1 Then Exit Sub
            i = 0
            Flag = 1
            ' SetTreeCheck gets 0 for a check and 1 for an uncheck.
            If e.Node.Checked = False Then
                i = 1
            End If
            Call SetTreeCheck(e.Node, i)
            Flag = 0
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            Call WriteErrLogFile("frmSalary", "tvDetail_AfterCheck", Err.Description)
        End Try
    End Sub

    Private Sub tvEmploy_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvEmploy.AfterSelect

    End Sub


    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            GetResult()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            Call WriteErrLogFile("frmSalary", "btnSearch_Click", Err.Description)
        End Try
    End Sub

    Private Sub dgvDetail_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetail.CellContentClick
        Try
            ' Skips rows that have no employee name, such as the trailing empty row.
            If IsNothing(dgvDetail.CurrentRow.Cells("员工").Value) Or IsDBNull(dgvDetail.CurrentRow.Cells("员工").Value) Then Exit Sub
            ' Goes on only for a click in the 确认 column that is not on the last grid row.
            If Not dgvDetail.CurrentCellAddress.X = dgvDetail.Columns.Item("确认").Index Or dgvDetail.CurrentCellAddress.Y = dgvDetail.Rows.Count - 1 Then Exit Sub

            If MsgBox("确认【" & dgvDetail.CurrentRow.Cells("员工").Value & "】员工工资？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
            ' Kept as a row index for SureEmploySalary's single-row mode.
            Dim shoIndex As Int16 = 0
            shoIndex = dgvDetail.CurrentRow.Index
            SureEmploySalary(shoIndex)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            Call WriteErrLogFile("frmSalary", "dgvDetail_CellContentClick", Err.Description)
        End Try
    End Sub

    Private Sub dgvDetail_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetail.CellEndEdit
        Try
            If IsNothing(dgvDetail.CurrentCell) Then Exit Sub
            If Not dgvDetail.CurrentCellAddress.X = dgvDetail.Columns.Item("调整额").Index Then Exit Sub
            ' A blank or non-numeric adjustment counts as 0 in the total, as it is stored on confirm.
            If Not IsNumeric(dgvDetail.CurrentCell.Value) Then
                ' Same total as GetResult, but rebuilt from the grid cells: base pay + production
                ' bonus + reward/penalty. Blank input quietly leaves the total without any
                ' adjustment. Other non-numeric input also shows a warning.
                dgvDetail.CurrentRow.Cells("合计").Value = (dgvDetail.CurrentRow.Cells("基本工资").Value + _
                    dgvDetail.CurrentRow.Cells("产量奖金").Value + dgvDetail.CurrentRow.Cells("奖罚").Value)
                If IsDBNull(dgvDetail.CurrentCell.Value) OrElse Trim(dgvDetail.CurrentCell.Value) = "" Then Exit Sub
                MsgBox("请输入数字调整额！")
                Exit Sub
            End If
            ' A numeric adjustment is added on top. Confirmation stores this displayed total as
            ' AllSumMoney.
            dgvDetail.CurrentRow.Cells("合计").Value = (dgvDetail.CurrentRow.Cells("基本工资").Value + _
                dgvDetail.CurrentRow.Cells("产量奖金").Value + dgvDetail.CurrentRow.Cells("奖罚").Value + dgvDetail.CurrentRow.Cells("调整额").Value)

        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            Call WriteErrLogFile("frmSalary", "dgvDetail_CellEndEdit", Err.Description)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            Call WriteErrLogFile("frmSalary", "btnClose_Click", Err.Description)
        End Try
    End Sub

    Private Sub btnOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOutput.Click
        Try
            ' Exports the grid as it is shown, including any edited adjustments and totals.
            Call ExcelOutToExcel(dgvDetail)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            Call WriteErrLogFile("frmSalary", "btnOutput_Click", Err.Description)
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' Confirms every row currently listed, through SureEmploySalary's all-rows mode.
            If MsgBox("确认以上所有员工工资？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
            SureEmploySalary()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            Call WriteErrLogFile("frmSalary", "btnOutput_Click", Err.Description)
        End Try
    End Sub
End Class
