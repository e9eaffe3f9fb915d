Public Class frmBackReason
    Inherits System.Windows.Forms.Form
#Region "变量定义"
    ''' <summary>
    ''' Grid row that the next printed line comes from; cmdPrint sets it to 1, each PrintPage
    ''' advances it, and the last page puts it back to 1.
    ''' </summary>
    Private intCurrentRowNum As Integer     '打印时每页起始打印
    ''' <summary>
    ''' Number of the page being drawn, shown in the footer and used to print the title on page 1
    ''' only; it counts up while more pages follow.
    ''' </summary>
    Private intPageNum As Integer = 1       '打印时总页数
    ''' <summary>
    ''' Set by PartContent to the name of the chosen date column, alongside strDateKind.
    ''' </summary>
    Private strDateK As String = ""
    ''' <summary>
    ''' WHERE fragment for the chosen date column and window, rebuilt by PartContent and pasted
    ''' unchanged into every list and statistic query; the queries that alias Mechanic as m rewrite
    ''' its Mechanic prefix to m first.
    ''' </summary>
    Private strDateKind As String           '发货或收模或制作完成或预交货时间
    ''' <summary>
    ''' Start of the window as text, the picker's short date plus 00:00:00; it is kept as a string
    ''' so it can be placed between gDatePar marks.
    ''' </summary>
    Private datStart As String              '统计开始时间
    ''' <summary>
    ''' End of the window as text with 23:59:59 appended, so the last day counts in full.
    ''' </summary>
    Private datEnd As String                '统计结束时间
    ''' <summary>
    ''' Holds set.xml after ReadXML loads it; the settings are then read from it by node position.
    ''' </summary>
    Private xmlInfo As New Xml.XmlDocument  '配置文件读取
    Private printcard As String = ""        '发货单打印机
    Private printper As String = ""         '个人单的打印机
    Private printcode As String = ""        '条码打印机
    ''' <summary>
    ''' Printer name given to pdoc by cmdPrint when it is not empty.
    ''' </summary>
    Private printreport As String = ""      '报表打印机
    ''' <summary>
    ''' Print setting read from set.xml; cmdPrint checks its length and third character to choose
    ''' between preview and direct printing.
    ''' </summary>
    Private strFValue3 As String = ""       '报表打印设置
    ''' <summary>
    ''' Mechanic.ID of each detail row in grid order, filled only by Search in detail mode and read
    ''' by ShowDetail and the context-menu handlers.
    ''' </summary>
    Private listMID As New ArrayList        '查询结果ID号存放
    ''' <summary>
    ''' True while PartContent shows its date-range message, so nested PartContent calls return at
    ''' once.
    ''' </summary>
    Private IsShowMsg As Boolean = False    '用于防止过多消息提示
    ''' <summary>
    ''' SqlClient does not accept a Provider keyword, so the OLE DB provider part is removed from
    ''' the shared string before cboDept and cboEmp use it.
    ''' </summary>
    Dim connStr As String = strConStr.Replace("Provider=sqloledb;", "")   '连接字符串

#End Region

    Private Sub frmBackReason_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Places the form one unit above and to the left of the global position gTop and
            ' gLeft.
            Me.Top = gTop - 1
            Me.Left = gLeft - 1

            ' ReadXML runs first inside the Try; if set.xml cannot be loaded or read, the Catch
            ' runs and the sizing, default selection and permission checks below are all skipped.
            ReadXML()
            ' Fills the area and product-kind lists before any search can read their text.
            getArea()

            ' The range defaults to the 30 days ending today.
            Me.dtpStart.Value = Now.AddDays(-30)
            ' With the toolbar shown, the form and grid are made shorter (47 and 115 taken off
            ' gHeight instead of 30 and 80) and the buttons sit 10 instead of 20 below the grid.
            If g_frmMain.tlbMain.Visible Then
                Me.Height = gHeight - 47
                Me.Width = gWidth - 4
                Me.grpLeft.Height = gHeight - 58
                ' The grid takes the width left beside grpLeft minus 20, so widening grpLeft in
                ' the designer narrows the grid.
                Me.msgResult.Width = Me.Width - Me.grpLeft.Width - 20
                Me.msgResult.Height = gHeight - 115
                ' The button row is laid out from the right edge: Close 120, Print 200, Save 320,
                ' Chart 440 and ReDoInfo 560 in from Me.Left + Me.Width, all at one Top computed
                ' from the form's own Top plus the grid height.
                Me.cmdClose.Top = Me.Top + Me.msgResult.Height + 10
                Me.cmdClose.Left = Me.Left + Me.Width - 120
                Me.cmdPrint.Top = Me.Top + Me.msgResult.Height + 10
                Me.cmdPrint.Left = Me.Left + Me.Width - 200
                Me.cmdSave.Top = Me.Top + Me.msgResult.Height + 10
                Me.cmdSave.Left = Me.Left + Me.Width - 320
                Me.cmdChart.Top = Me.Top + Me.msgResult.Height + 10
                Me.cmdChart.Left = Me.Left + Me.Width - 440
                Me.cmdReDoInfo.Top = Me.Top + Me.msgResult.Height + 10
                Me.cmdReDoInfo.Left = Me.Left + Me.Width - 560
                Me.lblCount.Top = Me.Top + Me.msgResult.Height + 10
            Else
                Me.Height = gHeight - 30
                Me.Width = gWidth - 4
                Me.grpLeft.Height = gHeight - 50
                Me.msgResult.Width = Me.Width - Me.grpLeft.Width - 20
                Me.msgResult.Height = gHeight - 80
                Me.cmdClose.Top = Me.Top + Me.msgResult.Height + 20
                Me.cmdClose.Left = Me.Left + Me.Width - 120
                Me.cmdPrint.Top = Me.Top + Me.msgResult.Height + 20
                Me.cmdPrint.Left = Me.Left + Me.Width - 200
                Me.cmdSave.Top = Me.Top + Me.msgResult.Height + 20
                Me.cmdSave.Left = Me.Left + Me.Width - 320
                Me.cmdChart.Top = Me.Top + Me.msgResult.Height + 20
                Me.cmdChart.Left = Me.Left + Me.Width - 440
                Me.cmdReDoInfo.Top = Me.Top + Me.msgResult.Height + 20
                Me.cmdReDoInfo.Left = Me.Left + Me.Width - 560
                Me.lblCount.Top = Me.Top + Me.msgResult.Height + 20
            End If

            ' Selecting the first date basis raises SelectedIndexChanged, which runs PartContent;
            ' if no grouping option is checked yet, that call only sets the window and empties the
            ' lists.
            If cboTimeKind.Items.Count > 0 Then Me.cboTimeKind.SelectedIndex = 0
            ' A "1" at position 84 of gUserPurview allows export, and at position 85 printing.
            If gUserPurview.Substring(84, 1) <> "1" Then Me.cmdSave.Enabled = False
            If gUserPurview.Substring(85, 1) <> "1" Then Me.cmdPrint.Enabled = False

        Catch ex As Exception
            ' Err still holds the caught exception here, so its number, source and description are
            ' shown and the description is passed to WriteErrLogFile.
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmOperation", "frmOperation_Load", Err.Description)
        End Try
    End Sub
    Private Sub frmBackReason_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Try
            ' Cleared on close so that a new instance of this form can be opened.
            blnBackReason = False
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    '对基本状态和时间段进行选择时引起重新统计
#Region "触发事件"
    ''' <summary>
    ''' A new date basis changes strDateKind, so lstAll is reloaded against the new column.
    ''' </summary>
    Private Sub cboTimeKind_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTimeKind.SelectedIndexChanged
        Try
            PartContent()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' This handler runs on both check and uncheck and is the only place that switches the pickers
    ''' between single day and range.
    ''' </summary>
    Private Sub radDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radDate.CheckedChanged
        Try
            If Me.radDate.Checked Then
                Me.dtpDate.Enabled = True
                Me.dtpStart.Enabled = False
                Me.dtpEnd.Enabled = False
            Else
                Me.dtpDate.Enabled = False
                Me.dtpStart.Enabled = True
                Me.dtpEnd.Enabled = True
            End If
            PartContent()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' The single-day picker requeries on every value change, unlike the range pickers, which wait
    ''' for Validated.
    ''' </summary>
    Private Sub dtpDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDate.ValueChanged
        Try
            PartContent()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub radDates_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radDates.CheckedChanged
        Try
            ' Only the newly checked button queries here; the matching uncheck of radDate is
            ' handled in radDate_CheckedChanged.
            If Not Me.radDates.Checked Then Return
            PartContent()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub dtpStart_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpStart.ValueChanged
    End Sub
    Private Sub dtpEnd_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpEnd.ValueChanged
    End Sub
    Private Sub radProducts_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radProducts.CheckedChanged
        Try
            ' A switch raises CheckedChanged on the button losing the check as well; returning
            ' when unchecked keeps it to one query per switch.
            If Not Me.radProducts.Checked Then Return
            PartContent()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub radClient_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radClient.CheckedChanged
        Try
            If Not Me.radClient.Checked Then Return
            PartContent()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Choosing 全部 or 部分 also runs PartContent, which empties lstPart, so values must be added to
    ''' lstPart after choosing 部分.
    ''' </summary>
    Private Sub radAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radAll.CheckedChanged
        Try
            If Not Me.radAll.Checked Then Return
            PartContent()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub radPart_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radPart.CheckedChanged
        Try
            If Not Me.radPart.Checked Then Return
            PartContent()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub radReason_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radReason.CheckedChanged
        Try
            If Not Me.radReason.Checked Then Return
            PartContent()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

