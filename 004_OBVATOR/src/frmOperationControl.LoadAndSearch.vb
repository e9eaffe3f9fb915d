Partial Public Class frmOperationControl
    Inherits System.Windows.Forms.Form

#Region "窗体"
    Private Sub frmOperationControl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' IsDateChanging is set before any control is touched so the radio-button handler does
            ' not clear the grid while the date controls are being set up. It is reset both at the
            ' end and in the Catch, so later changes by the user still refresh the grid.
            IsDateChanging = True
            Me.Top = 0
            Me.Left = 0
            '主窗体比本窗体矮时不压低（主窗体里上下滚动），左边的查询条件和查询按钮不被截去
            If g_frmMain.tlbMain.Visible = True Then
                ' A larger amount is subtracted when the main toolbar is showing. Math.Max keeps
                ' the designer height whenever that is already bigger.
                Me.Height = Math.Max(Me.Height, gHeight - 47)
            Else
                Me.Height = Math.Max(Me.Height, gHeight - 30)
            End If
            Me.Width = gWidth - 4
            ' The filters drop empty or null values, so none of these drop-downs offers a blank
            ' country, region, city, county or product kind.
            ResultToCBO(cboCountry, "select Distinct HCountry from Hospital where HCountry<>''", 0)
            ResultToCBO(cboArea, "select distinct Area from Hospital where Isnull(Area,'')<>'' order by Area", 0)
            ResultToCBO(cboArea1, "select distinct Province from Hospital where Isnull(Province,'')<>'' order by Province", 0)
            ResultToCBO(cboCity, "select distinct City from Hospital where Isnull(City,'')<>'' order by City", 0)
            ResultToCBO(cboCounty, "select distinct County from Hospital where Isnull(County,'')<>'' order by County", 0)
            ResultToCBO(cboOperator, "select distinct Salesman from Hospital where Salesman<>'' order by Salesman", 1)
            ResultToCBO(cboHName, "select Name from Hospital order by Name", 1)
            ResultToCBO(cboFacKind, "select Distinct ProKind from Mechanic where Isnull(ProKind,'')<>''", 0)
            ResultToCBO(cboMQuality, "select Value1 from SystemSet where kind='MQuality'", 1)
            Label15.Text = gstrTryKind
            ' Picks the first entry so a time kind and a redo kind are always chosen. The redo
            ' kind can only be changed while chkReDo is checked.
            If cboTimeKind.Items.Count > 0 Then cboTimeKind.SelectedIndex = 0
            If cboReDoKind.Items.Count > 0 Then cboReDoKind.SelectedIndex = 0
            cboReDoKind.Enabled = chkReDo.Checked
            '试戴：StartNewTry=1 时分首次、再次试戴，否则按试戴前、中、返回
            StartNewTry = GetFirstRecord("select Isnull(value1,0) from SystemSet where Kind ='StartNewTry'", 1, 0)
            chkFirstTry.Visible = StartNewTry = 1
            chkTry.Visible = StartNewTry = 1
            pnlTry.Visible = StartNewTry <> 1
            ' The default range is the last seven days, today included.
            dtpStar.Value = Now.AddDays(-6)
            dtpEnd.Value = Now
            dtpAll.Value = Now
            SetDateKind()
            getProductTree()
            IsDateChanging = False
            ' The grid is prepared once, after the flag is cleared and every control holds its
            ' initial value.
            ClsDgw(0)
        Catch ex As Exception
            IsDateChanging = False
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmOperationControl", "frmOperationControl_Load", Err.Description)
        End Try
    End Sub

    Private Sub frmOperationControl_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        blnfrmOperationControl = False
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    '天、月：起止日期；年：起止年份；周：某月的第几周；季：某年的第几季
    Private Sub SetDateKind()
        ' The caller's flag is saved and restored, so a call made during Load returns with the
        ' flag still set, while a call made by a user action returns with it cleared.
        Dim blnChanging As Boolean = IsDateChanging
        IsDateChanging = True
        ' Day and month use the two date pickers. Week and season use dtpAll to choose the month
        ' or year, with the combos choosing the period numbers. Year uses only the combos.
        dtpStar.Visible = rdbDay.Checked Or rdbMonth.Checked
        dtpEnd.Visible = dtpStar.Visible
        dtpAll.Visible = rdbWeek.Checked Or rdbSeason.Checked
        cboStartDate.Visible = Not rdbDay.Checked And Not rdbMonth.Checked
        cboEndDate.Visible = cboStartDate.Visible
        dtpStar.CustomFormat = IIf(rdbMonth.Checked, "yyyy-MM", "yyyy-MM-dd")
        dtpEnd.CustomFormat = dtpStar.CustomFormat
        dtpAll.CustomFormat = IIf(rdbWeek.Checked, "yyyy-MM", "yyyy")
        cboStartDate.Items.Clear()
        cboEndDate.Items.Clear()
        If rdbYear.Checked Then
            ' Ten years are listed, ending with the current year.
            For i As Integer = Now.Year - 9 To Now.Year
                cboStartDate.Items.Add(CStr(i))
                cboEndDate.Items.Add(CStr(i))
            Next
        ElseIf rdbWeek.Checked Or rdbSeason.Checked Then
            ' Weeks stop at 5 to match PeriodOf, which places days 29 to 31 in week 5.
            For i As Integer = 1 To IIf(rdbWeek.Checked, 5, 4)
                cboStartDate.Items.Add("第" & i & IIf(rdbWeek.Checked, "周", "季"))
                cboEndDate.Items.Add("第" & i & IIf(rdbWeek.Checked, "周", "季"))
            Next
        End If
        If cboStartDate.Items.Count > 0 Then
            ' The default selection spans the whole list, from the first entry to the last.
            cboStartDate.SelectedIndex = 0
            cboEndDate.SelectedIndex = cboEndDate.Items.Count - 1
        End If
        IsDateChanging = blnChanging
    End Sub

    Private Sub rdbDay_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbDay.CheckedChanged, rdbMonth.CheckedChanged, _
            rdbYear.CheckedChanged, rdbWeek.CheckedChanged, rdbSeason.CheckedChanged
        Try
            ' CheckedChanged fires both for the button losing the check and for the one gaining
            ' it. Only the newly checked button continues, so the work runs once per switch.
            If Not CType(sender, RadioButton).Checked Then Exit Sub
            SetDateKind()
            ' The grid is cleared only for a change made by the user, not while Load is still
            ' setting things up.
            If Not IsDateChanging Then ClsDgw(0)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region

