' Builds the SQL filter fragments for a query over orders (alias m) and their detail rows (alias
' md), and manages the controls that feed those filters. queryConditions reads the time-unit radio
' buttons, date pickers and filter combos. It leaves the date range in strDateKind, the
' order-level conditions in MechanicStr, the product condition in MdetailStr and a detail-row
' derived table in strJoin, and these fields change only when it runs. getProductTree fills tvSB
' with category, subcategory and product levels, and tvSB_AfterCheck spreads check changes through
' that tree under the Flage guard. The date-control handlers call ClsDgw(0) unless IsDateChanging
' is set, and btnChart hands the grid's rows and DataTable to a chart dialog.
Imports System.Data.SqlClient
Imports System.reflection
Imports System.Type
Imports Microsoft.Office.Interop

Partial Public Class frmOperationControl
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Has no return value and works only through form-level fields. Every non-date fragment starts
    ''' with " and ", so it is meant to be appended after an existing WHERE clause.
    ''' </summary>
    Private Function queryConditions()
        Dim strWhere, strStartWhere, strEndWhere As String
        strWhere = ""
        strStartWhere = ""
        strEndWhere = ""
        Dim tempStr, ContenStr As String
        Dim i, j As Integer
        ContenStr = ""
        i = 0
        j = 0
        ' cboTimeKind indexes 0 to 3 choose which order date column is filtered; any other index
        ' leaves strDateK as it was before.
        If cboTimeKind.SelectedIndex = 0 Then
            strDateK = " m.AcceptDate" '受理日期
        ElseIf cboTimeKind.SelectedIndex = 1 Then
            strDateK = " m.DeliverDate" '交货日期
        ElseIf cboTimeKind.SelectedIndex = 2 Then
            strDateK = " m.FinishDate" '完成日期
        ElseIf cboTimeKind.SelectedIndex = 3 Then
            strDateK = " m.SendTime" '发货时间
        End If
        If rdbDay.Checked Or rdbMonth.Checked Then
            If rdbDay.Checked Then
                ' Day mode is inclusive on both ends, from the start day at 00:00:00 to the end
                ' day at 23:59:59.
                strWhere = strDateK & ">='" & Me.dtpStar.Value.ToShortDateString & " 00:00:00' " & " and " & strDateK & "<='" & Me.dtpEnd.Value.ToShortDateString & " 23:59:59'" '根据日期更新
            End If
            If rdbMonth.Checked Then
                ' Month mode appends "-01" to dtpStar.Text, so that text must be a year-month
                ' value. The upper bound is the exclusive first day of the month after dtpEnd, and
                ' December rolls over to January 1 of the next year.
                If dtpEnd.Value.Month = 12 Then
                    strWhere = strDateK & ">='" & dtpStar.Text & "-01 00:00:00' " & " and  " & strDateK & "<'" & CStr(dtpEnd.Value.Year + 1) & "-01-01 00:00:00'"
                Else
                    strWhere = strDateK & ">='" & dtpStar.Text & "-01 00:00:00' " & " and  " & strDateK & "<'" & CStr(dtpEnd.Value.Year) & "-" & dtpEnd.Value.Month + 1 & "-01 00:00:00'"
                End If
            End If
        End If
        If rdbYear.Checked Then
            ' Year mode: cboEndDate.Text + 1 is coerced to a number, so an end year Y gives an
            ' exclusive bound of January 1 of Y+1.
            strWhere = strDateK & ">='" & cboStartDate.Text & "-01-01 00:00:00' " & " and " & strDateK & "<'" & CStr(cboEndDate.Text + 1) & "-01-01 00:00:00'"
        End If
        ' Week mode splits the month in dtpAll into 7-day blocks. Start index k begins on day
        ' k*7+1, so index 2 gives day 15. End index n stops before day (n+1)*7+1, so index 1 stops
        ' before day 15. Index 0 stops before day 08, and the last item runs to the first of the
        ' next month.
        If rdbWeek.Checked Then
            If cboStartDate.SelectedIndex = 0 Then
                strStartWhere = "'" & dtpAll.Text & "-01 00:00:00'"
            Else
                strStartWhere = "'" & dtpAll.Text & "-" & cboStartDate.SelectedIndex * 7 + 1 & " 00:00:00'"
            End If
            If cboEndDate.SelectedIndex = 0 Or cboEndDate.SelectedIndex = cboEndDate.Items.Count - 1 Then
                If cboEndDate.SelectedIndex = 0 Then
                    strEndWhere = "'" & dtpAll.Text & "-08 00:00:00'"
                ElseIf dtpAll.Value.Month = 12 Then
                    strEndWhere = "'" & CStr(dtpAll.Value.Year + 1) & "-01-01 00:00:00'"
                Else
                    strEndWhere = "'" & dtpAll.Value.Year & "-" & dtpAll.Value.Month + 1 & "-01 00:00:00'"
                End If
            Else
                strEndWhere = "'" & dtpAll.Text & "-" & (cboEndDate.SelectedIndex + 1) * 7 + 1 & " 00:00:00'"
            End If
            strWhere = strDateK & ">=" & strStartWhere & " and " & strDateK & "<" & strEndWhere '根据周查询
        End If
        ' Quarter mode works in the year from dtpAll. Start index k begins at month k*3+1, so
        ' index 2 gives month 7. End index n stops before month (n+1)*3+1. Index 0 stops before
        ' April, and the last item runs to January 1 of the next year.
        If rdbSeason.Checked Then
            If cboStartDate.SelectedIndex = 0 Then
                strStartWhere = "'" & dtpAll.Text & "-01-01 00:00:00'"
            Else
                strStartWhere = "'" & dtpAll.Text & "-" & cboStartDate.SelectedIndex * 3 + 1 & "-01 00:00:00'"
            End If
            If cboEndDate.SelectedIndex = 0 Or cboEndDate.SelectedIndex = cboEndDate.Items.Count - 1 Then
                If cboEndDate.SelectedIndex = 0 Then
                    strEndWhere = "'" & dtpAll.Text & "-04-01 00:00:00'"
                Else
                    strEndWhere = "'" & CStr(dtpAll.Value.Year + 1) & "-01-01 00:00:00'"
                End If
            Else
                strEndWhere = "'" & dtpAll.Text & "-" & (cboEndDate.SelectedIndex + 1) * 3 + 1 & "-01 00:00:00'"
            End If
            strWhere = strDateK & ">=" & strStartWhere & " and " & strDateK & "<" & strEndWhere
        End If
        ' The date condition is stored separately in strDateKind, and strWhere is reset so it can
        ' collect the status filters.
        strDateKind = strWhere
        strWhere = "" '从日期筛选到状态筛选
        'Try And Operate And ReFix
        If chkReDo.Checked = False And chkFirst.Checked = True Then
            strWhere = strWhere & " and m.Finished<4"
        ElseIf chkReDo.Checked = True And chkFirst.Checked = False Then
            strWhere = strWhere & " and m.Finished>=4"
            If cboReDoKind.Text = "返修" Then
                strWhere = strWhere & " and ReDoKind=0"
            ElseIf cboReDoKind.Text = "重做" Then
                strWhere = strWhere & " and ReDoKind=1"
            End If
        ElseIf chkFirst.Checked = True And chkReDo.Checked = True Then
            strWhere = strWhere & " and ( m.Finished<4 "
            If cboReDoKind.Text = "返修" Then
                strWhere = strWhere & " or ( m.Finished>=4 and ReDoKind=0 ) ) "
            ElseIf cboReDoKind.Text = "重做" Then
                strWhere = strWhere & " or ( m.Finished>=4 and ReDoKind=1 ) ) "
            Else
                strWhere = strWhere & " or m.Finished>=4 ) "
            End If
        End If
        ' Each checkbox pair filters only when exactly one box is checked. Both or neither adds
        ' nothing. A null IsCancel counts as normal.
        If chkCancel.Checked = False And chkNormal.Checked = True Then
            strWhere = strWhere & " and isnull(m.IsCancel,0)=0"
        ElseIf chkCancel.Checked = True And chkNormal.Checked = False Then
            strWhere = strWhere & " and m.IsCancel=1"
        End If
        ' An order counts as finished when Finished is 1 or 5.
        If chkFinished.Checked = False And chkUnFinished.Checked = True Then
            strWhere = strWhere & " and (m.Finished<>1 and  m.Finished<>5)"
        ElseIf chkFinished.Checked = True And chkUnFinished.Checked = False Then
            strWhere = strWhere & " and (m.Finished=1 or  m.Finished=5)"
        End If
        If chkFree.Checked = False And chkCharge.Checked = True Then
            strWhere = strWhere & " and m.isfree=0"
        ElseIf chkFree.Checked = True And chkCharge.Checked = False Then
            strWhere = strWhere & " and m.isfree=1"
        End If
        Dim strTry As String = ""
        ' When StartNewTry is positive, try stages come from IsPersonal: 1 is a first try and
        ' above 1 is a later try. Checking chkFirst also caps IsPersonal at 1.
        If StartNewTry > 0 Then
            If chkFirstTry.Checked = True And chkTry.Checked = False Then
                strWhere &= "  and Isnull(IsPersonal,0)=1 "
            ElseIf chkFirstTry.Checked = False And chkTry.Checked = True Then
                strWhere &= " and Isnull(IsPersonal,0)>1 "
            ElseIf chkFirstTry.Checked = True And chkTry.Checked = True Then
                strWhere &= " and  Isnull(IsPersonal,0)>=1 "
            End If
            If chkFirst.Checked = True Then
                strWhere &= " and  Isnull(IsPersonal,0)<=1 "
            End If
        Else

            If chkFirst.Checked = True And chkBefore.Checked = False And chkmid.Checked = False And chkReturn.Checked = False Then
                strWhere = strWhere & " and TryState=0"
            ElseIf (chkFirst.Checked = False Or chkFirst.Checked = True) And (chkBefore.Checked = True Or chkmid.Checked = True Or chkReturn.Checked = True) Then
                If chkFirst.Checked = True Then
                    strTry = " TryState=0  "
                End If
                If chkBefore.Checked = True Then
                    If strTry = "" Then
                        strTry = " TryState=1  "
                    Else
                        strTry = strTry & " Or TryState=1  "
                    End If
                End If
                If chkmid.Checked = True Then
                    If strTry = "" Then
                        strTry = "  TryState=2  "
                    Else
                        strTry = strTry & " Or TryState=2  "
                    End If
                End If
                If chkReturn.Checked = True Then
                    If strTry = "" Then
                        strTry = "  TryState=3  "
                    Else
                        strTry = strTry & " Or TryState=3  "
                    End If
                End If
                If strTry <> "" Then
                    strWhere = strWhere & " And (" & strTry & ") "
                End If
            End If

        End If
        'Try And Operate And ReFix
        If TabKind.SelectedIndex = 0 Then
            ' The hospital filter applies only on the first tab and is skipped when the combo is
            ' blank or set to "全部". Single quotes are doubled so the name stays inside the SQL
            ' literal.
            If Trim(cboHName.Text) <> "" And Trim(cboHName.Text) <> "全部" Then strWhere = strWhere & " and m.HName='" & Trim(cboHName.Text).Replace("'", "''") & "'" '按医院更新
        End If
        If gUserPurview.Substring(29, 1) <> 1 Then '招商中心的隐藏重要医院数据
            strWhere = strWhere & " and m.hname not in (select name from hospital where isvip=1) "
        End If
        ' Country and area filter orders through the hospital name, using a subquery on Hospital.
        If cboCountry.Text.Trim <> "" Then strWhere = strWhere & " And m.Hname in (Select Name  from Hospital Where HCountry ='" & cboCountry.Text.Trim.Replace("'", "''") & "')" '按医院更新
        If cboArea.Text.Trim <> "" Then strWhere = strWhere & " And m.Hname in (Select Name  from Hospital Where Area ='" & cboArea.Text.Trim.Replace("'", "''") & "')" '按医院更新

        If cboOperator.Text.Trim <> "" And Trim(cboOperator.Text) <> "全部" Then
            If cboOperator.Text.Trim = "(*多选*)" Then
                ' The multi-select operator list in strMoreSalers is placed inside IN (...) as it
                ' stands, so it must already be a comma-separated list of quoted values.
                If strMoreSalers <> "" Then strWhere = strWhere & " And m.SendMan in (" & strMoreSalers & ") "
            Else
                strWhere = strWhere & " And m.SendMan='" & Trim(cboOperator.Text).Replace("'", "''") & "' " '按业务员更新
            End If
        End If
        ' Province, city and county are joined into one EXISTS clause, so an order matches only
        ' when a single hospital row meets all the entered levels.
        If cboArea1.Text.Trim <> "" Or cboCity.Text.Trim <> "" Or cboCounty.Text.Trim <> "" Then
            tempStr = ""
            If cboArea1.Text.Trim <> "" Then tempStr = tempStr & " and Hospital.Province='" & cboArea1.Text.Trim.Replace("'", "''") & "'" '按行政区域
            If cboCity.Text.Trim <> "" Then tempStr = tempStr & " and Hospital.City='" & cboCity.Text.Trim.Replace("'", "''") & "'" '按行政区域
            If cboCounty.Text.Trim <> "" Then tempStr = tempStr & " and Hospital.County='" & cboCounty.Text.Trim.Replace("'", "''") & "'" '按行政区域
            If tempStr <> "" Then strWhere = strWhere & " And exists (Select ID from Hospital Where ID>0 and m.hname =Hospital.Name " & tempStr & " ) " '按医院更新
        End If

        If cboMQuality.Text.Trim <> "" And Trim(cboMQuality.Text) <> "全部" Then strWhere = strWhere & " And m.MQuality='" & cboMQuality.Text.Replace("'", "''") & "' "

        If cboFacKind.Text.Trim <> "" Then strWhere = strWhere & " And m.Prokind = '" & cboFacKind.Text.Replace("'", "''") & "' "
        ' The extra limit from getQueryLimitMID refers to Mechanic.id, so it is renamed to m.id to
        ' match this query's alias.
        strWhere = strWhere & getQueryLimitMID().Replace("Mechanic.id", "m.id")
        MechanicStr = strWhere
        strWhere = ""
        '----------------------------明细表------------------------------

        If tvSB.Nodes.Item(0).Checked = False Then
            ContenStr = GetContenStr()
            If ContenStr <> "" Then strWhere = strWhere & " and md.toothkind in (" & ContenStr & ") " '按牙位更新
        End If
        MdetailStr = strWhere
        ' The derived table keeps only detail rows with TPosition from 11 to 69. With chkIntry
        ' checked, detail rows of orders with IsPersonal of 1 or more must have a nonzero price,
        ' while orders with IsPersonal of 0 keep all their rows. UNION also removes duplicate
        ' rows.
        If chkIntry.Checked = False Then
            strJoin = " ( select * from MDetail md  where  md.TPosition>10 and md.TPosition<70 ) "
        Else
            '入账不包括：
            '）   各个修模，含不同方式的制作（用PersonRate=0来确定）
            strJoin = "  ( select * from MDetail md   where Price <>0 and MID in(Select ID from Mechanic where isnull(IsPersonal,0)>=1 )and  md.TPosition>10 and md.TPosition<70 " & _
                "     union   select * from MDetail md    where MID in(Select ID from Mechanic where ISNULL(IsPersonal ,0)=0) and  md.TPosition>10 and md.TPosition<70 ) "

        End If
    End Function
    Private Sub dtpStar_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpStar.ValueChanged
        Try '解决dtp的safeformat的bug
            ' While IsDateChanging is set, date changes leave the grid alone. Otherwise ClsDgw(0)
            ' clears the results, which now no longer match the chosen range.
            If IsDateChanging Then Exit Sub
            ClsDgw(0)

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub dtpEnd_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpEnd.ValueChanged
        Try
            If IsDateChanging Then Exit Sub
            ClsDgw(0)

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same rule as the date pickers: changing the start or end period clears the grid unless
    ''' IsDateChanging is set.
    ''' </summary>
    Private Sub cboEndDate_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboEndDate.SelectedIndexChanged
        Try
            If IsDateChanging Then Exit Sub
            ClsDgw(0)

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cboStartDate_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboStartDate.SelectedIndexChanged
        Try
            If IsDateChanging Then Exit Sub
            ClsDgw(0)

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnOutput_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOutput.Click
        Try

            ExcelOutToExcel(dgwDetail)


        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Handles both chkNum and chkMoney so that the sort-by radio buttons follow the shown columns.
    ''' Unchecking one disables its radio button and moves the sort to the other one if that one is
    ''' still shown.
    ''' </summary>
    Private Sub chkNum_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkNum.CheckedChanged, chkMoney.CheckedChanged
        If rdbMoneyOrder.Visible And rdbNumOrder.Visible Then
            If Not CType(sender, CheckBox).Checked Then
                If chkNum.Checked = False Then
                    rdbNumOrder.Checked = False
                    rdbNumOrder.Enabled = False
                    If chkMoney.Checked = True Then rdbMoneyOrder.Checked = True
                End If
                If chkMoney.Checked = False Then
                    rdbMoneyOrder.Checked = False
                    rdbMoneyOrder.Enabled = False
                    If chkNum.Checked = True Then rdbNumOrder.Checked = True
                End If
            Else
                ' Re-checking a box enables the radio button for each column that is shown again.
                If CType(sender, CheckBox).Checked = True Then
                    If chkNum.Checked = True Then rdbNumOrder.Enabled = True
                    If chkMoney.Checked = True Then rdbMoneyOrder.Enabled = True
                End If

            End If
        End If
        ' At least one of quantity or amount must stay visible. Setting both back to checked
        ' raises this handler again, and that call re-enables the radio buttons.
        If chkNum.Checked = False And chkMoney.Checked = False Then
            MsgBox("数量和金额不能同时都不显示！")
            chkNum.Checked = True
            chkMoney.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' The loop stops one row early, so the last grid row is not sent to the chart. Column 0 gives
    ''' the label on the first tab and column 2 on the others.
    ''' </summary>
    Private Sub btnChart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnChart.Click
        strIndex = 1
        Dim kk As Integer = 0
        Dim NewFrmChart As New frmNewChart
        For kk = 0 To dgwDetail.Rows.Count - 2
            If TabKind.SelectedIndex = 0 Then
                NewFrmChart.strValue.Add(dgwDetail.Rows(kk).Cells(0).Value)
            Else
                NewFrmChart.strValue.Add(dgwDetail.Rows(kk).Cells(2).Value)
            End If

        Next
        ' The cast requires dgwDetail to be bound to a DataTable.
        NewFrmChart.DT = CType(dgwDetail.DataSource, DataTable)
        NewFrmChart.strYContent = "数量"
        NewFrmChart.strXContent = "日期"
        NewFrmChart.strCurve = "产品数量"
        ' The chart's time unit follows the same radio buttons that queryConditions used to build
        ' the date range.
        If rdbYear.Checked Then
            NewFrmChart.SelectCase = "年"
        ElseIf rdbMonth.Checked Then
            NewFrmChart.SelectCase = "月"
        ElseIf rdbSeason.Checked Then
            NewFrmChart.SelectCase = "季"
        ElseIf rdbWeek.Checked Then
            NewFrmChart.SelectCase = "周"
        ElseIf rdbDay.Checked Then
            NewFrmChart.SelectCase = "天"
        End If
        NewFrmChart.intKind = 6 '折线图

        NewFrmChart.ShowDialog()
        NewFrmChart.Dispose()
    End Sub

    ''' <summary>
    ''' Rebuilds tvSB from scratch with "全部" as the single root. Under it sit the first-level kinds,
    ''' then the second-level kinds, then the product names.
    ''' </summary>
    Private Sub getProductTree()
        Dim dt As New DataTable
        Dim dt1 As New DataTable
        Dim tempdt As New DataTable
        Dim strSP As String = ""
        tvSB.Nodes.Clear()
        tvSB.Nodes.Add("全部")
        '加载树
        strSP = "select FirstKindName,ID from FirstKind "
        ' A pseudo category with ID 0 is added for products without a kind, and another for
        ' invalid products, but only when such products exist.
        If GetFirstRecord("Select Count(ID) from Product Where Kind='' or kind is null or Isnull(KindID,0)=0 ", 1, 0) > 0 Then
            strSP = strSP & " Union Select '未定义大类',0 "
        End If
        If GetFirstRecord("Select Count(ID) from Product Where IsInvalid=1 ", 1, 0) > 0 Then
            strSP = strSP & " Union Select '作废大类',0 " '【增加作废大类】
        End If
        dt = DataS(strSP)
        Dim i As Integer
        For i = 0 To dt.Rows.Count - 1
            tvSB.Nodes(0).Nodes.Add(dt.Rows(i).Item(0)) '加入大类

            ' The undefined category takes its subcategories from the distinct kind text of valid
            ' products, while normal categories read SecondKind by FirstKindID.
            If dt.Rows(i).Item(0) = "未定义大类" Then
                strSP = "select distinct isnull(kind,'') kind from product where IsInvalid<>1 And (Kind='' or kind is null or Isnull(KindID,0)=0) order by  kind"
            ElseIf dt.Rows(i).Item(0) = "作废大类" Then
                strSP = " Select '作废大类' "
            Else
                strSP = "select KindName from SecondKind where FirstKindID=" & dt.Rows(i).Item(1)
            End If
            dt1 = DataS(strSP)
            Dim j As Integer
            For j = 0 To dt1.Rows.Count - 1
                tvSB.Nodes(0).Nodes(i).Nodes.Add(dt1.Rows(j).Item(0)) '加入小类
                ' The voided branch has one child with the same name, and its leaves are every
                ' invalid product. Other subcategories list valid products whose kind text
                ' matches.
                If dt1.Rows(j).Item(0) = "作废大类" Then
                    strSP = "select distinct Name from product where IsInvalid=1 order by Name"
                Else
                    strSP = "select distinct Name from product where IsInvalid<>1 and kind ='" & dt1.Rows(j).Item(0).ToString().Replace("'", "''") & "'  order by Name"
                End If
                tempdt = DataS(strSP)
                Dim k As Integer
                For k = 0 To tempdt.Rows.Count - 1
                    tvSB.Nodes(0).Nodes(i).Nodes(j).Nodes.Add(tempdt.Rows(k).Item(0))
                Next
            Next
        Next
        tvSB.Nodes(0).Expand()


    End Sub
    ''' <summary>
    ''' Recursively sets the whole subtree to the given state. Unchecking also clears every
    ''' ancestor, so no parent stays checked while one of its children is unchecked. Checking never
    ''' checks the parents.
    ''' </summary>
    Private Sub TreeCheck(ByVal Node As TreeNode, ByVal Checked As Boolean)
        Dim i As Integer = 0
        If Node.Nodes.Count > 0 Then
            For i = 0 To Node.Nodes.Count - 1
                Node.Nodes(i).Checked = Checked
                TreeCheck(Node.Nodes(i), Checked)
            Next
        Else
            Node.Checked = Checked
        End If
        If Not Checked Then
            If Node.Parent IsNot Nothing Then TreeParentCheck(Node.Parent, Checked)
        End If
    End Sub

    Private Sub TreeParentCheck(ByVal Node As TreeNode, ByVal Checked As Boolean)
        Dim i As Integer = 0
        Node.Checked = Checked
        If Not IsNothing(Node.Parent) Then
            TreeParentCheck(Node.Parent, Checked)
        End If
    End Sub
    Private Sub tvSB_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvSB.AfterCheck
        Try
            ' Setting Checked inside TreeCheck raises AfterCheck again. Flage blocks those nested
            ' calls so the change spreads only once from the node the user clicked.
            If Flage = 1 Then Exit Sub

            Flage = 1
            TreeCheck(e.Node, e.Node.Checked)
            Flage = 0
        Catch Ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmOperation", "tvSB_AfterCheck", Err.Description)
        End Try
    End Sub

    Private Sub tvSB_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)
    End Sub

    ''' <summary>
    ''' The redo-kind combo is enabled only while redo orders are included.
    ''' </summary>
    Private Sub chkReDo_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkReDo.CheckedChanged
        Try
            If chkReDo.Checked = True Then
                cboReDoKind.Enabled = True
            Else
                cboReDoKind.Enabled = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


End Class