#End Region
    '获取地区
    Private Function getArea()
        Dim strSql As String
        ' Areas come from Hospital with blank names left out, sorted by name.
        strSql = "select distinct Area from Hospital where Area<>''"
        ' Position 29 of gUserPurview set to 1 lists the areas of all hospitals; any other value
        ' adds the IsVip<>1 filter, the same position PartContent and the searches check.
        If gUserPurview.Substring(29, 1) = 1 Then
        Else
            strSql += " and IsVip<>1"
        End If
        strSql += " order by Area"
        ResultToCBO(cboArea, strSql, 1)
        ' Product kinds are listed with no blank filter and no ordering.
        strSql = "select distinct Kind from Product"
        ResultToCBO(cboProKind, strSql, 1)
    End Function
    '查询条件改变时，更新查询结果列表
    Private Function PartContent()
        Dim rstemp As ADODB.Recordset
        Dim strSql As String
        ' strQuery stays empty for users allowed to see VIP hospitals; otherwise it carries the
        ' hname filter into all three list queries.
        Dim strQuery As String = ""
        Dim i As Integer
        ' Any character other than "1" at position 29 of gUserPurview hides hospitals flagged
        ' isvip=1; the statistic queries apply the same rule again.
        If gUserPurview.Substring(29, 1) <> 1 Then
            strQuery = " and hname not in (select name from hospital where isvip=1) "
        End If
        ' While the date-range message is up, every call that re-enters here returns at once. A
        ' focus change caused by disabling the pickers therefore cannot open a second message.
        If IsShowMsg Then Exit Function
        If Me.radDates.Checked Then
            ' The window is built as text in the current short-date format and wrapped in
            ' gDatePar, so the server has to accept that format. A single day covers 00:00:00
            ' through 23:59:59 inclusive.
            datStart = Me.dtpStart.Value.ToShortDateString & " 00:00:00"
            datEnd = Me.dtpEnd.Value.ToShortDateString & " 23:59:59"
            ' Both ends are widened to whole days, so a start and end on the same day pass; only a
            ' start day later than the end day is rejected.
            If CDate(datStart) > CDate(datEnd) Then
                IsShowMsg = True
                Me.dtpStart.Enabled = False
                Me.dtpEnd.Enabled = False
                MsgBox("请选择正确的时间！")
                ' The pickers are enabled and the flag cleared before leaving; strDateKind and
                ' both lists keep the values from the last accepted window, while datStart and
                ' datEnd already hold the rejected ones.
                Me.dtpStart.Enabled = True
                Me.dtpEnd.Enabled = True
                IsShowMsg = False
                Exit Function
            End If
        Else
            ' In single-day mode the window is the picked day from 00:00:00 to 23:59:59, so no
            ' order check is needed.
            datStart = Me.dtpDate.Value.ToShortDateString & " 00:00:00"
            datEnd = Me.dtpDate.Value.ToShortDateString & " 23:59:59"
        End If

        ' The index follows the designer's item order: 0 AcceptDate, 1 DeliverDate, 2 FinishDate,
        ' 3 SendTime. With no selection strDateKind keeps the value from the previous call.
        If Me.cboTimeKind.SelectedIndex = 0 Then
            strDateK = "Mechanic.AcceptDate"
            ' The fragment compares the column with both ends, each wrapped in gDatePar, inclusive
            ' at both ends; the four branches differ only in the column name.
            strDateKind = " Mechanic.AcceptDate>=" & gDatePar & datStart & gDatePar & " and Mechanic.AcceptDate<=" & gDatePar & datEnd & gDatePar
        ElseIf Me.cboTimeKind.SelectedIndex = 1 Then
            strDateK = "Mechanic.DeliverDate"
            strDateKind = " Mechanic.DeliverDate>=" & gDatePar & datStart & gDatePar & " and Mechanic.DeliverDate<=" & gDatePar & datEnd & gDatePar
        ElseIf Me.cboTimeKind.SelectedIndex = 2 Then
            strDateK = "Mechanic.FinishDate"
            strDateKind = " Mechanic.FinishDate>=" & gDatePar & datStart & gDatePar & " and Mechanic.FinishDate<=" & gDatePar & datEnd & gDatePar
        ElseIf Me.cboTimeKind.SelectedIndex = 3 Then
            strDateK = "Mechanic.SendTime"
            strDateKind = " Mechanic.SendTime>=" & gDatePar & datStart & gDatePar & " and Mechanic.SendTime<=" & gDatePar & datEnd & gDatePar
        End If

        ' Every change of date, basis or grouping empties both lists, so the picks in lstPart are
        ' lost and must be made again.
        Me.lstAll.Items.Clear()
        Me.lstPart.Items.Clear()
        ' With none of the three groupings checked the lists stay empty, though the window and
        ' strDateKind are still updated for later calls.
        If Me.radProducts.Checked = False And Me.radClient.Checked = False And Me.radReason.Checked = False Then Exit Function
        rstemp = New ADODB.Recordset
        If Me.radReason.Checked Then
            ' Only orders with Finished of 4 or more are listed, the same threshold the statistic
            ' queries use.
            strSql = "select distinct Reason from MReason where MID in (select ID from Mechanic where " & strDateKind & " and Finished>=4 " & strQuery & ")"
        ElseIf Me.radClient.Checked Then
            ' Hospitals are taken from Mechanic.HName of orders with Finished of 4 or more in the
            ' window, after the VIP filter in strQuery.
            strSql = "select distinct HName from Mechanic where " & strDateKind & " and Finished>=4 " & strQuery & " "
        ElseIf Me.radProducts.Checked Then
            ' The product list takes only detail rows with TPosition from 11 to 69 on orders that
            ' have ReDoPos entries. Unlike the other two lists, it applies no Finished filter.
            strSql = "select distinct ToothKind from MDetail,Mechanic,ReDoPos where Mechanic.ID=MDetail.MID and Mechanic.ID=ReDoPos.MID and MDetail.TPosition>10 and MDetail.TPosition<70  " & strQuery & "  and  " & strDateKind
        Else
            Exit Function
        End If
        ' The recordset is read once, front to back, by RecordCount and MoveNext and closed at the
        ' end of the method.
        rstemp.Open(strSql, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, -1)
        If rstemp.RecordCount > 0 Then
            rstemp.MoveFirst()
            For i = 0 To rstemp.RecordCount - 1
                ' A null first field is skipped, so a null reason, hospital or product never
                ' enters lstAll.
                If Not IsDBNull(rstemp.Fields(0).Value) Then
                    ' IndexOf keeps lstAll free of duplicates, which cmdAdd and the IN lists rely
                    ' on.
                    If Me.lstAll.Items.IndexOf(rstemp.Fields(0).Value) < 0 Then Me.lstAll.Items.Add(rstemp.Fields(0).Value)
                End If
                rstemp.MoveNext()
            Next i
        End If
        rstemp.Close()
    End Function
    '查询产品或客户(查询有返工的产品或客户)
    Private Function searchProOrCli()
        Dim rstemp As ADODB.Recordset
        Dim strSql As String
        Dim i As Integer
        ' Like PartContent, both lists are cleared first, so lstPart picks are lost.
        Me.lstAll.Items.Clear()
        Me.lstPart.Items.Clear()
        If Me.radProducts.Checked = False And Me.radClient.Checked = False Then Exit Function
        rstemp = New ADODB.Recordset
        If Me.radProducts.Checked Then
            ' Products here come from every detail row with TPosition 11 to 69 in the window,
            ' without the ReDoPos join or the VIP filter PartContent uses.
            strSql = "select distinct ToothKind from MDetail,Mechanic where Mechanic.ID=MDetail.MID and MDetail.TPosition>10 and MDetail.TPosition<70 and " & strDateKind
        ElseIf Me.radClient.Checked Then
            ' Hospitals of every order in the window, with no Finished threshold.
            strSql = "select distinct HName from Mechanic where " & strDateKind
        Else
            Exit Function
        End If
        rstemp.Open(strSql, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, -1)
        If rstemp.RecordCount > 0 Then
            rstemp.MoveFirst()
            For i = 0 To rstemp.RecordCount - 1
                If Not IsDBNull(rstemp.Fields(0).Value) Then
                    ' Values are added without an IndexOf check; DISTINCT in the SQL keeps them
                    ' unique.
                    lstAll.Items.Add(rstemp.Fields(0).Value)
                End If
                rstemp.MoveNext()
            Next i
        End If
        rstemp.Close()
    End Function
    '查询（制作流程）
    Private Function Search(ByVal intKind As Integer)
        Dim arrResult As New ArrayList
        Dim aryReasonIDResult As New ArrayList
        Dim strSelect1 As String = ""
        Dim rstemp As New ADODB.Recordset
        Dim intTotal As Decimal = 0
        Dim strTotal As Decimal = 0
        Dim intCount As Integer = 0
        Dim strSql As String
        Dim intR As Integer
        Dim intC As Integer
        Dim strareaKind As String = ""
        Dim intHIndex As Integer
        Dim arr As New ArrayList
        Dim i As Integer
        ' Search covers only the reason and client groupings; cmdSearch sends the product grouping
        ' to getProRedoInfo.
        If Not Me.radReason.Checked And Not Me.radClient.Checked Then MsgBox("请选择‘按原因’或者‘按客户’！") : Exit Function
        If Not Me.radAll.Checked And Not Me.radPart.Checked Then MsgBox("请选择‘全部’或者‘部分’！") : Exit Function
        ' The IN list comes from every value in lstAll under 全部, or only the lstPart picks under
        ' 部分.
        If Me.radAll.Checked Then
            If Me.lstAll.Items.Count > 0 Then
                For intR = 0 To Me.lstAll.Items.Count - 1
                    If strSelect1 = "" Then
                        ' Each value is quoted for an IN list with single quotes doubled, so ab'c
                        ' becomes 'ab''c'.
                        strSelect1 = "'" & Replace(CStr(Me.lstAll.Items.Item(intR)), "'", "''") & "'"
                    Else
                        strSelect1 &= ",'" & Replace(CStr(Me.lstAll.Items.Item(intR)), "'", "''") & "'"
                    End If
                Next
            Else
                ' An empty list ends the search before any query, and the grid keeps only the
                ' headers clsMsg built.
                Exit Function
            End If
        Else
            If Me.lstPart.Items.Count > 0 Then
                For intR = 0 To Me.lstPart.Items.Count - 1
                    If strSelect1 = "" Then
                        strSelect1 = "'" & Replace(CStr(Me.lstPart.Items.Item(intR)), "'", "''") & "'"
                    Else
                        strSelect1 &= ",'" & Replace(CStr(Me.lstPart.Items.Item(intR)), "'", "''") & "'"
                    End If
                Next
            Else
                Exit Function
            End If
        End If
        ' Area filter: blank or 全部 adds nothing; any other text must equal Mechanic.Area, with
        ' quotes doubled.
        If Me.cboArea.Text <> "" And Me.cboArea.Text <> "全部" Then
            strareaKind = " and Mechanic.Area='" & Replace(Me.cboArea.Text, "'", "''") & "'"
        End If
        If Me.cboReDoKind.Text <> "" And Me.cboReDoKind.Text <> "全部" And Me.cboReDoKind.SelectedIndex >= 0 Then
            ' ReDoKind is stored as the list position minus one: "返修" at index 1 gives 0 and "重做"
            ' at index 2 gives 1. Reordering the designer's item list changes which value is
            ' searched.
            strareaKind &= " and Mechanic.ReDoKind=" & Me.cboReDoKind.SelectedIndex - 1
        ElseIf Trim(Me.cboReDoKind.Text) <> "" Or Me.cboReDoKind.Text <> "全部" Then
            ' Reached whenever no specific kind was picked; for blank, 全部 or any other text the
            ' ElseIf condition holds, so the query then keeps only orders whose ReDoKind is not
            ' null.
            strareaKind &= " and  Mechanic.ReDoKind Is not null "
        End If

        ' Product kind keeps orders having at least one detail row whose ToothKind is a Product
        ' name of that kind.
        If Me.cboProKind.Text <> "" And Me.cboProKind.Text <> "全部" Then
            strareaKind &= " and Mechanic.ID in (select Distinct MID from MDetail where ToothKind in (select Name from Product where Kind='" & Replace(Me.cboProKind.Text, "'", "''") & "'))"
        End If
        '获取部门
        If Me.cboDept.Text <> "" Then
            ' The department and employee filters keep orders that have a ReasonPerson row with
            ' RDMID equal to the order ID and a matching Dept or EName; both can apply together.
            strareaKind &= " and Mechanic.ID in (select RDMID from ReasonPerson where Dept='" & Replace(Me.cboDept.Text, "'", "''") & "')"
        End If
        '获取员工
        If Me.cboEmp.Text <> "" Then
            strareaKind &= " and Mechanic.ID in (select RDMID from ReasonPerson where EName='" & Replace(Me.cboEmp.Text, "'", "''") & "')"
        End If
        If gUserPurview.Substring(29, 1) <> 1 Then
            strareaKind &= " and Mechanic.hname not in (select name from hospital where isvip=1) "
        End If

        If chkShowDetail.Checked Then
            If intKind = 0 Then
                ' Detail by reason gives one row per order and reason; fields 0 to 3 go to columns
                ' 1 to 4 (reason, hospital, doctor, order number) and fields 4 to 7 give the ID,
                ' AcceptDate, FinishDate and OldNum the loop writes further right.
                strSql = "select MReason.Reason,HName,Mechanic.DName,Mechanic.FactureNo,Mechanic.ID,AcceptDate,FinishDate,OldNum from Mechanic,MReason  where Mechanic.ID=MReason.MID and " & strDateKind & " and Finished>=4 and MReason.Reason in (" & strSelect1 & ") " & strareaKind & " order by MReason.Reason,Mechanic.HName"
            ElseIf intKind = 1 Then
                ' Detail by client puts the hospital first and the reason second, sorted by
                ' hospital and doctor, so each hospital's rows are contiguous.
                strSql = "select HName,MReason.Reason,Mechanic.DName,Mechanic.FactureNo,Mechanic.ID,AcceptDate,FinishDate,OldNum from Mechanic,MReason  where Mechanic.ID=MReason.MID and " & strDateKind & " and Finished>=4 and HName in (" & strSelect1 & ") " & strareaKind & " order by Mechanic.HName,Mechanic.DName,MReason.Reason"
            Else
                Exit Function
            End If
        Else
            If intKind = 0 Then
                ' Summary by reason: one row per reason and hospital, with distinct orders in
                ' field 2 and distinct detail rows in field 3 as the re-work tooth count; joining
                ' MDetail drops orders that have no detail rows.
                strSql = "select MReason.Reason,HName,Count(distinct MReason.MID),Count(distinct MDetail.ID) from Mechanic,MReason,MDetail  where Mechanic.ID=MDetail.MID and Mechanic.ID=MReason.MID and " & strDateKind & " and Finished>=4 and MReason.Reason in (" & strSelect1 & ") " & strareaKind & " group by MReason.Reason,HName order by MReason.Reason"
            ElseIf intKind = 1 Then
                strSql = "select mm.HN,count(distinct mm.RFCount),count(distinct p.ID),count(distinct mm.ATCount),count(distinct p.ID)/count(distinct mm.ATCount)"
                strSql &= " from (select HName HN,m.ID RFCount,md.ID ATCount from Mechanic m,MDetail md where m.ID=md.MID and m.Finished>=4 and HName in ('示例诊所') "
                strSql &= " and  m.AcceptDate>='2010-5-11 00:00:00' and m.AcceptDate<='2010-5-11 23:59:59') mm left join ReDoPos p on mm.RFCount=p.MID"
                strSql &= " group by mm.HN"

            Else
                Exit Function
            End If
        End If

        ' A non-blank order number replaces the whole query. Only the date window, Finished>=4 and
        ' a substring match on FactureNo remain. The list selection and the area, type, class,
        ' department, employee and VIP filters are not applied.
        If Not Me.txtFNo.Text.Trim = "" Then
            If chkShowDetail.Checked Then
                If intKind = 0 Then
                    ' The order-number variants keep the same column layout as the queries above,
                    ' so the loop below writes them the same way.
                    strSql = "select MReason.Reason,HName,Mechanic.DName,Mechanic.FactureNo,Mechanic.ID,AcceptDate,FinishDate,OldNum from Mechanic,MReason  where Mechanic.ID=MReason.MID and " & strDateKind & " and Finished>=4 and Mechanic.FactureNo like '%" & Replace(Me.txtFNo.Text, "'", "''") & "%' order by MReason.Reason,Mechanic.HName"
                ElseIf intKind = 1 Then
                    strSql = "select HName,MReason.Reason,Mechanic.DName,Mechanic.FactureNo,Mechanic.ID,AcceptDate,FinishDate,OldNum from Mechanic,MReason  where Mechanic.ID=MReason.MID and " & strDateKind & " and Finished>=4 and Mechanic.FactureNo like '%" & Replace(Me.txtFNo.Text, "'", "''") & "%' order by Mechanic.HName,Mechanic.DName,MReason.Reason"
                Else
                    Exit Function
                End If
            Else
                If intKind = 0 Then
                    ' This summary has no ORDER BY, so its rows come in the server's order.
                    strSql = "select MReason.Reason,HName,Count(distinct MReason.MID),Count(distinct MDetail.ID) from Mechanic,MReason,MDetail  where Mechanic.ID=MDetail.MID and Mechanic.ID=MReason.MID and " & strDateKind & " and Finished>=4 and Mechanic.FactureNo like '%" & Replace(Me.txtFNo.Text, "'", "''") & "%' group by MReason.Reason,HName"
                ElseIf intKind = 1 Then
                    ' By client with an order number, rows group by hospital and then reason,
                    ' giving the reason in column 2.
                    strSql = "select HName,MReason.Reason,Count(distinct MReason.MID),Count(distinct MDetail.ID) from Mechanic,MReason,MDetail  where Mechanic.ID=MDetail.MID and Mechanic.ID=MReason.MID and " & strDateKind & " and Finished>=4 and Mechanic.FactureNo like '%" & Replace(Me.txtFNo.Text, "'", "''") & "%' group by HName,MReason.Reason"
                Else
                    Exit Function
                End If
            End If

        End If
        rstemp.Open(strSql, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, -1)
        ' listMID is emptied only when records come back; with none, the grid keeps its header and
        ' one blank row and cmdSearch reports 0.
        If rstemp.RecordCount > 0 Then
            listMID.Clear()
            rstemp.MoveFirst()
            For i = 0 To rstemp.RecordCount - 1
                If Not IsDBNull(rstemp.Fields(0).Value) Then
                    ' Each record is written into the last grid row, and msgResult.AddItem then
                    ' appends a fresh blank row. The grid therefore always ends with one empty
                    ' row, data rows are 1 to Rows-2, and that is why counts and loops elsewhere
                    ' stop at Rows-2.
                    Me.msgResult.TextMatrix(Me.msgResult.Rows - 1, 1) = rstemp.Fields(0).Value
                End If
                If Not IsDBNull(rstemp.Fields(1).Value) Then
                    Me.msgResult.TextMatrix(Me.msgResult.Rows - 1, 2) = rstemp.Fields(1).Value
                End If
                If Not IsDBNull(rstemp.Fields(2).Value) Then
                    Me.msgResult.TextMatrix(Me.msgResult.Rows - 1, 3) = rstemp.Fields(2).Value
                End If
                ' Field 3 is written without a null check: the order number in detail mode, the
                ' tooth count in summary mode.
                Me.msgResult.TextMatrix(Me.msgResult.Rows - 1, 4) = rstemp.Fields(3).Value
                If chkShowDetail.Checked Then
                    ' listMID runs parallel to the grid: listMID(k) is the Mechanic.ID of grid row
                    ' k+1. mnuProc, mnuInput and ShowDetail rely on that pairing, so rows and IDs
                    ' must be added in step.
                    listMID.Add(rstemp.Fields(4).Value)
                    ' getReDoInfo also writes into row Rows-1, so it has to run before AddItem
                    ' moves the last row on.
                    getReDoInfo(rstemp.Fields(4).Value)
                    ' AcceptDate goes to column 9 as a short date and is converted without a null
                    ' check, while FinishDate and OldNum below are skipped when null.
                    Me.msgResult.TextMatrix(Me.msgResult.Rows - 1, 9) = CDate(rstemp.Fields(5).Value).ToShortDateString
                    If Not IsDBNull(rstemp.Fields(6).Value) Then
                        Me.msgResult.TextMatrix(Me.msgResult.Rows - 1, 10) = CDate(rstemp.Fields(6).Value).ToShortDateString
                    End If
                    If Not IsDBNull(rstemp.Fields(7).Value) Then
                        Me.msgResult.TextMatrix(Me.msgResult.Rows - 1, 12) = rstemp.Fields(7).Value
                    End If
                Else
                    ' In summary mode intCount totals the re-work teeth of every row so each row's
                    ' share can be worked out after the loop. For rows of 2, 3 and 5 teeth the
                    ' total is 10, and the middle row shows 30.00.
                    intCount += rstemp.Fields(3).Value
                End If
                rstemp.MoveNext()
                msgResult.AddItem("")
                ' Lets the window repaint between the records of a long result.
                Application.DoEvents()
            Next i
        End If
        rstemp.Close()
        If chkShowDetail.Checked Then
            If intKind = 0 Then
                strSql = "select Mechanic.ID from Mechanic,MReason  where Mechanic.ID=MReason.MID and " & strDateKind & " and Finished>=4 and MReason.Reason in (" & strSelect1 & ") " & strareaKind
            ElseIf intKind = 1 Then
                strSql = "select Mechanic.ID from Mechanic,MReason  where Mechanic.ID=MReason.MID and " & strDateKind & " and Finished>=4 and HName in (" & strSelect1 & ") " & strareaKind
            End If
            ' From here strSql holds the hospital of the previous row, so a hospital's rate is
            ' queried again only when the hospital changes between rows. The rate is orders with
            ' Finished>=4 over all orders of that hospital in the date window, times 100: 45 of 50
            ' gives 90.00.
            strSql = ""
            ' Each detail row gets its hospital's rate in column 5 and its responsible people;
            ' grid row i+1 is the one paired with listMID(i).
            For i = 0 To listMID.Count - 1
                If strSql = "" Then
                    If intKind = 0 Then
                        ' By reason the hospital is in column 2, by client in column 1, matching
                        ' the headers clsMsg sets.
                        strSql = msgResult.TextMatrix(i + 1, 2)
                    ElseIf intKind = 1 Then
                        strSql = msgResult.TextMatrix(i + 1, 1)
                    End If
                    ' Both counts use the same window and the row's own order is in both, so the
                    ' denominator is at least 1 and never below the numerator.
                    strSelect1 = Format(GetFirstRecord("select count(ID) from Mechanic where Finished>=4 and HName='" & Replace(strSql, "'", "''") & "' and " & strDateKind, 0, 0) / GetFirstRecord("select count(ID) from Mechanic where HName='" & Replace(strSql, "'", "''") & "' and " & strDateKind, 0, 0) * 100, "##0.00")
                ElseIf intKind = 0 Then
                    ' By reason the rows are sorted by reason first, so a hospital that reappears
                    ' under a later reason is queried again; by client the rows are sorted by
                    ' hospital and each hospital is queried once.
                    If strSql <> msgResult.TextMatrix(i + 1, 2) Then
                        strSql = msgResult.TextMatrix(i + 1, 2)
                        strSelect1 = Format(GetFirstRecord("select count(ID) from Mechanic where Finished>=4 and HName='" & Replace(strSql, "'", "''") & "' and " & strDateKind, 0, 0) / GetFirstRecord("select count(ID) from Mechanic where HName='" & Replace(strSql, "'", "''") & "' and " & strDateKind, 0, 0) * 100, "##0.00")
                    End If
                ElseIf intKind = 1 Then
                    If strSql <> msgResult.TextMatrix(i + 1, 1) Then
                        strSql = msgResult.TextMatrix(i + 1, 1)
                        strSelect1 = Format(GetFirstRecord("select count(ID) from Mechanic where Finished>=4 and HName='" & Replace(strSql, "'", "''") & "' and " & strDateKind, 0, 0) / GetFirstRecord("select count(ID) from Mechanic where HName='" & Replace(strSql, "'", "''") & "' and " & strDateKind, 0, 0) * 100, "##0.00")
                    End If
                End If
                ' Every row of one hospital shows the same rate.
                msgResult.TextMatrix(i + 1, 5) = strSelect1
                ' ReasonPerson is read per order by RDMID; listMID holds the ID from Mechanic,
                ' inserted unquoted.
                strSql = "select Dept,EName from ReasonPerson where RDMID=" & listMID.Item(i)
                rstemp.Open(strSql, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, -1)
                If rstemp.RecordCount > 0 Then
                    For intC = 0 To rstemp.RecordCount - 1
                        If Not IsDBNull(rstemp.Fields(0).Value) And Not IsDBNull(rstemp.Fields(1).Value) Then
                            intHIndex = arr.IndexOf(rstemp.Fields(0).Value)
                            If intHIndex >= 0 Then
                                msgResult.TextMatrix(i + 1, intHIndex + 13) = rstemp.Fields(1).Value
                            End If
                        End If
                    Next
                End If
                rstemp.Close()
                Application.DoEvents()
            Next
        Else
            ' Row Rows-1 is the trailing blank row, so the loop stops at Rows-2.
            For intR = 1 To msgResult.Rows - 2
                msgResult.TextMatrix(intR, 5) = Format(msgResult.TextMatrix(intR, 4) / intCount * 100, "##0.00")
                Application.DoEvents()
            Next
        End If
    End Function
    '查询（客户/医院返工率）
    Private Function SearchHosRedo()
        Dim arrResult As New ArrayList
        Dim aryReasonIDResult As New ArrayList
        Dim aryTotal As New ArrayList                 '定义总的递增的医院
        Dim strSelect1 As String = ""
        Dim rstemp As New ADODB.Recordset
        Dim intserie As Integer = 0
        Dim strSql As String
        Dim intR As Integer
        Dim intC As Integer
        Dim strareaKind As String = ""
        If Not Me.radReason.Checked And Not Me.radClient.Checked Then MsgBox("请选择‘按原因’或者‘按客户’！") : Exit Function
        If Not Me.radAll.Checked And Not Me.radPart.Checked Then MsgBox("请选择‘全部’或者‘部分’！") : Exit Function
        If Me.radAll.Checked Then
            If Me.lstAll.Items.Count > 0 Then
                For intR = 0 To Me.lstAll.Items.Count - 1
                    If strSelect1 = "" Then
                        strSelect1 = "'" & Replace(CStr(Me.lstAll.Items.Item(intR)), "'", "''") & "'"
                    Else
                        strSelect1 &= ",'" & Replace(CStr(Me.lstAll.Items.Item(intR)), "'", "''") & "'"
                    End If
                Next
            Else
                Exit Function
            End If
        Else
            If Me.lstPart.Items.Count > 0 Then
                For intR = 0 To Me.lstPart.Items.Count - 1
                    If strSelect1 = "" Then
                        strSelect1 = "'" & Replace(CStr(Me.lstPart.Items.Item(intR)), "'", "''") & "'"
                    Else
                        strSelect1 &= ",'" & Replace(CStr(Me.lstPart.Items.Item(intR)), "'", "''") & "'"
                    End If
                Next
            Else
                Exit Function
            End If
        End If
        If Me.cboArea.Text <> "" And Me.cboArea.Text <> "全部" Then
            strareaKind = " and Mechanic.Area='" & Replace(Me.cboArea.Text, "'", "''") & "'"
        End If
        If Me.cboReDoKind.Text <> "" And Me.cboReDoKind.Text <> "全部" And Me.cboReDoKind.SelectedIndex >= 0 Then
            strareaKind &= " and Mechanic.ReDoKind=" & Me.cboReDoKind.SelectedIndex - 1
        ElseIf Trim(Me.cboReDoKind.Text) <> "" Or Me.cboReDoKind.Text <> "全部" Then
            strareaKind &= " and  Mechanic.ReDoKind Is not null "
        End If
        '产品类型
        If Me.cboProKind.Text <> "" And Me.cboProKind.Text <> "全部" Then
            strareaKind &= " and Mechanic.ID in (select Distinct MID from MDetail where ToothKind in (select Name from Product where Kind='" & Replace(Me.cboProKind.Text, "'", "''") & "'))"
        End If
        '获取部门
        If Me.cboDept.Text <> "" Then
            strareaKind &= " and Mechanic.ID in (select RDMID from ReasonPerson where Dept='" & Replace(Me.cboDept.Text, "'", "''") & "')"
        End If
        '获取员工
        If Me.cboEmp.Text <> "" Then
            strareaKind &= " and Mechanic.ID in (select RDMID from ReasonPerson where EName='" & Replace(Me.cboEmp.Text, "'", "''") & "')"
        End If
        If gUserPurview.Substring(29, 1) <> 1 Then
            strareaKind &= " and Mechanic.hname not in (select name from hospital where isvip=1) "
        End If
        ' Here the order number is one more filter added to the others, unlike Search, where it
        ' replaces the list and filter conditions.
        If Me.txtFNo.Text <> "" Then strareaKind &= " and Mechanic.FactureNo like '%" & Replace(Me.txtFNo.Text, "'", "''") & "%'"

        ' Per hospital and product: distinct orders and distinct re-work detail rows; only the
        ' first four fields are copied, giving hospital, product, orders and teeth in columns 1 to
        ' 4.
        strSql = "select mm.HN,mm.tk,count(distinct mm.RFCount),count(distinct mm.ATCount),count(distinct mm.ATCount),count(distinct p.ID)/count(distinct mm.ATCount)"
        strSql &= " from (select HName HN,m.ID RFCount,md.ID ATCount,ToothKind tk from Mechanic m,MDetail md where m.ID=md.MID and m.Finished>=4 and HName in (" & strSelect1 & ") "
        ' The inner query aliases Mechanic as m, so the shared date and filter clauses are
        ' rewritten to m before being inserted.
        strSql &= " and  " & strDateKind.Replace("Mechanic", "m") & strareaKind.Replace("Mechanic", "m") & " and md.Remark='返工') mm left join ReDoPos p on mm.RFCount=p.MID"
        strSql &= " group by mm.HN,mm.tk"
        strSql &= " Order by mm.HN,mm.tk"

        rstemp.Open(strSql, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, -1)
        ' With no records the grid keeps the two rows clsMsg made.
        If rstemp.RecordCount > 0 Then
            ' The grid gets a header row, one row per record and the trailing blank row, the same
            ' layout Search produces.
            msgResult.Rows = rstemp.RecordCount + 2
            For intR = 0 To rstemp.RecordCount - 1
                ' The key is the hospital name followed by the product, so the second query finds
                ' each row by the same concatenation.
                aryTotal.Add(rstemp.Fields(0).Value & rstemp.Fields(1).Value)
                For intC = 1 To 4
                    msgResult.TextMatrix(intR + 1, intC) = rstemp.Fields(intC - 1).Value
                Next
                rstemp.MoveNext()
                Application.DoEvents()
            Next
        End If
        rstemp.Close()

        ' This denominator applies only the hospital list and the date window, not Finished or the
        ' other filters, so it counts every detail row of the pair.
        strSql = "select HName,ToothKind,count(distinct md.ID) from Mechanic m,MDetail md where m.ID=md.MID and HName in (" & strSelect1 & ") and " & strDateKind.Replace("Mechanic", "m")
        strSql &= " group by HName,ToothKind"
        rstemp.Open(strSql, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, -1)
        If rstemp.RecordCount > 0 Then
            For intR = 0 To rstemp.RecordCount - 1
                ' Pairs with detail rows in the window but no re-work rows are not in aryTotal and
                ' are skipped.
                intserie = aryTotal.IndexOf(rstemp.Fields(0).Value & rstemp.Fields(1).Value)
                If intserie >= 0 Then
                    ' Column 5 gets the pair's total teeth and column 6 re-work teeth over that
                    ' total, times 100: 3 of 40 gives 7.50.
                    msgResult.TextMatrix(intserie + 1, 5) = rstemp.Fields(2).Value
                    If rstemp.Fields(2).Value > 0 Then
                        msgResult.TextMatrix(intserie + 1, 6) = Format(msgResult.TextMatrix(intserie + 1, 4) / rstemp.Fields(2).Value * 100, "##0.00")
                    Else
                        ' A zero total shows 0 instead of dividing.
                        msgResult.TextMatrix(intserie + 1, 6) = 0
                    End If
                End If
                rstemp.MoveNext()
                Application.DoEvents()
            Next
        End If
        rstemp.Close()
    End Function
    '查询（产品/客户返工率）
    Private Function SearchHosProRedo()
        Dim arrResult As New ArrayList
        Dim aryReasonIDResult As New ArrayList
        Dim aryTotal As New ArrayList                 '定义总的递增的医院
        Dim strSelect1 As String = ""
        Dim rstemp As New ADODB.Recordset
        Dim intserie As Integer = 0
        Dim strSql As String
        Dim intR As Integer
        Dim intC As Integer
        Dim strareaKind As String = ""
        If Not Me.radReason.Checked And Not Me.radClient.Checked Then MsgBox("请选择‘按原因’或者‘按客户’！") : Exit Function
        If Not Me.radAll.Checked And Not Me.radPart.Checked Then MsgBox("请选择‘全部’或者‘部分’！") : Exit Function
        If Me.radAll.Checked Then
            If Me.lstAll.Items.Count > 0 Then
                For intR = 0 To Me.lstAll.Items.Count - 1
                    If strSelect1 = "" Then
                        strSelect1 = "'" & Replace(CStr(Me.lstAll.Items.Item(intR)), "'", "''") & "'"
                    Else
                        strSelect1 &= ",'" & Replace(CStr(Me.lstAll.Items.Item(intR)), "'", "''") & "'"
                    End If
                Next
            Else
                Exit Function
            End If
        Else
            If Me.lstPart.Items.Count > 0 Then
                For intR = 0 To Me.lstPart.Items.Count - 1
                    If strSelect1 = "" Then
                        strSelect1 = "'" & Replace(CStr(Me.lstPart.Items.Item(intR)), "'", "''") & "'"
                    Else
                        strSelect1 &= ",'" & Replace(CStr(Me.lstPart.Items.Item(intR)), "'", "''") & "'"
                    End If
                Next
            Else
                Exit Function
            End If
        End If
        If Me.cboArea.Text <> "" And Me.cboArea.Text <> "全部" Then
            strareaKind = " and Mechanic.Area='" & Replace(Me.cboArea.Text, "'", "''") & "'"
        End If
        If Me.cboReDoKind.Text <> "" And Me.cboReDoKind.Text <> "全部" And Me.cboReDoKind.SelectedIndex >= 0 Then
            strareaKind &= " and Mechanic.ReDoKind=" & Me.cboReDoKind.SelectedIndex - 1
        ElseIf Trim(Me.cboReDoKind.Text) <> "" Or Me.cboReDoKind.Text <> "全部" Then
            strareaKind &= " and  Mechanic.ReDoKind Is not null "
        End If
        '产品类型
        If Me.cboProKind.Text <> "" And Me.cboProKind.Text <> "全部" Then
            strareaKind &= " and Mechanic.ID in (select Distinct MID from MDetail where ToothKind in (select Name from Product where Kind='" & Replace(Me.cboProKind.Text, "'", "''") & "'))"
        End If

        If Me.txtFNo.Text <> "" Then strareaKind &= " and Mechanic.FactureNo like '%" & Replace(Me.txtFNo.Text, "'", "''") & "%'"

        ' One row per hospital: the second field is an empty literal, so grid column 2 stays
        ' blank, column 3 gets distinct orders and column 4 distinct ReDoPos entries; unlike
        ' SearchHosRedo, the 返工 remark, department, employee and VIP filters are not applied.
        strSql = "select mm.HN,'',count(distinct mm.RFCount),count(distinct p.ID),count(distinct mm.ATCount),count(distinct p.ID)/count(distinct mm.ATCount)"
        strSql &= " from (select HName HN,m.ID RFCount,md.ID ATCount from Mechanic m,MDetail md where m.ID=md.MID and m.Finished>=4 and HName in (" & strSelect1 & ") "
        strSql &= " and  " & strDateKind.Replace("Mechanic", "m") & strareaKind.Replace("Mechanic", "m") & ") mm left join ReDoPos p on mm.RFCount=p.MID"
        strSql &= " group by mm.HN"

        rstemp.Open(strSql, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, -1)
        If rstemp.RecordCount > 0 Then
            msgResult.Rows = rstemp.RecordCount + 2
            For intR = 0 To rstemp.RecordCount - 1
                aryTotal.Add(rstemp.Fields(0).Value)
                For intC = 1 To 4
                    msgResult.TextMatrix(intR + 1, intC) = rstemp.Fields(intC - 1).Value
                Next
                rstemp.MoveNext()
                Application.DoEvents()
            Next
        End If
        rstemp.Close()

        ' The per-hospital total counts every detail row in the window for the listed hospitals,
        ' and column 6 divides column 4 by it.
        strSql = "select HName,count(distinct md.ID) from Mechanic m,MDetail md where m.ID=md.MID and HName in (" & strSelect1 & ") and " & strDateKind.Replace("Mechanic", "m")
        strSql &= " group by HName"
        rstemp.Open(strSql, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, -1)
        If rstemp.RecordCount > 0 Then
            For intR = 0 To rstemp.RecordCount - 1
                intserie = aryTotal.IndexOf(rstemp.Fields(0).Value)
                If intserie >= 0 Then
                    msgResult.TextMatrix(intserie + 1, 5) = rstemp.Fields(1).Value
                    If rstemp.Fields(1).Value > 0 Then
                        msgResult.TextMatrix(intserie + 1, 6) = Format(msgResult.TextMatrix(intserie + 1, 4) / rstemp.Fields(1).Value * 100, "##0.00")
                    Else
                        msgResult.TextMatrix(intserie + 1, 6) = 0
                    End If
                End If
                rstemp.MoveNext()
                Application.DoEvents()
            Next
        End If
        rstemp.Close()
    End Function
    '获取返工录入信息
    Private Function getReDoInfo(ByVal intMID As Integer)
        Dim i As Integer
        Dim arr As New ArrayList
        Dim arrColor As New ArrayList
        Dim arrPos As New ArrayList
        Dim strsql As String
        ' Re-work detail rows of this order whose TPosition has a ReDoPos entry on the same order.
        strsql = "select ToothKind,Color,TPosition from MDetail where Remark='返工' and MID=" & intMID & " and exists (select * from ReDoPos where ReDoPos.MID=MDetail.MID and Pos=TPosition)"
        Dim rstemp1 As New ADODB.Recordset

        rstemp1.Open(strsql, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, -1)
        If rstemp1.RecordCount > 0 Then
            For i = 0 To rstemp1.RecordCount - 1
                ' arr, arrColor and arrPos gather distinct product, color and position values; a
                ' null product is not filtered out, while null color and position are.
                If arr.IndexOf(rstemp1.Fields(0).Value) < 0 Then arr.Add(rstemp1.Fields(0).Value)
                If Not IsDBNull(rstemp1.Fields(1).Value) Then
                    If arrColor.IndexOf(rstemp1.Fields(1).Value) < 0 Then arrColor.Add(rstemp1.Fields(1).Value)
                End If
                If Not IsDBNull(rstemp1.Fields(2).Value) Then
                    If arrPos.IndexOf(rstemp1.Fields(2).Value) < 0 Then arrPos.Add(rstemp1.Fields(2).Value)
                End If
                rstemp1.MoveNext()
            Next i
        End If
        Me.msgResult.TextMatrix(Me.msgResult.Rows - 1, 6) = lstToStr(arr) '返工产品
        ' Column 7 gets the number of matching detail rows, repeated products included, as the
        ' tooth count.
        Me.msgResult.TextMatrix(Me.msgResult.Rows - 1, 7) = rstemp1.RecordCount '义齿数量
        Me.msgResult.TextMatrix(Me.msgResult.Rows - 1, 8) = lstToStr(arrColor) '牙色
        Me.msgResult.TextMatrix(Me.msgResult.Rows - 1, 11) = lstToStr(arrPos) '牙位
        rstemp1.Close()
        ' arr and arrColor are cleared and reused for the people query.
        arr.Clear()
        arrColor.Clear()
        ' Then the responsible people: distinct names go to column 13 and distinct departments to
        ' column 14.
        strsql = "select EName,Dept from ReasonPerson where RDMID=" & intMID
        rstemp1.Open(strsql, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, -1)
        If rstemp1.RecordCount > 0 Then
            For i = 0 To rstemp1.RecordCount - 1
                If Not IsDBNull(rstemp1.Fields(0).Value) Then
                    If arr.IndexOf(rstemp1.Fields(0).Value) < 0 Then arr.Add(rstemp1.Fields(0).Value)
                End If
                If Not IsDBNull(rstemp1.Fields(1).Value) Then
                    If arrColor.IndexOf(rstemp1.Fields(1).Value) < 0 Then arrColor.Add(rstemp1.Fields(1).Value)
                End If
                rstemp1.MoveNext()
            Next i
        End If
        rstemp1.Close()
        Me.msgResult.TextMatrix(Me.msgResult.Rows - 1, 13) = lstToStr(arr) '责任人
        Me.msgResult.TextMatrix(Me.msgResult.Rows - 1, 14) = lstToStr(arrColor) '责任部门
    End Function
    '读取系统配置到报表打印
    Private Function ReadXML()
        ' set.xml is read from the application folder; a missing or malformed file throws to the
        ' caller, frmBackReason_Load.
        xmlInfo.Load(Application.StartupPath & "\set.xml")

        ' Settings are read purely by node position: ChildNodes.Item(1) is the second top-level
        ' node, and inserting, removing or reordering any node before these, comments included,
        ' changes what is read.
        strFValue3 = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(3).ChildNodes.Item(3).InnerText
        printcard = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(5).ChildNodes.Item(11).InnerText
        printper = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(5).ChildNodes.Item(12).InnerText
        printcode = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(5).ChildNodes.Item(14).InnerText
        ' printreport is the printer cmdPrint uses for this report.
        printreport = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(5).ChildNodes.Item(15).InnerText
    End Function
    '制作流程和原因
    Private Function clsMsg(ByVal intKind As Integer)
        ' Clear empties every cell, headers included, and Rows = 2 leaves the header row plus the
        ' blank row Search writes into first.
        msgResult.Clear()
        msgResult.Rows = 2
        ' Fifteen columns: column 0 gets no header or width here, and columns 1 to 14 hold data.
        msgResult.Cols = 15
        msgResult.ColWidth(1) = 2000
        msgResult.ColWidth(2) = 2000
        msgResult.ColWidth(3) = 900
        msgResult.ColWidth(4) = 900
        msgResult.ColWidth(5) = 900
        msgResult.ColWidth(6) = 2000
        msgResult.ColWidth(7) = 900
        msgResult.ColWidth(8) = 900
        msgResult.ColWidth(9) = 1000
        msgResult.ColWidth(10) = 1000
        msgResult.ColWidth(11) = 1000
        msgResult.ColWidth(12) = 1000
        msgResult.ColWidth(13) = 1000
        msgResult.ColWidth(14) = 1000

        ' Columns 1 and 2 swap roles with the grouping; kind 2 sets no headers for them.
        If intKind = 0 Then
            msgResult.TextMatrix(0, 1) = "返工原因"
            msgResult.TextMatrix(0, 2) = "医院/门诊名称"
        ElseIf intKind = 1 Then
            msgResult.TextMatrix(0, 1) = "医院/门诊名称"
            msgResult.TextMatrix(0, 2) = "义齿名称"
        ElseIf intKind = 2 Then
        End If
        ' Detail headers match what Search and getReDoInfo write: 3 doctor, 4 order number, 5
        ' rate, 6 to 8 from getReDoInfo, 9 and 10 dates, 11 positions, 12 OldNum, 13 and 14
        ' people.
        If chkShowDetail.Checked Then
            msgResult.TextMatrix(0, 3) = "医生"
            msgResult.TextMatrix(0, 4) = "制作单号"
            msgResult.TextMatrix(0, 5) = "比例/%"
            msgResult.TextMatrix(0, 6) = "返工产品"
            msgResult.TextMatrix(0, 7) = "义齿数量"
            msgResult.TextMatrix(0, 8) = "牙色"
            msgResult.TextMatrix(0, 9) = "收模时间"
            msgResult.TextMatrix(0, 10) = "发货时间"
            msgResult.TextMatrix(0, 11) = "牙位"
            msgResult.TextMatrix(0, 12) = "原单号"
            msgResult.TextMatrix(0, 13) = "责任人"
            msgResult.TextMatrix(0, 14) = "责任部门"
        Else
            ' Summary headers: orders in 3 and teeth in 4; by client, 5 and 6 hold the total and
            ' rate SearchHosRedo writes.
            msgResult.TextMatrix(0, 3) = "返工单数"
            msgResult.TextMatrix(0, 4) = "返工牙数"
            If intKind = 1 Then
                msgResult.TextMatrix(0, 5) = "全部牙数"
                msgResult.TextMatrix(0, 6) = "比例/%"
            Else
                msgResult.TextMatrix(0, 5) = "比例/%"
                ' In the by-reason summary column 6 holds nothing, so it is hidden.
                msgResult.ColWidth(6) = 0
            End If
            ' Columns 7 to 14 get zero width in summary mode; pdoc_PrintPage skips columns 15
            ' twips wide or less, so they are also left out of the printout.
            msgResult.ColWidth(7) = 0
            msgResult.ColWidth(8) = 0
            msgResult.ColWidth(9) = 0
            msgResult.ColWidth(10) = 0
            msgResult.ColWidth(11) = 0
            msgResult.ColWidth(12) = 0
            msgResult.ColWidth(13) = 0
            msgResult.ColWidth(14) = 0
        End If

        ' 1 is flexAlignLeftCenter.
        msgResult.ColAlignment(1) = 1
        msgResult.ColAlignment(2) = 1
        msgResult.ColAlignment(3) = 1
        msgResult.ColAlignment(4) = 1
    End Function
    '获取产品信息
    Private Function clsProMsg()
        ' Five columns for getProRedoInfo: product, re-work orders, re-work teeth, total teeth and
        ' rate.
        msgResult.Clear()
        msgResult.Rows = 2
        msgResult.Cols = 6
        msgResult.ColWidth(1) = 2000
        msgResult.ColWidth(2) = 2000
        msgResult.ColWidth(3) = 2000
        msgResult.ColWidth(4) = 2000
        msgResult.ColWidth(5) = 2000
        msgResult.TextMatrix(0, 1) = "义齿产品"
        msgResult.TextMatrix(0, 2) = "返工订单数量"
        msgResult.TextMatrix(0, 3) = "返工牙齿数量"
        msgResult.TextMatrix(0, 4) = "总牙数"
        msgResult.TextMatrix(0, 5) = "比例/%"
    End Function
    '获取产品返工率
    Private Function getProRedoInfo()
        Dim armSql As String
        Dim rstemp As New ADODB.Recordset
        Dim i As Integer = 0
        Dim arr As New ArrayList
        Dim intRow As Integer, intR As Integer
        Dim strQuery As String
        Dim strSel As String
        ' Runs only for the product grouping.
        If Not Me.radProducts.Checked Then Exit Function
        If Not Me.radAll.Checked And Not Me.radPart.Checked Then MsgBox("请选择‘全部’或者‘部分’！") : Exit Function
        If Me.radAll.Checked Then
            If Me.lstAll.Items.Count > 0 Then
                For intR = 0 To Me.lstAll.Items.Count - 1
                    ' strSel starts as Nothing, and VB compares Nothing as equal to "", so the
                    ' first value is taken without a leading comma.
                    If strSel = "" Then
                        strSel = "'" & Replace(CStr(Me.lstAll.Items.Item(intR)), "'", "''") & "'"
                    Else
                        strSel &= ",'" & Replace(CStr(Me.lstAll.Items.Item(intR)), "'", "''") & "'"
                    End If
                Next
            Else
                Exit Function
            End If
        Else
            If Me.lstPart.Items.Count > 0 Then
                For intR = 0 To Me.lstPart.Items.Count - 1
                    If strSel = "" Then
                        strSel = "'" & Replace(CStr(Me.lstPart.Items.Item(intR)), "'", "''") & "'"
                    Else
                        strSel &= ",'" & Replace(CStr(Me.lstPart.Items.Item(intR)), "'", "''") & "'"
                    End If
                Next
            Else
                Exit Function
            End If
        End If
        ' strQuery collects the area, re-work kind, department, employee and VIP filters; the
        ' order number box is not used here.
        If Me.cboArea.Text <> "" And Me.cboArea.Text <> "全部" Then
            strQuery = " and Mechanic.Area='" & Replace(Me.cboArea.Text, "'", "''") & "'"
        End If
        If Me.cboReDoKind.Text <> "" And Me.cboReDoKind.Text <> "全部" And Me.cboReDoKind.SelectedIndex >= 0 Then
            strQuery &= " and Mechanic.ReDoKind=" & Me.cboReDoKind.SelectedIndex - 1
        ElseIf Trim(Me.cboReDoKind.Text) <> "" Or Me.cboReDoKind.Text <> "全部" Then
            strQuery &= " and  Mechanic.ReDoKind Is not null "
        End If
        '获取部门
        If Me.cboDept.Text <> "" Then
            strQuery &= " and Mechanic.ID in (select RDMID from ReasonPerson where Dept='" & Replace(Me.cboDept.Text, "'", "''") & "')"
        End If
        '获取员工
        If Me.cboEmp.Text <> "" Then
            strQuery &= " and Mechanic.ID in (select RDMID from ReasonPerson where EName='" & Replace(Me.cboEmp.Text, "'", "''") & "')"
        End If
        If gUserPurview.Substring(29, 1) <> 1 Then
            strQuery &= " and Mechanic.hname not in (select name from hospital where isvip=1) "
        End If
        '根据产品查询
        armSql = "select ToothKind,Count(distinct MDetail.MID),Count(distinct MDetail.ID) from Mechanic,MDetail,ReDoPos  where Mechanic.ID=MDetail.MID and Mechanic.ID=ReDoPos.MID and MDetail.TPosition=ReDoPos.Pos and " & strDateKind & " and Finished>=4 "
        If strQuery <> "" Then armSql &= strQuery
        armSql &= " and ToothKind in (" & strSel & ")"
        If Me.cboProKind.Text <> "" And Me.cboProKind.Text <> "全部" Then
            armSql &= " and ToothKind in (select Name from Product where Kind='" & Replace(Me.cboProKind.Text, "'", "''") & "')"
        End If
        armSql &= " group by ToothKind"

        rstemp.Open(armSql, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, -1)
        If rstemp.RecordCount > 0 Then
            listMID.Clear()
            ' The grid is sized to the product count plus header and trailing row, and arr keeps
            ' the products in the same order.
            msgResult.Rows = rstemp.RecordCount + 2
            For intRow = 0 To rstemp.RecordCount - 1
                arr.Add(rstemp.Fields(0).Value)
                msgResult.TextMatrix(intRow + 1, 1) = rstemp.Fields(0).Value
                msgResult.TextMatrix(intRow + 1, 2) = rstemp.Fields(1).Value
                msgResult.TextMatrix(intRow + 1, 3) = rstemp.Fields(2).Value
                rstemp.MoveNext()
                Application.DoEvents()
            Next
        End If
        rstemp.Close()
        ' The total counts every detail row of each product in the window under the same filters,
        ' with no Finished or ReDoPos condition.
        armSql = "select ToothKind,Count(distinct MDetail.ID) from Mechanic,MDetail where Mechanic.ID=MDetail.MID and " & strDateKind
        If strQuery <> "" Then armSql &= strQuery
        armSql &= " and ToothKind in (" & strSel & ")"
        If Me.cboProKind.Text <> "" And Me.cboProKind.Text <> "全部" Then
            armSql &= " and ToothKind in (select Name from Product where Kind='" & Replace(Me.cboProKind.Text, "'", "''") & "')"
        End If
        armSql &= " group by ToothKind"
        rstemp.Open(armSql, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, -1)
        If rstemp.RecordCount > 0 Then
            listMID.Clear()
            ' Rows are reset to the first query's size; if that query returned nothing, arr is
            ' empty and no totals are written.
            msgResult.Rows = arr.Count + 2
            For intRow = 0 To rstemp.RecordCount - 1
                ' Rows are matched back to the first query by the product name kept in arr, whose
                ' index is the grid row minus one.
                i = arr.IndexOf(rstemp.Fields(0).Value)
                ' Column 5 is column 3 over the total, times 100: 6 re-work teeth of 120 gives
                ' 5.00.
                If i >= 0 And rstemp.Fields(1).Value > 0 Then
                    msgResult.TextMatrix(i + 1, 4) = rstemp.Fields(1).Value
                    msgResult.TextMatrix(i + 1, 5) = Format(msgResult.TextMatrix(i + 1, 3) / rstemp.Fields(1).Value * 100, "##0.00")
                ElseIf i >= 0 Then
                    msgResult.TextMatrix(i + 1, 4) = 0
                    msgResult.TextMatrix(i + 1, 5) = 0
                End If
                rstemp.MoveNext()
                Application.DoEvents()
            Next
        End If
        rstemp.Close()
    End Function