#Region "查询"
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            ' Only the date parts are compared, so the same day with different times passes.
            If (rdbDay.Checked Or rdbMonth.Checked) And dtpStar.Value.Date > dtpEnd.Value.Date Then
                MsgBox("请选择正确的时间！")
                Exit Sub
            End If
            ' The combo check applies only to year, week and season. Items were added in ascending
            ' order, so comparing indexes compares periods.
            If cboStartDate.Visible And cboStartDate.SelectedIndex > cboEndDate.SelectedIndex Then
                MsgBox("请选择正确的时间！")
                Exit Sub
            End If
            ' The button stays disabled while the query runs and is re-enabled on both the success
            ' path and the error path.
            btnSearch.Enabled = False
            queryConditions()
            ClsDgw(1)
            ' The counting runs only when ClsDgw(1) produced rows. Tab 0 uses CusCount and any
            ' other tab uses ProCount. Row totals and the bottom sum row follow, and GetSum(1)
            ' also restores the cursor.
            If dgwDetail.Rows.Count > 0 Then
                If TabKind.SelectedIndex = 0 Then
                    CusCount()
                Else
                    ProCount()
                End If
                RowTotal()
                GetSum(1)
            End If
            Me.Cursor = Cursors.Default
            btnSearch.Enabled = True
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            btnSearch.Enabled = True
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmOperationControl", "btnSearch_Click", Err.Description)
        End Try
    End Sub

    '表头中的时段：天 MM-dd，月 yyyy-MM，年 yyyy，周、季 为第几
    Private Function PeriodOf(ByVal dat As Date) As String
        ' Weeks are blocks of seven days counted from the first of the month, not calendar weeks.
        ' For example, day 15 gives 14\7+1 = 3, day 31 gives 30\7+1 = 5, and month 8 gives season
        ' (7)\3+1 = 3.
        If rdbDay.Checked Then Return dat.ToString("MM-dd")
        If rdbMonth.Checked Then Return dat.ToString("yyyy-MM")
        If rdbYear.Checked Then Return dat.ToString("yyyy")
        If rdbSeason.Checked Then Return CStr((dat.Month - 1) \ 3 + 1)
        Return CStr(Math.Min(5, (dat.Day - 1) \ 7 + 1))
    End Function

    Private Function PeriodOfHeader(ByVal strHeader As String) As String
        ' For week and season the header's second character must be the period digit. Other kinds
        ' take the header text up to the first space, which must equal the PeriodOf string.
        If rdbWeek.Checked Or rdbSeason.Checked Then Return strHeader.Substring(1, 1)
        Return strHeader.Substring(0, strHeader.IndexOf(" "))
    End Function

    '按义齿：各产品在每个时段的牙数与金额（免费单不计金额）
    Private Sub ProCount()
        ' The SQL is built from strDateK, strDateKind, MechanicStr, strJoin and MdetailStr, so
        ' these must already hold the current filter text. It returns one row per detail record,
        ' each carrying its order's date value and free flag.
        Dim strSQL As String = "select md.ToothKind," & strDateK & " DateK,md.Price,m.isfree from (select m.id,isnull(m.isfree,0) isfree," & strDateK & _
            " from mechanic m where " & strDateKind & MechanicStr & ") m join " & strJoin & " md on m.id=md.mid where 1=1 " & MdetailStr
        Dim dt As DataTable = DataS(strSQL)
        For Each dr As DataRow In dt.Rows
            ' Records with no date value cannot be placed in any period and are skipped.
            If IsDBNull(dr("DateK")) Then Continue For
            Dim strPeriod As String = PeriodOf(CDate(dr("DateK")))
            For Each dgvRow As DataGridViewRow In dgwDetail.Rows
                ' A record is matched to a grid row by comparing column 2's text with ToothKind.
                ' The uncommitted new row is skipped.
                If dgvRow.IsNewRow OrElse (dgvRow.Cells(2).Value & "") <> (dr("ToothKind") & "") Then Continue For
                ' Fixed columns before index 3 and headers without a space are not period columns
                ' and are left alone.
                For c As Integer = 3 To dgwDetail.Columns.Count - 1
                    Dim strHeader As String = dgwDetail.Columns(c).HeaderText
                    If strHeader.IndexOf(" ") < 0 OrElse PeriodOfHeader(strHeader) <> strPeriod Then Continue For
                    ' Each detail record counts as one, and the amount adds Price only when isfree
                    ' is 0. For example, three records in one period, one of them free, each
                    ' priced 100, give a count of 3 and an amount of 200.
                    If strHeader.EndsWith("数量") Then
                        dgvRow.Cells(c).Value = Val(dgvRow.Cells(c).Value & "") + 1
                    ElseIf strHeader.EndsWith("金额") And Val(dr("isfree") & "") = 0 Then
                        dgvRow.Cells(c).Value = Val(dgvRow.Cells(c).Value & "") + Val(dr("Price") & "")
                    End If
                Next
                ' Only the first grid row with a matching kind receives the record.
                Exit For
            Next
        Next
    End Sub

    '每行的数量合计、金额合计
    Private Sub RowTotal()
        ' Stops before the last grid row and never touches it.
        For r As Integer = 0 To dgwDetail.Rows.Count - 2
            Dim decNum As Decimal = 0
            Dim decMoney As Decimal = 0
            For c As Integer = 1 To dgwDetail.Columns.Count - 1
                Dim strHeader As String = dgwDetail.Columns(c).HeaderText
                ' Blank or text cells are skipped. Only headers ending in a space followed by 数量
                ' or 金额 are added up.
                If strHeader.IndexOf(" ") < 0 Or Not IsNumeric(dgwDetail.Rows(r).Cells(c).Value) Then Continue For
                If strHeader.EndsWith(" 数量") Then decNum += CDec(dgwDetail.Rows(r).Cells(c).Value)
                If strHeader.EndsWith(" 金额") Then decMoney += CDec(dgwDetail.Rows(r).Cells(c).Value)
            Next
            ' The total columns are optional, and each total is written only if its column exists.
            If dgwDetail.Columns.Contains("数量合计") Then dgwDetail.Rows(r).Cells("数量合计").Value = decNum
            If dgwDetail.Columns.Contains("金额合计") Then dgwDetail.Rows(r).Cells("金额合计").Value = decMoney
        Next
    End Sub
#End Region
End Class
