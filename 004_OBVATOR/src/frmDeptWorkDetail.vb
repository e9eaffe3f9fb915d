''' <summary>
''' Shows production counts and order lists for one department chosen in cboDept, reading them
''' through ADO recordsets opened on cnnGlobal. TotalCount runs on each timer tick and on
''' department, date or customer changes. It fills three summary labels and then calls TotalInOut
''' for two more, whose date filter follows the In/Out radio choice. Each of the five buttons calls
''' getDetail with a kind from 1 to 5, which marks that button through setColor and fills one grid
''' with orders and another with per-ToothKind counts. tmrAuto.Enabled also serves as the flag that
''' keeps refreshes from nesting, and blnDetailBusy does the same for getDetail.
''' </summary>
Public Class frmDeptWorkDetail
    ''' <summary>
    ''' Set while getDetail runs, so a second button click handled inside getDetail's DoEvents calls
    ''' returns at once instead of clearing the grids mid-fill.
    ''' </summary>
    Private blnDetailBusy As Boolean

    Private Sub frmDeptWorkDetail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Centres the form horizontally on sizePForm and places it a quarter of the free
            ' height down; e.g. a height of 800 and a form of 400 give Top = 100, with the Double
            ' result of / rounded into the Integer property.
            Me.Top = (sizePForm.Height - Me.Height) / 4
            Me.Left = (sizePForm.Width - Me.Width) / 2
            ' Departments load first, and cboDept.Text is set to gUserDept, because every refresh
            ' returns early while cboDept is empty.
            GetAllDept()
            GetAllCustom()
            ' Columns 1 and 2 of msgProCount are the ToothKind and count columns that getDetail
            ' writes.
            msgProCount.set_ColAlignment(1, 1)
            msgProCount.set_ColAlignment(2, 1)
            ' Checked is set while the timer is still off, so radOut's CheckedChanged handler only
            ' switches the panels and skips TotalInOut.
            radOut.Checked = True
            ' From here on, the change handlers may refresh; the first counts appear on the first
            ' tick.
            tmrAuto.Enabled = True

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub frmDeptWorkDetail_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Try
            ' Any error while clearing the flag is swallowed, so closing the form never shows a
            ' message box.
            blnfrmDeptWorkDetail = False
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdTodayIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTodayIn.Click
        Try
            ' Kinds map to buttons as 1 today in, 2 today out, 3 no step yet in this department, 4
            ' open steps in the date window, 5 all open steps; the same number picks the query
            ' branch in getDetail and the red button in setColor.
            getDetail(1)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cmdTodayOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTodayOut.Click
        Try
            getDetail(2)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cmdNotGet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNotGet.Click
        Try
            getDetail(3)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cmdDoing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDoing.Click
        Try
            getDetail(4)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cmdNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNow.Click
        Try
            getDetail(5)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub radOut_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radOut.CheckedChanged
        Try
            ' Only the button that becomes checked acts; the CheckedChanged raised by the other
            ' button losing its check exits here, so one switch gives one recount.
            If radOut.Checked Then
                pnlIn.Enabled = False
                pnlOut.Enabled = True
            Else
                Exit Sub
            End If

            ' No recount during Load (timer still off), while TotalCount holds the timer off as
            ' its busy flag, or with no department chosen.
            If (tmrAuto.Enabled = False) Or cboDept.Text = "" Then
                Exit Sub
            End If
            TotalInOut()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub radIn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radIn.CheckedChanged
        Try
            ' Mirror of radOut_CheckedChanged: enables the in-date panel and recounts under the
            ' same guards.
            If radIn.Checked Then
                pnlIn.Enabled = True
                pnlOut.Enabled = False
            Else
                Exit Sub
            End If

            If (tmrAuto.Enabled = False) Or cboDept.Text = "" Then
                Exit Sub
            End If
            TotalInOut()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub tmrAuto_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrAuto.Tick
        Try
            ' Every tick recomputes all five labels from the current control values.
            TotalCount()
        Catch ex As Exception
            ' TotalCount's Finally has already turned the timer back on, so this line leaves it
            ' off after a failure. With the timer off, TotalCount and the handlers that check it
            ' return at their guards, and no automatic refresh runs afterwards.
            tmrAuto.Enabled = False
        End Try
    End Sub

    Private Function SqlText(ByVal value As String) As String
        ' Doubles each single quote so the value can sit inside a quoted SQL literal; e.g. a'b
        ' becomes a''b.
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' Each query counts distinct MID values and MDetail rows, limited to ToothKind values listed
    ''' in DProduct for the department's Dept ID. The labels show orders, then teeth. It returns
    ''' nothing, and its errors reach the caller after the Finally has run.
    ''' </summary>
    Private Function TotalCount() As Object
        Dim dtpTodayText As String
        Dim dtpTodayTextE As String

        Dim intFactureCount As Integer
        Dim intToothCount As Integer

        Dim rs As ADODB.Recordset

        Dim strSQL As String
        '打开计时器，用户刷新统计数据
        If cboDept.Text = "" Then
            Exit Function
        End If
        ' A false tmrAuto.Enabled or cboDept.Enabled means a refresh is already in progress, or an
        ' earlier tick failed.
        If tmrAuto.Enabled = False Or cboDept.Enabled = False Then
            Exit Function
        End If
        ' tmrAuto.Enabled and cboDept.Enabled act together as a busy flag. While both are off,
        ' events raised inside the DoEvents calls below hit their guards and return, so the
        ' queries never run nested. The Finally below turns both back on at every exit, an error
        ' included, or all later refreshes would return early.
        tmrAuto.Enabled = False
        cboDept.Enabled = False
        Try
            ' Handles pending window messages before the blocking queries; re-entrant events meet
            ' the guards above.
            System.Windows.Forms.Application.DoEvents()

            ' Builds an inclusive time window from the two pickers' text; e.g. texts ending 08:30
            ' and 17:45 become 08:30:00 and 17:45:59, so the end minute is counted in full.
            dtpTodayText = dtpToday.Text & ":00"
            dtpTodayTextE = dtpTodayE.Text & ":59"

            intFactureCount = 0
            intToothCount = 0
            strSQL = ""
            ' One Recordset is reused for all three queries; each Open needs the Close before the
            ' next Open.
            rs = New ADODB.Recordset

            'Today In
            '总共有多少颗牙齿,计算所有都加过工，现在加工完的，在判断他曾经是该部门的，只要曾经过，就统计
            strSQL = "select count(Distinct MID),Count(ID) from MDetail " & _
                     " where MID in (select MID from MProcedure " & _
                     " where STime>='" & dtpTodayText & "' and STime<='" & dtpTodayTextE & "' and DName='" & SqlText(cboDept.Text) & "') and ToothKind in " & _
                     " (select PName from DProduct where DID=(select ID from Dept where Name='" & SqlText(cboDept.Text) & "'))"
            rs.Open(strSQL, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            ' A count query without GROUP BY gives a single row; the IsDBNull checks keep the zero
            ' defaults for a null field.
            If rs.RecordCount > 0 Then
                If Not IsDBNull(rs.Fields(0).Value) Then intFactureCount = rs.Fields(0).Value
                If Not IsDBNull(rs.Fields(1).Value) Then intToothCount = rs.Fields(1).Value
            End If
            rs.Close()
            ' e.g. 3 distinct MID across 7 MDetail rows shows as 3份货7颗牙.
            lblTodayIn.Text = intFactureCount & "份货" & intToothCount & "颗牙"
            System.Windows.Forms.Application.DoEvents()

            ' Reset before every query, so a null field shows 0 rather than the previous label's
            ' number.
            intFactureCount = 0
            intToothCount = 0
            'Today out
            '总共有多少颗牙齿,计算所有都加过工，现在加工完的，在判断他曾经是该部门的，只要曾经过，就统计
            strSQL = "select count(Distinct MID),Count(ID) from MDetail " & _
                     " where MID in (select MID from MProcedure " & _
                     " where FTime>='" & dtpTodayText & "' and FTime<='" & dtpTodayTextE & "' and DName='" & SqlText(cboDept.Text) & "') and ToothKind in " & _
                     " (select PName from DProduct where DID=(select ID from Dept where Name='" & SqlText(cboDept.Text) & "'))"
            ' Same shape as today-in, but the window is tested on FTime instead of STime.
            rs.Open(strSQL, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            If rs.RecordCount > 0 Then
                If Not IsDBNull(rs.Fields(0).Value) Then intFactureCount = rs.Fields(0).Value
                If Not IsDBNull(rs.Fields(1).Value) Then intToothCount = rs.Fields(1).Value
            End If
            rs.Close()
            lblTodayOut.Text = intFactureCount & "份货" & intToothCount & "颗牙"

            System.Windows.Forms.Application.DoEvents()

            intFactureCount = 0
            intToothCount = 0

            'Now
            'now doing 只计算现在还在当前部门加工的量
            strSQL = "select count(Distinct MID),Count(ID) from MDetail " & _
                     " where MID in (select MID from MProcedure " & _
                     " where IsFinished=0 and DName='" & SqlText(cboDept.Text) & "') and ToothKind in " & _
                     " (select PName from DProduct where DID=(select ID from Dept where Name='" & SqlText(cboDept.Text) & "'))"

            ' Only this label takes the customer filter; empty text or 全部 leaves it out, and the
            ' first two labels ignore the customer.
            If cboCustom.Text <> "" And cboCustom.Text <> "全部" Then
                strSQL = strSQL & " and MID in (select ID from mechanic where HName='" & SqlText(cboCustom.Text) & "')"
            End If

            rs.Open(strSQL, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            If rs.RecordCount > 0 Then
                If Not IsDBNull(rs.Fields(0).Value) Then intFactureCount = rs.Fields(0).Value
                If Not IsDBNull(rs.Fields(1).Value) Then intToothCount = rs.Fields(1).Value
            End If
            rs.Close()
            lblNow.Text = intFactureCount & "份货" & intToothCount & "颗牙"

            System.Windows.Forms.Application.DoEvents()
            ' Exiting here still runs the Finally, so both flags are restored.
            If (radIn.Checked = False And radOut.Checked = False) Then
                Exit Function
            End If
            ' TotalInOut runs inside the busy window, so its DoEvents calls cannot start a nested
            ' refresh.
            TotalInOut()
        Finally
            ' Runs on every exit path, error included; without it the guards above would block all
            ' later refreshes.
            tmrAuto.Enabled = True
            cboDept.Enabled = True
        End Try

    End Function

    ''' <summary>
    ''' Fills lblNotGet and lblDoing. It has no busy flag of its own and relies on its callers:
    ''' TotalCount inside its window, or the radio handlers behind their guards. Query errors reach
    ''' the caller.
    ''' </summary>
    Private Function TotalInOut() As Object
        Dim dtpTodayText As String
        Dim dtpTodayTextE As String

        Dim intFactureCount As Integer
        Dim intToothCount As Integer

        Dim rs As ADODB.Recordset

        Dim strSQL As String

        ' Spans the whole day picked in dtpInTime, from 00:00:00 to 23:59:59, written in the
        ' current culture's short date format.
        dtpTodayText = dtpInTime.Value.ToShortDateString & " 00:00:00"

        dtpTodayTextE = dtpInTime.Value.ToShortDateString & " 23:59:59"

        intFactureCount = 0
        intToothCount = 0
        strSQL = ""
        rs = New ADODB.Recordset

        System.Windows.Forms.Application.DoEvents()
        'NotGet
        '总共有多少颗牙齿,任由其进去，把所有还未到的，输进去
        intFactureCount = 0
        intToothCount = 0
        ' Counts orders that have no MProcedure row for this department at all but do hold
        ' products the department makes.
        strSQL = "select count(Distinct MID),Count(ID) from MDetail " & _
                 " where MID not in (select MID from MProcedure " & _
                 " where DName='" & SqlText(cboDept.Text) & "') and ToothKind in " & _
                 " (select PName from DProduct where DID=(select ID from Dept where Name='" & SqlText(cboDept.Text) & "'))"
        ' In mode keeps orders accepted on the chosen day; out mode keeps orders due by the
        ' dtpOutTime minute. Both keep only orders with Finished 0 or 4.
        If radIn.Checked = True Then
            strSQL = strSQL & " and MID in (select ID from mechanic where AcceptDate>='" & dtpTodayText & "' and AcceptDate<='" & dtpTodayTextE & "' and (Finished=0 or Finished=4))"
        Else
            ' There is no lower bound here, so every matching order due at or before the chosen
            ' time is counted, however early its due date.
            strSQL = strSQL & " and MID in (select ID from mechanic where DeliverDate<='" & dtpOutTime.Text & ":59' and (Finished=0 or Finished=4))"
        End If

        rs.Open(strSQL, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            If Not IsDBNull(rs.Fields(0).Value) Then intFactureCount = rs.Fields(0).Value
            If Not IsDBNull(rs.Fields(1).Value) Then intToothCount = rs.Fields(1).Value
        End If
        rs.Close()
        lblNotGet.Text = intFactureCount & "份货" & intToothCount & "颗牙"
        System.Windows.Forms.Application.DoEvents()
        'doing
        intFactureCount = 0
        intToothCount = 0
        ' Counts orders with an unfinished step (IsFinished=0) in this department. Unlike lblNow,
        ' it also applies the in/out date filter and ignores the customer.
        strSQL = "select count(Distinct MID),Count(ID) from MDetail " & _
                 " where MID in (select MID from MProcedure " & _
                 " where DName='" & SqlText(cboDept.Text) & "' and IsFinished=0) and ToothKind in " & _
                 " (select PName from DProduct where DID=(select ID from Dept where Name='" & SqlText(cboDept.Text) & "'))"
        If radIn.Checked = True Then
            strSQL = strSQL & " and MID in (select ID from mechanic where AcceptDate>='" & dtpTodayText & "' and AcceptDate<='" & dtpTodayTextE & "' and (Finished=0 or Finished=4))"
        Else
            strSQL = strSQL & " and MID in (select ID from mechanic where DeliverDate<='" & dtpOutTime.Text & ":59' and (Finished=0 or Finished=4))"
        End If

        rs.Open(strSQL, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If rs.RecordCount > 0 Then
            If Not IsDBNull(rs.Fields(0).Value) Then intFactureCount = rs.Fields(0).Value
            If Not IsDBNull(rs.Fields(1).Value) Then intToothCount = rs.Fields(1).Value
        End If
        rs.Close()
        lblDoing.Text = intFactureCount & "份货" & intToothCount & "颗牙"

        System.Windows.Forms.Application.DoEvents()

    End Function

    ''' <summary>
    ''' Fills msgMechanicDetail with one row per order and msgProCount with one row per ToothKind,
    ''' using filters chosen by intKind. Any kind outside 1 to 5 leaves both queries with no
    ''' department filter, and setColor leaves every button black.
    ''' </summary>
    Private Function getDetail(ByVal intKind As Integer) As Object
        Dim dtpTodayText As String
        Dim dtpTodayTextE As String

        Dim dtpGetText As String
        Dim dtpGetEText As String

        Dim intLoop As Integer
        Dim rs As ADODB.Recordset

        Dim strSQL As String

        ' Checked and set before the Try, so the Finally only clears the flag this call set.
        If blnDetailBusy Then Exit Function
        blnDetailBusy = True
        Try
            setColor(intKind)

            ' Rows = 1 keeps only the header row. AddItem appends the blank row that the loop
            ' fills at intLoop + 1 before appending the next, so 3 records leave rows 1 to 3
            ' filled plus one blank row.
            msgMechanicDetail.Rows = 1
            msgMechanicDetail.AddItem("")
            msgProCount.Rows = 1
            msgProCount.AddItem("")


            ' Same minute window as TotalCount for kinds 1 and 2.
            dtpTodayText = dtpToday.Text & ":00"

            dtpTodayTextE = dtpTodayE.Text & ":59"

            ' Same whole-day window as TotalInOut for kinds 3 and 4 in in mode.
            dtpGetText = dtpInTime.Value.ToShortDateString & " 00:00:00"

            dtpGetEText = dtpInTime.Value.ToShortDateString & " 23:59:59"


            strSQL = ""
            rs = New ADODB.Recordset
            ' Joins each order to its steps; DISTINCT over the four columns lists an order once
            ' per distinct department name among its matching steps.
            strSQL = "select distinct FactureNo,BoxNo,BoxColor,p.DName " & _
                     " from Mechanic m,MProcedure p " & _
                     " where m.ID=p.mid "
            '当日入
            If intKind = 1 Then
                strSQL = strSQL & " and STime>='" & dtpTodayText & "' and STime<='" & dtpTodayTextE & "' and p.DName='" & SqlText(cboDept.Text) & "'"
            ElseIf intKind = 2 Then
                strSQL = strSQL & " and FTime>='" & dtpTodayText & "' and FTime<='" & dtpTodayTextE & "' and p.DName='" & SqlText(cboDept.Text) & "'"
            ElseIf intKind = 3 Then
                ' Kind 3 replaces the base query. Its fourth column is the DName of the order's
                ' MProcedure row with the highest ID; an order with no steps gives null there,
                ' leaving that cell blank. The extra ID column is not shown.
                strSQL = "select distinct FactureNo,BoxNo,BoxColor,(select DName from MProcedure where ID=(select max(ID) from MProcedure where mid=m.ID)),ID from Mechanic m" & _
                         " where m.ID not in (select mid from mprocedure where DName='" & SqlText(cboDept.Text) & "' )"

                strSQL = strSQL & " and m.ID in (select MID from MDetail where ToothKind in " & _
                                  " (select PName from DProduct where DID=(select ID from Dept where Name='" & SqlText(cboDept.Text) & "')))"
                If radIn.Checked = True Then
                    strSQL = strSQL & " and AcceptDate>='" & dtpGetText & "' and AcceptDate<='" & dtpGetEText & "' and (Finished=0 or Finished=4)"
                Else
                    strSQL = strSQL & " and DeliverDate<='" & dtpOutTime.Text & ":59' and (Finished=0 or Finished=4)"
                End If

            ElseIf intKind = 4 Then
                ' finished filters the order, while IsFinished, added below, filters the step in
                ' this department.
                strSQL = strSQL & " and p.DName='" & SqlText(cboDept.Text) & "' and (finished=0 or finished=4)"
                If radIn.Checked = True Then
                    strSQL = strSQL & " and AcceptDate>='" & dtpGetText & "' and AcceptDate<='" & dtpGetEText & "' and IsFinished=0"
                Else
                    strSQL = strSQL & " and DeliverDate<='" & dtpOutTime.Text & ":59' and IsFinished=0"
                End If
            ElseIf intKind = 5 Then
                ' Kind 5 has no date filter: every unfinished step in the department counts,
                ' optionally for one customer.
                strSQL = strSQL & " and p.DName='" & SqlText(cboDept.Text) & "' and IsFinished=0"
                If cboCustom.Text <> "" And cboCustom.Text <> "全部" Then
                    strSQL = strSQL & " and m.HName='" & SqlText(cboCustom.Text) & "'"
                End If
            End If

            rs.Open(strSQL, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            If rs.RecordCount > 0 Then
                For intLoop = 0 To rs.RecordCount - 1
                    ' Fields 0 to 3 go to grid columns 1 to 4; column 0 is not written, and a null
                    ' leaves its cell blank.
                    If Not IsDBNull(rs.Fields(0).Value) Then msgMechanicDetail.set_TextMatrix(intLoop + 1, 1, rs.Fields(0).Value)
                    If Not IsDBNull(rs.Fields(1).Value) Then msgMechanicDetail.set_TextMatrix(intLoop + 1, 2, rs.Fields(1).Value)
                    If Not IsDBNull(rs.Fields(2).Value) Then msgMechanicDetail.set_TextMatrix(intLoop + 1, 3, rs.Fields(2).Value)
                    If Not IsDBNull(rs.Fields(3).Value) Then msgMechanicDetail.set_TextMatrix(intLoop + 1, 4, rs.Fields(3).Value)
                    msgMechanicDetail.AddItem("")
                    rs.MoveNext()
                    ' Keeps the window responsive on long lists. Button clicks are turned away by
                    ' blnDetailBusy, but a timer tick may still run TotalCount, which uses its own
                    ' recordset.
                    System.Windows.Forms.Application.DoEvents()
                Next
            End If
            rs.Close()


            'Detail
            strSQL = "select ToothKind,Count(ID)  from MDetail "
            'Today in
            If intKind = 1 Then
                strSQL = strSQL & " where MID in (select mid from mprocedure where STime>='" & dtpTodayText & "' and STime<='" & dtpTodayTextE & "' and DName='" & SqlText(cboDept.Text) & "')" & _
                        " and ToothKind in " & _
                        " (select PName from DProduct where DID=(select ID from Dept where Name='" & SqlText(cboDept.Text) & "'))"
                'Today out
            ElseIf intKind = 2 Then
                strSQL = strSQL & " where MID in (select mid from mprocedure where FTime>='" & dtpTodayText & "' and FTime<='" & dtpTodayTextE & "' and DName='" & SqlText(cboDept.Text) & "')" & _
                        " and ToothKind in " & _
                        " (select PName from DProduct where DID=(select ID from Dept where Name='" & SqlText(cboDept.Text) & "'))"
                'notget
            ElseIf intKind = 3 Then
                strSQL = strSQL & " where MID not in (select MID from MProcedure " & _
                         " where DName='" & SqlText(cboDept.Text) & "') and ToothKind in " & _
                         " (select PName from DProduct where DID=(select ID from Dept where Name='" & SqlText(cboDept.Text) & "'))"
                If radIn.Checked = True Then
                    strSQL = strSQL & " and MID in (select ID from mechanic where AcceptDate>='" & dtpGetText & "' and AcceptDate<='" & dtpGetEText & "' and (Finished=0 or Finished=4))"
                Else
                    strSQL = strSQL & " and MID in (select ID from mechanic where DeliverDate<='" & dtpOutTime.Text & ":59' and (Finished=0 or Finished=4))"
                End If
                'doing
            ElseIf intKind = 4 Then
                strSQL = strSQL & " where MID in (select MID from MProcedure  where DName='" & SqlText(cboDept.Text) & "' and IsFinished=0)" & _
                            " and ToothKind in  (select PName from DProduct where DID=(select ID from Dept where Name='" & SqlText(cboDept.Text) & "'))"
                If radIn.Checked = True Then
                    strSQL = strSQL & " and MID in (select ID from mechanic where AcceptDate>='" & dtpGetText & "' and AcceptDate<='" & dtpGetEText & "' and (Finished=0 or Finished=4))"
                Else
                    strSQL = strSQL & " and MID in (select ID from mechanic where DeliverDate<='" & dtpOutTime.Text & ":59' and (Finished=0 or Finished=4))"
                End If
                'now
            ElseIf intKind = 5 Then
                strSQL = strSQL & " where MID in (select mid from mprocedure where IsFinished=0 and DName='" & SqlText(cboDept.Text) & "')" & _
                        " and ToothKind in  (select PName from DProduct where DID=(select ID from Dept where Name='" & SqlText(cboDept.Text) & "'))"
                If cboCustom.Text <> "" And cboCustom.Text <> "全部" Then
                    strSQL = strSQL & " and MID in (select ID from mechanic where HName='" & SqlText(cboCustom.Text) & "')"
                End If
            End If
            ' Appended after every branch's WHERE text, so the grouping always ends the statement.
            strSQL = strSQL & " group by ToothKind"
            rs.Open(strSQL, cnnGlobal, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            If rs.RecordCount > 0 Then
                For intLoop = 0 To rs.RecordCount - 1
                    If Not IsDBNull(rs.Fields(0).Value) Then msgProCount.set_TextMatrix(intLoop + 1, 1, rs.Fields(0).Value)
                    If Not IsDBNull(rs.Fields(1).Value) Then msgProCount.set_TextMatrix(intLoop + 1, 2, rs.Fields(1).Value)
                    msgProCount.AddItem("")
                    rs.MoveNext()
                    System.Windows.Forms.Application.DoEvents()
                Next
            End If
            rs.Close()
        Finally
            ' Always cleared, even after a query error, so the buttons keep working.
            blnDetailBusy = False
        End Try
    End Function

    ''' <summary>
    ''' Resets all five buttons to black, then colours the selected one red; any other kind leaves
    ''' all five black.
    ''' </summary>
    Private Function setColor(ByVal intKind As Integer) As Object
        cmdTodayIn.ForeColor = Color.Black
        cmdTodayOut.ForeColor = Color.Black
        cmdNotGet.ForeColor = Color.Black
        cmdDoing.ForeColor = Color.Black
        cmdNow.ForeColor = Color.Black
        If intKind = 1 Then
            cmdTodayIn.ForeColor = Color.Red
        ElseIf intKind = 2 Then
            cmdTodayOut.ForeColor = Color.Red
        ElseIf intKind = 3 Then
            cmdNotGet.ForeColor = Color.Red
        ElseIf intKind = 4 Then
            cmdDoing.ForeColor = Color.Red
        ElseIf intKind = 5 Then
            cmdNow.ForeColor = Color.Red
        End If
    End Function

    Private Function GetAllDept() As Object
        Dim strSQL As String

        ' DOrder is selected alongside Name so that ORDER BY DOrder is allowed together with
        ' DISTINCT.
        strSQL = "select Distinct Name,DOrder from Dept order by DOrder"
        ResultToCBO(cboDept, strSQL, 0)
        ' Sets the default department; the timer is still off here, so TotalCount returns at its
        ' guard if it is reached.
        cboDept.Text = gUserDept
    End Function

    Private Function GetAllCustom() As Object
        Dim strSQL As String

        strSQL = "select Distinct Name from Hospital order by Name"
        ' cboCustom's text later filters lblNow and getDetail kind 5, unless it is empty or 全部.
        ResultToCBO(cboCustom, strSQL, 1)
    End Function

    Private Sub cboDept_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDept.SelectedIndexChanged
        Try
            ' This handler skips the timer check; TotalCount's own guard stops it during Load or a
            ' running refresh.
            TotalCount()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub dtpToday_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpToday.ValueChanged
        Try
            ' Skips the refresh during Load, during a running refresh, or after a failed tick.
            If tmrAuto.Enabled = False Then Exit Sub
            TotalCount()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub dtpOutTime_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpOutTime.ValueChanged
        Try
            ' Out mode reads dtpOutTime.Text for the DeliverDate limit, so the labels refresh when
            ' it changes.
            If tmrAuto.Enabled = False Then Exit Sub
            TotalCount()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub dtpInTime_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpInTime.ValueChanged
        Try
            ' In mode reads dtpInTime's date for the AcceptDate day window.
            If tmrAuto.Enabled = False Then Exit Sub
            TotalCount()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cboCustom_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCustom.SelectedIndexChanged
        Try
            ' Only lblNow and getDetail kind 5 depend on the customer, but the whole set is
            ' recounted.
            If tmrAuto.Enabled = False Then Exit Sub
            TotalCount()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub msgProCount_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msgProCount.Enter

    End Sub

    ''' <summary>
    ''' A change to the end time is not recounted here; the next timer tick reads the new value.
    ''' </summary>
    Private Sub dtpTodayE_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpTodayE.ValueChanged

    End Sub
End Class