#Region "菜单命令"
    '从关键字列表中添加关键字
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Try
            ' No selection gives Nothing, which VB treats as equal to "", so the click is ignored.
            ' An item already in lstPart is not added twice.
            If Me.lstAll.SelectedItem = "" Then Exit Sub
            If Me.lstPart.Items.IndexOf(Me.lstAll.SelectedItem) < 0 Then
                Me.lstPart.Items.Add(Me.lstAll.SelectedItem)
            End If
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmBackReason", "cmdAdd_Click", Err.Description)
        End Try
    End Sub
    '从关键字列表中删除关键字
    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        Try
            ' No selection leaves lstPart unchanged; Remove takes out the first matching item.
            If Me.lstPart.SelectedItem = "" Then Exit Sub
            Me.lstPart.Items.Remove(Me.lstPart.SelectedItem)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmBackReason", "cmdDel_Click", Err.Description)
        End Try
    End Sub
    '保存
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            SaveExcel(Me.msgResult, "\SalesDayRpt.xls", -1, Nothing, 0)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmBackReason", "cmdSave_Click", Err.Description)
        Finally
            ' A collection is forced after each export, whether it succeeded or not.
            GC.Collect()
        End Try
    End Sub
    '打印
    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Try
            ' Row 1 is the first data row, so an empty cell there means there are no results.
            If Me.msgResult.TextMatrix(1, 1) = "" Then
                MsgBox("不能打印空结果！")
                Exit Sub
            End If
            pdoc.DocumentName = "业务量清单打印"
            ' Margins are in hundredths of an inch; the header band is drawn one row pitch above
            ' the top margin and the title at 40 from the page top.
            pdoc.DefaultPageSettings.Margins.Top = 120
            pdoc.DefaultPageSettings.Margins.Bottom = 100
            pdoc.DefaultPageSettings.Margins.Left = 50
            pdoc.DefaultPageSettings.Margins.Right = 50
            ' The page counters live between PrintPage calls and must start at page 1 and row 1
            ' for every job.
            intPageNum = 1
            intCurrentRowNum = 1
            ' An empty printreport leaves pdoc on its current printer.
            If printreport <> "" Then pdoc.PrinterSettings.PrinterName = printreport
            ' Preview is shown only when strFValue3 has exactly three characters and the third is
            ' "1"; otherwise the job goes straight to the printer.
            If strFValue3.Length = 3 Then
                If strFValue3.Substring(2, 1) = "1" Then
                    Me.PrintPreviewDialog1.ShowDialog()
                Else
                    pdoc.Print()
                End If
            Else
                pdoc.Print()
            End If
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmOperation", "cmdPrint_Click", Err.Description)
        End Try
    End Sub
    '关闭
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    '查询
    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        Dim i As Integer
        Dim arrMID As ArrayList
        Dim strTemp As String
        Try
            ' Search and the other statistic methods call Application.DoEvents, so the checkbox is
            ' locked to stop a toggle mid-run from changing which columns are written. The Catch
            ' re-enables it as well.
            Me.chkShowDetail.Enabled = False
            ' Each grouping first lays out the grid, then fills it; the product grouping uses its
            ' own five-column layout.
            If Me.radReason.Checked Then
                clsMsg(0) '构造查询表
                Search(0)
            ElseIf Me.radClient.Checked Then
                clsMsg(1) '构造查询表
                If chkShowDetail.Checked Then
                    Search(1)
                Else
                    ' By client without detail uses SearchHosRedo, while the by-reason path always
                    ' uses Search.
                    SearchHosRedo()
                End If
            ElseIf Me.radProducts.Checked Then
                clsProMsg() '构造查询表
                getProRedoInfo()
            End If
            ' More than two rows means at least one data row besides the header and the trailing
            ' blank row.
            If Me.msgResult.Rows > 2 Then
                ' In detail mode an order with several reasons fills several rows, so records are
                ' counted by distinct order number in column 4.
                If chkShowDetail.Checked And Not Me.radProducts.Checked Then
                    strTemp = ""
                    arrMID = New ArrayList
                    For i = 1 To Me.msgResult.Rows - 2
                        If arrMID.IndexOf(msgResult.TextMatrix(i, 4)) < 0 Then arrMID.Add(msgResult.TextMatrix(i, 4))
                    Next
                    ' Rows with order numbers A, A and B give 2 records.
                    lblCount.Text = "共" & arrMID.Count & "条记录。"
                Else
                    ' Summary and product modes count data rows: 7 grid rows give 5 records.
                    lblCount.Text = "共" & Me.msgResult.Rows - 2 & "条记录。"
                End If
            Else
                lblCount.Text = "共0条记录。"
            End If
            Me.chkShowDetail.Enabled = True
        Catch ex As Exception
            Me.chkShowDetail.Enabled = True
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region
    '显示选择客户查询结果
    Private Sub msgResult_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles msgResult.Enter
    End Sub
    Private Sub msgResult_DblClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles msgResult.DblClick
        Try
            '如果表中为空 则不查询
            If Me.msgResult.Rows <= 2 Then Return '这是一个保护性处理
            ' Rows with an empty first or second column are blank or trailing rows and open
            ' nothing.
            If Me.msgResult.TextMatrix(Me.msgResult.Row, 1) = "" Or Me.msgResult.TextMatrix(Me.msgResult.Row, 2) = "" Or Me.msgResult.Row < 1 Then Return
            ' Detail rows open the order in frmInputInfo; summary rows pass the matching orders'
            ' IDs to frmSPro through ShowList.
            If chkShowDetail.Checked Then
                ShowDetail()
            Else
                ShowList()
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    '显示制作流程
    Private Function ShowList()
        Dim rstemp As New ADODB.Recordset
        Dim strsql As String
        Dim intR As Integer
        Dim strID As String
        Dim strReason As String
        Dim strHName As String
        ' Columns 1 and 2 are read in the order clsMsg set for the grouping.
        If Me.radReason.Checked Then
            strReason = Me.msgResult.TextMatrix(Me.msgResult.Row, 1)
            strHName = Me.msgResult.TextMatrix(Me.msgResult.Row, 2)
        ElseIf Me.radClient.Checked Then
            strHName = Me.msgResult.TextMatrix(Me.msgResult.Row, 1)
            strReason = Me.msgResult.TextMatrix(Me.msgResult.Row, 2)
        End If
        ' Collects every order with the clicked row's reason (by client, its re-work product) and
        ' hospital in the current window as a quoted, comma-separated ID list for frmSPro.SearchByID.
        strsql = "select distinct MReason.MID from Mechanic,MReason  where Mechanic.ID=MReason.MID and " & strDateKind & " and Finished>=4 and MReason.Reason ='" & Replace(strReason, "'", "''") & "' and HName ='" & Replace(strHName, "'", "''") & "'"
        If Me.radClient.Checked Then strsql = "select distinct Mechanic.ID from Mechanic,MDetail  where Mechanic.ID=MDetail.MID and " & strDateKind & " and Finished>=4 and MDetail.Remark='返工' and MDetail.ToothKind ='" & Replace(strReason, "'", "''") & "' and HName ='" & Replace(strHName, "'", "''") & "'"
        rstemp.Open(strsql, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, -1)
        If rstemp.RecordCount > 0 Then
            For intR = 0 To rstemp.RecordCount - 1
                ' strID starts as Nothing, which equals "" here, so the first ID has no leading
                ' comma; with no matching orders it is still Nothing when passed to SearchByID.
                If strID = "" Then
                    strID = "'" & rstemp.Fields(0).Value & "'"
                Else
                    strID &= ",'" & rstemp.Fields(0).Value & "'"
                End If
                rstemp.MoveNext()
            Next
        End If
        rstemp.Close()
        ' Only one g_frmSPro is created while blnSPro is True, and later double-clicks reuse it.
        If Not blnSPro Then
            g_frmSPro = New frmSPro
            g_frmSPro.MdiParent = g_frmMain
            g_frmSPro.Show()
            blnSPro = True
        End If
        ShowChildform(g_frmSPro)
        g_frmSPro.SearchByID(strID)
    End Function
    '显示详细信息
    Private Function ShowDetail()
        ' Only a detail search fills listMID, so after a summary or empty search this does
        ' nothing.
        If listMID.Count <= 0 Then Exit Function
        ' A single frmInputInfo is created while blnInputInfo is True and reused by later
        ' double-clicks.
        If Not blnInputInfo Then
            g_frmInputInfo = New frmInputInfo
            g_frmInputInfo.MdiParent = g_frmMain
            g_frmInputInfo.Show()
            blnInputInfo = True
        End If
        ShowChildform(g_frmInputInfo)
        g_frmInputInfo.clsAll()
        ' In the detail layout column 4 holds the order number.
        g_frmInputInfo.txtID.Text = msgResult.TextMatrix(msgResult.Row, 4)
        g_frmInputInfo.readInfo(0)
        ActiveFNO()
    End Function
    '打印
    Private Sub pdoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdoc.PrintPage
        Try
            Dim g As Graphics = e.Graphics
            Dim wpen As New Pen(Color.Black, 1)
            Dim f As New System.Drawing.Font("Arial", 12)
            Dim fl As New System.Drawing.Font("Arial", 9)
            ' Page units are hundredths of an inch. For a page 1169 high, the 120 and 100 margins
            ' leave 949. If fl.Height is 14, the row pitch is 21, giving CInt(45.19) = 45 rows per
            ' page.
            Dim leftMargin As Integer = pdoc.DefaultPageSettings.Margins.Left  ' 左边距
            Dim topMargin As Integer = pdoc.DefaultPageSettings.Margins.Top  ' 上边距
            Dim pageHeight As Integer = pdoc.DefaultPageSettings.PaperSize.Height - pdoc.DefaultPageSettings.Margins.Top - pdoc.DefaultPageSettings.Margins.Bottom    ' 使用高度
            Dim pageWidth As Integer = pdoc.DefaultPageSettings.PaperSize.Width - pdoc.DefaultPageSettings.Margins.Left - pdoc.DefaultPageSettings.Margins.Right     ' 使用宽度
            ' 每行间距
            Dim interval As Integer = CInt(fl.Height() * 3 / 2)
            ' 每页的行数
            Dim intPageRowNum As Integer = CInt(pageHeight / interval)
            ' 每个单元格的上下边距值
            Dim interval2 As Integer = CInt(fl.Height() / 4)
            Dim i As Integer, j As Integer, intRowTop As Integer
            Dim intR As Integer, intC As Integer
            Dim intTempRow As Integer
            Dim tmpLength As Integer
            ' intTempRow remembers the first grid row of this page for the page-break test at the
            ' end.
            intTempRow = intCurrentRowNum   '逻辑行
            ' PaperSize reports the portrait dimensions, so for landscape the usable width and
            ' height are swapped.
            If pdoc.DefaultPageSettings.Landscape Then  ' 如果是横排
                tmpLength = pageHeight
                pageHeight = pageWidth
                pageWidth = tmpLength
            End If
            ' i totals the printed column widths, grid twips divided by 15, and sets the length of
            ' each horizontal rule; 2000 twips becomes about 133 units.
            For intR = 0 To Me.msgResult.Cols - 2
                If Me.msgResult.ColWidth(intC + 1) / 15 > 1 Then i += Me.msgResult.ColWidth(intR + 1) / 15
            Next
            ' The title is printed on the first page only.
            If intPageNum = 1 Then
                Dim tempr As String = ""
                If Me.radDate.Checked Then
                    tempr = Me.dtpDate.Text & "返工分析"
                Else
                    tempr = Me.dtpStart.Text & "至" & Me.dtpEnd.Text & "返工分析"
                End If
                g.DrawString(tempr, f, Brushes.Black, leftMargin + 10, 40)
            End If
            ' Top rule and left edge of the header band, one row pitch above topMargin and i units
            ' long.
            g.DrawLine(wpen, leftMargin, topMargin - interval, leftMargin + i, topMargin - interval)

            g.DrawLine(wpen, leftMargin, topMargin - interval, leftMargin, topMargin)
            ' 先画网格标题
            For intC = 0 To Me.msgResult.Cols - 2
                If Me.msgResult.ColWidth(intC + 1) / 15 > 1 Then
                    ' Header text sits interval2*5 above topMargin: with fl.Height 14, interval2
                    ' is CInt(3.5) = 4, so 20 above, inside the 21-unit band.
                    g.DrawString(Me.msgResult.TextMatrix(0, intC + 1), fl, Brushes.Black, leftMargin + j + 5, topMargin - interval2 * 5)
                    j += Me.msgResult.ColWidth(intC + 1) / 15
                    g.DrawLine(wpen, leftMargin + j, topMargin - interval, leftMargin + j, topMargin)
                End If
            Next
            j = 0
            g.DrawLine(wpen, leftMargin, topMargin, leftMargin + i, topMargin)
            ' Draws up to intPageRowNum rows, each taken from grid row intCurrentRowNum, with a
            ' left edge, the cell text and a right edge per visible column, and a rule underneath.
            For intR = 0 To intPageRowNum - 1
                g.DrawLine(wpen, leftMargin, topMargin + intRowTop, leftMargin, topMargin + intRowTop + interval)
                For intC = 0 To Me.msgResult.Cols - 2
                    If Me.msgResult.ColWidth(intC + 1) / 15 > 1 Then
                        g.DrawString(Me.msgResult.TextMatrix(intCurrentRowNum, intC + 1), fl, Brushes.Black, leftMargin + j + 5, topMargin + interval2 + intRowTop)
                        j += Me.msgResult.ColWidth(intC + 1) / 15
                        g.DrawLine(wpen, leftMargin + j, topMargin + intRowTop, leftMargin + j, topMargin + intRowTop + interval)
                    End If
                Next
                j = 0
                intRowTop += interval  '下一行
                g.DrawLine(wpen, leftMargin, topMargin + intRowTop, leftMargin + i, topMargin + intRowTop)
                intCurrentRowNum += 1  '下一行

                ' Row Rows-1 is the trailing blank row, so printing stops before it.
                If intCurrentRowNum = Me.msgResult.Rows - 1 Then Exit For
            Next
            ' 画页页尾
            Dim strPage As String = "第" & intPageNum & "页"
            ' The footer is centered by estimating 30 units per character and placed below the
            ' usable area.
            g.DrawString(strPage, fl, Brushes.Black, leftMargin + (pageWidth - strPage.Length * 30) / 2, topMargin + fl.Height() + pageHeight + 8)
            ' Another page follows while the rows left from this page's start exceed one page. The
            ' last page resets both counters so that a preview followed by a print starts again at
            ' row 1.
            If Me.msgResult.Rows - 1 - intTempRow > intPageRowNum Then
                intPageNum += 1
                e.HasMorePages = True
            Else
                e.HasMorePages = False
                intPageNum = 1
                intCurrentRowNum = 1
            End If
        Catch ex As Exception
            MessageBox.Show("系统执行时发生以下错误：" & vbLf & "错误源：" & ex.Source.ToString & vbLf & "错误信息：" & ex.Message.ToString & _
                        vbLf & vbLf & "请记录错误信息，并与管理员联系。", "系统提示")  '窗口提示
        End Try
    End Sub

    Private Sub lstAll_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAll.SelectedIndexChanged
        Try
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub msgResult_MouseUpEvent(ByVal sender As Object, ByVal e As AxMSFlexGridLib.DMSFlexGridEvents_MouseUpEvent) Handles msgResult.MouseUpEvent
        Dim intRow As Integer
        Try
            ' Button 2 is the right button. A "0" at position 40 of gUserPurview blocks the menu.
            If Not e.button = 2 Then Exit Sub
            If gUserPurview.Substring(40, 1) = 0 Then
                Exit Sub
            End If
            intRow = Me.msgResult.MouseRow
            ' Row 0 is the header, so clicks there or past the last row are ignored.
            If intRow < 1 Or intRow > Me.msgResult.Rows - 1 Then Exit Sub
            ' The menu is offered only in detail mode, where listMID holds the order ID of each
            ' row.
            If Me.msgResult.TextMatrix(intRow, 4) = "" Or Not chkShowDetail.Checked Or listMID.Count <= 0 Then Exit Sub
            ' Making the clicked row current lets mnuProc and mnuInput find it through
            ' msgResult.Row.
            Me.msgResult.Row = intRow
            ctmMsg.Show(Me, New Point(e.x + Me.msgResult.Left, e.y + Me.msgResult.Top))
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmSearch", "msgResult_MouseUpEvent", Err.Description)
        End Try
    End Sub

    Private Sub mnuProc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProc.Click
        Try
            ' Row k needs at least k entries in listMID: row 3 needs a Count of 3 or more.
            If listMID.Count < Me.msgResult.Row Then Exit Sub
            Dim frmControl As New frmNewControl
            ' listMID(Row-1) holds the Mechanic.ID of the clicked grid row.
            frmControl.getReCount(listMID(Me.msgResult.Row - 1))
            frmControl.ShowDialog()
            frmControl.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub mnuInput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInput.Click
        Try
            If listMID.Count < Me.msgResult.Row Then Exit Sub
            Dim frmReDoInfo As New frmBackReDoInfo
            ' Unlike cmdReDoInfo, this passes the clicked row's order ID through intMID before
            ' showing the dialog.
            frmReDoInfo.intMID = listMID(Me.msgResult.Row - 1)
            frmReDoInfo.ShowDialog()
            frmReDoInfo.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub ctmMsg_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmMsg.Popup
    End Sub

    Private Sub txtFNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFNo.TextChanged

    End Sub

    Private Sub txtFNo_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFNo.KeyDown
        ' Enter runs the search only when an order number has been typed.
        If e.KeyCode = Keys.Enter And Me.txtFNo.Text.Trim <> "" Then Me.cmdSearch.PerformClick()
    End Sub

    ''' <summary>
    ''' The range is re-read when a picker loses focus. The ValueChanged handlers are empty, so
    ''' stepping through dates does not run a query at each step.
    ''' </summary>
    Private Sub dtpStart_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpStart.Validated
        Try
            PartContent()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub dtpEnd_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpEnd.Validated
        Try
            PartContent()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cmdReDoInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReDoInfo.Click
        Try
            Dim frmReDoInfo As New frmBackReDoInfo
            frmReDoInfo.ShowDialog()
            frmReDoInfo.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cboDept_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDept.SelectedIndexChanged

    End Sub

    Private Sub cboDept_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDept.DropDown
        Dim cmdsql As SqlClient.SqlCommand
        Dim cnnsql As New SqlClient.SqlConnection
        Dim strsql As String = ""
        Dim rssql As SqlClient.SqlDataReader
        Try
            ' The list is rebuilt each time it opens, in dorder order.
            cboDept.Items.Clear()
            Windows.Forms.Cursor.Current = Cursors.WaitCursor

            ' The department list is read through SqlClient with connStr instead of the shared
            ' ADODB connection, and the connection is closed in Finally.
            cnnsql = New SqlClient.SqlConnection(connStr)
            cnnsql.Open()
            ' DISTINCT covers name and dorder together, so a name stored with two dorder values
            ' appears twice.
            strsql += "SELECT DISTINCT name AS departmentName, dorder "
            strsql += "FROM dept "
            strsql += "ORDER BY dorder, name; "


            cmdsql = New SqlClient.SqlCommand(strsql, cnnsql)
            rssql = cmdsql.ExecuteReader

            While rssql.Read
                cboDept.Items.Add(rssql.Item(0).ToString())

            End While
            Windows.Forms.Cursor.Current = Cursors.Default
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.ToString)
        Finally
            If cnnsql.State = ConnectionState.Open Then
                cnnsql.Close()
            End If
        End Try
    End Sub

    Private Sub cboEmp_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboEmp.SelectedIndexChanged

    End Sub

    Private Sub cboEmp_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboEmp.DropDown
        ' The employee list is rebuilt on every drop-down, so it follows the current department
        ' text.
        cboEmp.Items.Clear()
        Dim cmdsql As SqlClient.SqlCommand
        Dim cnnsql As New SqlClient.SqlConnection
        Dim strsql As String = ""
        Dim rssql As SqlClient.SqlDataReader
        Try
            Windows.Forms.Cursor.Current = Cursors.WaitCursor
            cnnsql = New SqlClient.SqlConnection(connStr)
            cnnsql.Open()
            ' Only OtherName, the first column, is shown. Search compares the chosen text with
            ' ReasonPerson.EName, so the two must hold the same value.
            strsql += "select Distinct OtherName,Dept,Name "
            strsql += " from employ "
            ' With a department chosen or typed, only its employees are listed, and the name is
            ' passed as a parameter.
            If cboDept.Text <> "" Then

                strsql += " where Dept=@Dept"

            End If
            strsql += " order by Dept,Name"

            cmdsql = New SqlClient.SqlCommand(strsql, cnnsql)
            If cboDept.Text <> "" Then cmdsql.Parameters.AddWithValue("@Dept", cboDept.Text)

            rssql = cmdsql.ExecuteReader

            While rssql.Read
                ' DISTINCT covers OtherName, Dept and Name, so an OtherName shared by several
                ' employees can appear more than once.
                cboEmp.Items.Add(rssql.Item(0).ToString())

            End While

            Windows.Forms.Cursor.Current = Cursors.Default
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.ToString)
        Finally
            If cnnsql.State = ConnectionState.Open Then
                cnnsql.Close()
            End If
        End Try
    End Sub

    Private Sub cmdDelAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelAll.Click
        Try
            ' Clears only the chosen list; lstAll is unchanged.
            Me.lstPart.Items.Clear()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
