' The form records a timed disinfection run for one or more orders. An operator is looked up
' first. Orders are then scanned in one at a time, each checked against the Mechanic table and
' kept both as a list entry and as an FNOContent record. cmdStart fixes an end time `decWorkTime`
' minutes ahead. tmrRecord counts down and, when the time is up, enables saving or saves at once.
' The run state lives in the button flags: cmdStart disabled means running, and cmdSave enabled
' means finished but unsaved.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports ADODB
Imports Microsoft.VisualBasic
Imports System
Imports System.Data.SqlClient
Imports System.Collections
Imports Model
Imports DentalLibrary
Public Class frmDisinfect

    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' One FNOContent per scanned order, at the same index as its text in lstFactureNO. addFNo adds
    ''' to both and clsAll clears both, so the indexes stay aligned.
    ''' </summary>
    Dim listOk As New ArrayList
    ''' <summary>
    ''' Disinfection length in minutes. Load replaces the default 30 only with a positive numeric
    ''' DisinfectTime setting.
    ''' </summary>
    Dim decWorkTime As Decimal = 30
    Dim strStartTime As String = ""
    Dim strEndTime As String = ""
    ''' <summary>
    ''' Timer ticks since Start. Stop, clsAll and completion reset it to 0.
    ''' </summary>
    Dim intSecNum As Integer = 0
    Dim tpRemind As TimeSpan
    ''' <summary>
    ''' Department names of the current operator, filled by getAssessor. SetPersonProcedure only
    ''' switches txtProduce to a name found here.
    ''' </summary>
    Dim lstProcedure As New ArrayList

    Private Sub frmDisinfect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Centres the form horizontally and places it a quarter of the spare height down. For
            ' example, a parent 800 high and a form 400 high gives Top = 100.
            Me.Top = (modGlobalparameter.sizePForm.Height - Me.Height) / 4
            Me.Left = (modGlobalparameter.sizePForm.Width - Me.Width) / 2
            cboOperatKind.SelectedIndex = 0
            SetGrid()
            Dim strValue As String
            Dim strSQL As String = "select value1 from SystemSet where Kind='DisinfectTime'"
            strValue = GetFirstRecord(strSQL, 0, 0)
            ' A non-numeric, zero or negative setting leaves the 30-minute default.
            If IsNumeric(strValue) Then
                If CDec(strValue) > 0 Then
                    decWorkTime = CDec(strValue)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub frmDisinfect_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        Try
            modGlobalparameter.blnDisinfect = False
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub frmDisinfect_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try
            ' The user is asked to confirm while a run is in progress (Start disabled) or a
            ' finished run is unsaved (Save enabled). Answering No cancels the close.
            If Not cmdStart.Enabled Or cmdSave.Enabled Then
                If MsgBox("正在进行消毒，是否要关闭？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub txtFactureNO_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFactureNO.KeyUp
        Try
            If e.KeyCode <> Keys.Enter Then
                Exit Sub
            End If
            If Trim(txtFactureNO.Text) = "" Then
                Exit Sub
            End If
            ' Orders are accepted only after an operator lookup, and never during a run or while a
            ' result is unsaved.
            If Trim(txtAssessorID.Text) = "" Then
                MsgBox("请先输入操作员信息！")
                txtAssessorID.Focus()
                Exit Sub
            End If
            If Trim(txtDept.Text) = "" Then
                MsgBox("操作员所属部门有误，请和管理员联系！")
                Exit Sub
            End If
            If Not cmdStart.Enabled Then
                MsgBox("正在消毒中，请完成消毒后再次进行尝试！")
                Exit Sub
            End If
            If cmdSave.Enabled Then
                MsgBox("请先保存现有消毒记录！")
                Exit Sub
            End If
            ' Selecting the text lets the next scan overwrite it.
            txtFactureNO.SelectAll()

            addFNo()

        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            WriteErrLogFile("frmProcess", "txtFactureNO_KeyUp", Err.Description)
        End Try
    End Sub

    Private Sub cmdStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStart.Click
        Try
            If lstFactureNO.Items.Count <= 0 Then
                MsgBox("请输入订单信息。")
                Exit Sub
            End If

            txtRemainTime.Text = "00:00:00"
            cmdStart.Enabled = False
            ' End = start + decWorkTime minutes. The timer keeps txtStartTime at the current time
            ' while idle, so a click at 09:00:00 with 30 minutes gives 09:30:00.
            txtEndTime.Text = getDateAndTime(modGlobalFunction.[getType].type_Datetime, CDate(txtStartTime.Text).AddMinutes(decWorkTime), 1)

            tpRemind = CDate(txtEndTime.Text).Subtract(CDate(txtStartTime.Text))
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            Dim strSQL As String = "", intMPID As Integer = 0
            ' txtProduce must be settled before the loop, because every saved record copies it.
            SetPersonProcedure()

            For k As Integer = 0 To listOk.Count - 1
                FNOC = CType(listOk(k), FNOContent)

                ' saveOne returns the ID that links this order's saveResult entry and its
                ' Disinfect row, so it must run first for each order.
                intMPID = saveOne(FNOC.FNO, txtDept.Text, txtAssessorName.Text, txtAssessorName.Text, CDate(txtStartTime.Text), CDate(txtEndTime.Text), cboOperatKind.Text, "", -1, -1, 0, -1, 0, 0, txtProduce.Text, 0, "", 0, "")
                saveResult(FNOC.FNO, 1, txtDept.Text, txtAssessorName.Text, txtAssessorName.Text, 0, intMPID, 0D, 0)
                ' The inserts for all orders build up into one batch that runs after the loop.
                ' Dept receives the department name from txtProduce, and OperateKind stores the
                ' combo index (0 or 1), not its text.
                strSQL = strSQL & " insert into Disinfect (MID,Dept,ECode,EName,STime,ETime,OperateKind,MPID)  Values (" & _
                FNOC.FNO & ",'" & SqlStr(txtProduce.Text) & "','" & SqlStr(txtAssessorID.Text) & "','" & SqlStr(txtAssessorName.Text) & "','" & SqlStr(txtStartTime.Text) & "','" & SqlStr(txtEndTime.Text) & "'," & _
                cboOperatKind.SelectedIndex & "," & intMPID & ")"
            Next
            executeSQL(strSQL)
            cmdSave.Enabled = False
            showMSG("保存成功。", msgStyle.sysOK)
            clsAll()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub cmdStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStop.Click
        Try
            ' Stop abandons the run without saving. With Start enabled again, the next tick
            ' resumes refreshing the start time.
            intSecNum = 0
            cmdStart.Enabled = True
            txtRemainTime.Text = "00:00:00"
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClear.Click
        Try
            clsAll()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the form to idle: operator, orders, listOk and grid are cleared, Start is enabled
    ''' and Save disabled. txtDept, txtProduce and lstProcedure are left as they are.
    ''' </summary>
    Private Function clsAll()
        txtAssessorID.Clear()
        txtAssessorName.Clear()
        txtFactureNO.Clear()
        lstFactureNO.Items.Clear()
        clsMsg()
        txtHName.Clear()
        txtDName.Clear()
        txtPName.Clear()
        lblBoxNum.Text = ""
        lblRemark.Text = ""
        cmdStart.Enabled = True
        cmdSave.Enabled = False
        intSecNum = 0
        listOk.Clear()
    End Function

    ''' <summary>
    ''' Looks up the typed order among Mechanic rows whose Finished is not 1 or 5. It handles one
    ''' match, several matches (the user picks via frmSelectNO) or none. It then copies the display
    ''' columns into FNOC, appends the order and shows its details. Column indexes follow the select
    ''' list: 0 ID, 1 TryState, 2–6 display fields, 7 Finished.
    ''' </summary>
    Private Function addFNo()

        Dim m_FNO As Integer
        Dim m_TID As Integer, m_ID As Integer, rsTmp As ADODB.Recordset, strSQL As String
        If Trim(txtFactureNO.Text) = "" Then Exit Function

        ' This exact-text check compares untrimmed text while the list stores trimmed text. The
        ' loop further down catches trimmed repeats of the same ID.
        If lstFactureNO.Items.IndexOf((Me.txtFactureNO.Text)) >= 0 Then
            Exit Function
        End If

        m_ID = 0
        m_FNO = 0
        m_TID = 0
        rsTmp = New ADODB.Recordset
        strSQL = "select ID,TryState,HName,DName,PName,BoxNo,Remark,Finished from Mechanic where FactureNO='" & SqlStr(Trim(txtFactureNO.Text)) & "' and Finished<>1 and Finished<>5"
        rsTmp.Open(strSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        ' 一个订单
        If rsTmp.RecordCount = 1 Then
            ' A negative Finished value means the order has not passed audit, so it is rejected.
            If Not IsDBNull(rsTmp.Fields(7).Value) Then
                If rsTmp.Fields(7).Value < 0 Then
                    rsTmp.Close()
                    MsgBox("该订单尚未通过审核")
                    Exit Function
                End If
            End If
            m_FNO = rsTmp.Fields(0).Value
            If Not IsDBNull(rsTmp.Fields(1).Value) Then
                m_TID = rsTmp.Fields(1).Value
            End If
        ElseIf rsTmp.RecordCount > 1 Then
            ' Several open rows share the order number. The dialog returns intResult 0 on cancel,
            ' and otherwise the chosen row ID in intFID. The scan then stops the cursor on that
            ' row so the display fields below come from it.
            Dim intOK As Integer
            Dim newfrm As New frmSelectNO()
            newfrm.strFNO = Trim(txtFactureNO.Text)
            newfrm.ShowDialog()
            intOK = newfrm.intResult
            If intOK = 0 Then
                rsTmp.Close()
                Exit Function
            End If
            m_FNO = newfrm.intFID
            Dim i As Integer
            For i = 0 To rsTmp.RecordCount - 1
                If m_FNO = rsTmp.Fields(0).Value Then
                    If Not IsDBNull(rsTmp.Fields(7).Value) Then
                        If rsTmp.Fields(7).Value < 0 Then
                            rsTmp.Close()
                            MsgBox("该订单尚未通过审核")
                            Exit Function
                        End If
                    End If
                    If Not IsDBNull(rsTmp.Fields(1).Value) Then
                        m_TID = rsTmp.Fields(1).Value
                    End If
                    Exit For
                End If
                rsTmp.MoveNext()
            Next
        Else
            rsTmp.Close()
            ' The count query drops the Finished filter. If rows exist, every one of them is
            ' finished as 1 or 5, which gives the "shipped" message; otherwise the order is
            ' unregistered.
            If countKind("select ID from Mechanic where FactureNO='" & SqlStr(Trim(txtFactureNO.Text)) & "'") > 0 Then
                MsgBox("当前订单已经发货，请和管理员联系！")
            Else
                MsgBox("当前订单还没有登记，请和管理员联系！")
            End If
            Exit Function
        End If

        ' A null column leaves the matching FNOC field empty.
        If Not IsDBNull(rsTmp.Fields(2).Value) Then
            FNOC.strHName = rsTmp.Fields(2).Value
        Else
            FNOC.strHName = ""
        End If
        If Not IsDBNull(rsTmp.Fields(3).Value) Then
            FNOC.strDName = rsTmp.Fields(3).Value
        Else
            FNOC.strDName = ""
        End If
        If Not IsDBNull(rsTmp.Fields(4).Value) Then
            FNOC.strPName = rsTmp.Fields(4).Value
        Else
            FNOC.strPName = ""
        End If
        If Not IsDBNull(rsTmp.Fields(5).Value) Then
            FNOC.strBoxNum = rsTmp.Fields(5).Value
        Else
            FNOC.strBoxNum = ""
        End If
        If Not IsDBNull(rsTmp.Fields(6).Value) Then
            FNOC.Remark = rsTmp.Fields(6).Value
        Else
            FNOC.Remark = ""
        End If

        rsTmp.Close()
        ' FNOC has already been overwritten at this point, but an ID of zero or less adds nothing.
        If m_FNO <= 0 Then
            Exit Function
        End If

        System.Windows.Forms.Application.DoEvents()

        ' Skips adding when the same trimmed text with the same ID is already listed.
        For k As Integer = 0 To lstFactureNO.Items.Count - 1
            If Trim(Me.txtFactureNO.Text) = lstFactureNO.Items(k) Then
                FNOC = CType(listOk(k), FNOContent)
                If FNOC.FNO = m_FNO Then
                    GoTo SHOW_
                End If
            End If

        Next

        If lstFactureNO.Items.Count > 0 Then
            If cboOperatKind.SelectedIndex = 0 Then

            End If
        Else
            ' Only the first order sets the operation kind. Index 1 is chosen if Mprocedure
            ' already has a '进厂消毒' step for it, else index 0. Later orders keep whatever kind is
            ' selected.
            If GetFirstRecord("select count(ID) from Mprocedure where Remark='进厂消毒' and MID=" & m_FNO, 1, 0) > 0 Then
                cboOperatKind.SelectedIndex = 1
            Else
                cboOperatKind.SelectedIndex = 0
            End If
        End If


        ' The ID is stored before the add. The record and the list text are then appended together
        ' so their indexes match.
        FNOC.FNO = m_FNO
        listOk.Add(FNOC)

        lstFactureNO.Items.Add(Trim(txtFactureNO.Text))

        System.Windows.Forms.Application.DoEvents()

        ' The grid is cleared first, so it shows only the latest order. Kind 1 also rebuilds
        ' FNOC.listToothKind with each distinct tooth kind once.
        selectFDetail(FNOC.FNO, 1)

        System.Windows.Forms.Application.DoEvents()

        showFPDetail()

SHOW_:


    End Function

    ''' <summary>
    ''' Shrinks the grid to its header row, then adds one blank row so row 1 exists for the first
    ''' write.
    ''' </summary>
    Private Function clsMsg()
        msgDetail.Rows = 1
        msgDetail.AddItem("")

    End Function


    ''' <summary>
    ''' Writes MDetail row i into grid row i+1: sequence number, tooth kind, position, colour and
    ''' material. A blank row is added after each, so two detail rows fill rows 1 and 2 and leave
    ''' row 3 empty.
    ''' </summary>
    Private Function selectFDetail(ByVal intMID As Integer, Optional ByVal intKind As Integer = 0)
        Dim rsTmp As ADODB.Recordset, strSQL As String

        clsMsg()

        rsTmp = New ADODB.Recordset
        If intKind = 1 Then
            FNOC.listToothKind = New ArrayList
        End If

        strSQL = "select ToothKind,TPosition,Color,Material from MDetail where MID=" & intMID

        rsTmp.Open(strSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rsTmp.RecordCount > 0 Then
            Dim i As Integer
            For i = 0 To rsTmp.RecordCount - 1

                msgDetail.set_TextMatrix(i + 1, 0, i + 1)

                If Not IsDBNull(rsTmp.Fields(0).Value) Then
                    msgDetail.set_TextMatrix(i + 1, 1, rsTmp.Fields(0).Value)
                    If intKind = 1 Then
                        If FNOC.listToothKind.IndexOf(rsTmp.Fields(0).Value) < 0 Then
                            FNOC.listToothKind.Add(rsTmp.Fields(0).Value)
                        End If

                    End If
                End If
                If Not IsDBNull(rsTmp.Fields("TPosition").Value) Then
                    ' The position is formatted with the hospital's country, fetched again for
                    ' every detail row.
                    msgDetail.set_TextMatrix(i + 1, 2, DetShowPos(rsTmp.Fields("TPosition").Value, GetFirstRecord("select Hospital.HCountry from Hospital,Mechanic where Hospital.Name=Mechanic.HName and Mechanic.ID=" & intMID, 0, 0), ""))
                End If
                If Not IsDBNull(rsTmp.Fields("Color").Value) Then
                    msgDetail.set_TextMatrix(i + 1, 3, rsTmp.Fields("Color").Value)
                End If
                If Not IsDBNull(rsTmp.Fields("Material").Value) Then
                    msgDetail.set_TextMatrix(i + 1, 4, rsTmp.Fields("Material").Value)
                End If

                rsTmp.MoveNext()
                msgDetail.AddItem("")
            Next
        End If
        rsTmp.Close()
    End Function

    '显示单位、医生、患者、盒号和备注
    Private Sub showFPDetail()
        ' FNOC holds the order added last, so these fields always describe the most recent scan.
        txtHName.Text = FNOC.strHName
        txtDName.Text = FNOC.strDName
        txtPName.Text = FNOC.strPName
        lblBoxNum.Text = FNOC.strBoxNum
        lblRemark.Text = FNOC.Remark
    End Sub

    ''' <summary>
    ''' Matches the entered ID against Employ.Name and keeps only departments listed under the
    ''' DisinfectDept setting, ordered by department ID. The first row supplies Dept, the department
    ''' name and the operator name. All rows feed lstProcedure. With no rows, the operator fields
    ''' are cleared and the ID is selected for re-entry.
    ''' </summary>
    Private Function getAssessor()
        Dim rsTmp As New ADODB.Recordset, i As Integer = 0, strSQL As String
        lstProcedure.Clear()
        strSQL = "Select Dept ,OtherName,dept.name  from Employ left join EmployProduce on Employ.id=Eid left join Dept on PID =dept.id " & _
            "Where Employ.Name='" & SqlStr(txtAssessorID.Text) & "'" & _
            "and exists (select value1 from systemset where kind ='DisinfectDept' and SystemSet.PID=Dept.ID) Order by dept.id  "
        rsTmp.Open(strSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rsTmp.RecordCount > 0 Then
            rsTmp.MoveFirst()
            If Not IsDBNull(rsTmp.Fields(0).Value) Then
                txtDept.Text = rsTmp.Fields(0).Value
                txtProduce.Text = rsTmp.Fields(2).Value
            Else
                txtDept.Clear()
            End If
            If Not IsDBNull(rsTmp.Fields(1).Value) Then
                txtAssessorName.Text = rsTmp.Fields(1).Value
            Else
                txtAssessorName.Clear()
            End If

            While i < rsTmp.RecordCount
                lstProcedure.Add(rsTmp.Fields("name").Value)
                rsTmp.MoveNext()
                i = i + 1
            End While
            txtFactureNO.Focus()
        Else
            txtDept.Clear()
            txtAssessorName.Clear()
            MsgBox("该员工不存在或者所在部门不是消毒部门！", MsgBoxStyle.Information, "温馨提示")
            txtAssessorID.SelectAll()
        End If

        rsTmp.Close()
    End Function

    Private Sub SetPersonProcedure()
        Dim dept As String = "", sqlCon As String = ""
        ' The '进厂消毒' kind maps to setting value '1' and any other kind to '2'. The matching
        ' department replaces txtProduce only if the operator belongs to it; otherwise the first
        ' department from getAssessor stays.
        If cboOperatKind.Text = "进厂消毒" Then
            sqlCon = " And value1='1'"
        Else
            sqlCon = " And value1='2' "
        End If
        dept = GetFirstRecord("select d.name from systemset s join dept d on s.pid=d.id  where kind ='DisinfectDept' " & sqlCon, 0, 0)
        If Me.lstProcedure.IndexOf(dept) > -1 Then
            Me.txtProduce.Text = dept
        End If
    End Sub

    ''' <summary>
    ''' Doubles single quotes so text can sit inside quoted SQL literals, for example O'Brien
    ''' becomes O''Brien. Numeric values such as FNOC.FNO are concatenated unquoted.
    ''' </summary>
    Private Function SqlStr(ByVal strValue As String) As String
        Return Replace(strValue, "'", "''")
    End Function


    ''' <summary>
    ''' Each tick handles one of three states. If a finished run is unsaved, it does nothing. If
    ''' idle, it refreshes the start time. If running, it counts down.
    ''' </summary>
    Private Sub tmrRecord_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrRecord.Tick
        Try
            If cmdSave.Enabled Then
                Exit Sub
            End If
            If cmdStart.Enabled Then
                ' The end time mirrors the start time until Start computes the real one.
                txtStartTime.Text = getDateAndTime(modGlobalFunction.[getType].type_Datetime, Now, 1)
                txtEndTime.Text = txtStartTime.Text
            Else
                ' Completion comes when the tick count at the 1000 ms interval reaches the work
                ' time or the clock reaches the end time, whichever is first. With decWorkTime = 30
                ' the count alone ends after 1800 ticks. The remaining-time display comes from the
                ' wall clock.
                intSecNum = intSecNum + 1

                tpRemind = CDate(txtEndTime.Text).Subtract(Now)
                ' TimeSpan.ToString begins with hh:mm:ss, so the first 8 characters show whole
                ' seconds. For example, 00:29:59.5 is shown as 00:29:59.
                txtRemainTime.Text = tpRemind.ToString.Substring(0, 8)
                If intSecNum >= decWorkTime * 60 Or tpRemind <= TimeSpan.Zero Then
                    txtRemainTime.Text = "00:00:00"
                    cmdStart.Enabled = True
                    intSecNum = 0
                    cmdSave.Enabled = True
                    ' PerformClick works here because Save was just enabled, so auto-save runs
                    ' cmdSave_Click exactly as a manual click would.
                    If chkISSave.Checked Then
                        cmdSave.PerformClick()
                    End If
                End If

            End If

        Catch ex As Exception
            ' Any error stops the timer for good, which freezes both the countdown and the idle
            ' clock.
            Me.tmrRecord.Enabled = False
        End Try
    End Sub

    ''' <summary>
    ''' Only Enter with a non-blank ID triggers the operator lookup.
    ''' </summary>
    Private Sub txtAssessorID_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAssessorID.KeyUp
        Try
            If e.KeyCode <> Keys.Enter Then
                Exit Sub
            End If

            If Trim(txtAssessorID.Text) = "" Then
                Exit Sub
            End If

            getAssessor()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            WriteErrLogFile("frmProcess", "txtAssessorID_KeyUp", Err.Description)
        End Try
    End Sub
End Class
