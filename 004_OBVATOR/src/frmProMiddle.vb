' Drives the hand-over of orders between departments in two modes chosen by the radio buttons:
' sending when status is 0 and receiving when status is 1. The operator presses Enter in the
' employee-code box first, which validates the employee, stores nowEID and sets state to 1.
' Pressing Enter in the order box then resolves the order ID and checks it through
' JudgeReceiveContent. In send mode it writes a saveOne record and a pending ProMiddleTemp row. In
' receive mode it needs a pending row addressed to this department, copies it into ProMiddleData,
' writes two saveOne records and deletes the pending row. The grid lists pending rows addressed to
' the logged-in department, and CreateImg draws an order summary for the picture box.
Imports System.Data.SqlClient
Imports System.Text
Public Class frmProMiddle

    '上一页窗口传过来的变量
    Private comeDeptId As Integer
    ''' <summary>
    ''' Department name of the scanned employee, passed to saveOne in send mode only.
    ''' </summary>
    Private comeDept As String
    '获取部门ID
    Private getDeptId As Integer

    ''' <summary>
    ''' 0 when radCome is checked (send), 1 otherwise (receive); selects the branch taken in both
    ''' cases of txt_KeyUp.
    ''' </summary>
    Dim status As Integer = 0
    ''' <summary>
    ''' Employ.ID of the last accepted employee code, written as ComeEID when sending or GetEID when
    ''' receiving.
    ''' </summary>
    Dim nowEID As Integer
    ''' <summary>
    ''' Reset to 0 by every failed employee check and by a mode change, so an order cannot be
    ''' scanned under a stale employee.
    ''' </summary>
    Dim state As Integer  ' 0为没刷工号，1为刷了工号

    ''' <summary>
    ''' A single dialog instance is reused; strInfo is set before each ShowDialog.
    ''' </summary>
    Dim msg As frmShowMSG = New frmShowMSG

    ''' <summary>
    ''' The OLE DB Provider keyword is removed because SqlConnection, used in CreateImg, rejects it;
    ''' Replace matches only this exact text and case.
    ''' </summary>
    Dim dbConn As String = strConStr.Replace("Provider=sqloledb;", "")  '数据库连接参数
    '参数初始化
    Private Sub frmProMiddle_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            blnProMiddle = False
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            Call WriteErrLogFile("frmProMiddle", "frmProMiddle_FormClosed", Err.Description)
        End Try
    End Sub


    'frmProMiddle加载
    Private Sub frmProMiddle_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ' Appends the user's department to whatever label text the designer set.
            Me.txtGetDept.Text = txtGetDept.Text & " " & gUserDept

            ' Single quotes in the name are doubled so the value stays inside the SQL string
            ' literal.
            Me.getDeptId = GetFirstRecord("select top 1 ID from NewDept where DName='" & Replace(gUserDept, "'", "''") & "'", 1, 0)
            ' Must run after getDeptId is set, because the grid query filters on it.
            Call SetDgvMList()

            ' Puts the form in send mode; if this changes the value, radCome_CheckedChanged runs
            ' and resets the inputs.
            radCome.Checked = True
            txtCoder.Focus()
            ' Centres the form horizontally and puts it a quarter of the free height from the top,
            ' e.g. a parent 800 high and a form 400 high give Top = 100.
            Me.Top = CInt((sizePForm.Height - Me.Height) / 4)
            Me.Left = CInt((sizePForm.Width - Me.Width) / 2)

        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            Call WriteErrLogFile("frmProMiddle", "frmProMiddle_Load", Err.Description)
        End Try
    End Sub
    ' 判断此次工单扫描是否有生产内容，将从无生产内容的多次扫描部门跳到有生产内容的部门
    Private Function JudgeReceiveContent(ByVal intMID As Integer, ByVal DName As String, ByRef LastDept As String) As Boolean  '参数：部门名、模ID

        ' Finds the department named DName whose process step is next for order intMID. The
        ' candidates are the Dept rows linked to DName through NewDeptProcedure that make one of
        ' the order's tooth kinds, taken in Dorder. Each is checked against its MProcedure rows.
        ' It returns True at the first department with no row, an unfinished row, or a finished
        ' row that one of the frmNewProcess checks accepts. That department's name is left in
        ' LastDept for the caller to use as the process name. If every candidate is done, it shows
        ' a message and returns False.
        Dim SQL As String = ""
        JudgeReceiveContent = False
        Dim dtLab As New DataTable
        Dim dtProcess As New DataTable
        Dim strDeptName As String = "" '部门名

        ' Cleared so a caller never sees a name left over from an earlier call when no candidate
        ' department exists.
        LastDept = ""
        '获取一个模型所对应的加工经过的部门,因为一个订单的一个模型，一个部门只能扫描一次，所以不考虑重新扫描的模型
        SQL = "select d.Name from DProduct dp " & _
        " join dept d on dp.did=d.id " & _
        " where d.ID in (Select PID from NewDeptProcedure where NDName='" & Replace(DName, "'", "''") & "') " & _
        " and PName in (select toothkind from mdetail where mid =" & intMID & ") " & _
" order by d.Dorder "

        dtLab = modDataBase.DataS(SQL)
        ' None of the order's products maps to a department of DName, so nothing may be scanned
        ' here.
        If dtLab.Rows.Count <= 0 Then
            MsgBox("当然部门不能扫描订单中的产品!")
            Return False
        End If

        For intX = 0 To dtLab.Rows.Count - 1 '循环获取部门名称
            strDeptName = dtLab.Rows(intX).Item(0)
            '' 防止一个部门多次扫描
            LastDept = strDeptName
            ' Columns are ID, IsFinished, ID again and Remark; Item(1) and Item(2) below rely on
            ' this order. Redo rows and rows remarked as a repeated scan are skipped, and only
            ' orders with finished 0 or 4 are considered. Sorting by IsFinished puts unfinished
            ' rows first.
            SQL = " select  P.ID,P.IsFinished ,P.ID ,P.Remark" & _
                    " from  MProcedure P , Mechanic M where M.ID=P.MID " & _
                    " and  M.id=" & intMID & "  and P.DProcedure='" & Replace(strDeptName, "'", "''") & "' " & _
                    " And (M.finished = 0 Or M.finished = 4) " & _
                    "  and isnull(isredo,0) <>1 and P.Remark<>'又扫描了一次！' " & _
                    " order by IsFinished,P.ID desc  "
            dtProcess = modDataBase.DataS(SQL)
            If dtProcess.Rows.Count > 0 Then
                For i As Integer = 0 To dtProcess.Rows.Count - 1
                    ' A finished row alone does not end the search: only one of the three
                    ' frmNewProcess checks can return True here, otherwise the next row and then
                    ' the next department are tried.
                    If dtProcess.Rows(i).Item(1) = 1 Then ''如果此部门已扫描，判断一下是否是再作的情况
                        If frmNewProcess.cheReBackDo(intMID, strDeptName) = True Then '判断是否要撤销时再做加工过程
                            Return True '再作需要撤销
                        ElseIf frmNewProcess.cheReDo(intMID, strDeptName, CInt(dtProcess.Rows(i).Item(2))) = True Then '判断是不是重做过程
                            Return True  '重做
                        ElseIf frmNewProcess.cheMddetailCount(intMID, strDeptName) = False Then
                            Return True '数量减少而导致的需要再次扫描操作
                        End If
                    ElseIf dtProcess.Rows(i).Item(1) = 0 Then '' 如果部门未做完，判断是否是多扫描了一次的情况

                        ' An unfinished row means this department is still in progress, so it is
                        ' the one accepted.
                        Return True '多扫描一次
                    End If
                Next
            Else
                ' No process row at all means this department has not been scanned yet, so it is
                ' the next step.
                Return True '没有扫描到
            End If

        Next
        ' Reached only when every candidate had only finished rows that failed all three checks;
        ' the return value stays False from its initialisation.
        MsgBox("部门:" & DName & " 已经完成，不能再次扫描")

    End Function

    'txtTextBox的回车事件
    Private Sub txt_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCoder.KeyUp, txtMNo.KeyUp
        Try
            ' Only Enter acts; other keys pass through untouched.
            If Not (e.KeyCode = Keys.Enter) Then Exit Sub

            ' One handler serves both text boxes, and the control name picks the branch.
            Dim txt As TextBox = CType(sender, TextBox)

            Select Case txt.Name
                Case "txtCoder"
                    If txtCoder.Text = "" Then
                        msg.strInfo = "工号不能为空"
                        msg.ShowDialog()
                        state = 0
                        Exit Sub
                    End If

                    Dim dt As New DataTable
                    Dim strSQL As String = ""
                    ' Columns are OtherName, Dept, NewDept.ID and Employ.ID, with NewDept joined
                    ' to Employ by department name. An employee whose Dept has no NewDept row is
                    ' reported as unknown.
                    strSQL = "select OtherName,Dept,NewDept.ID,Employ.ID from Employ,NewDept where Employ.Dept=NewDept.DName and Name='" & Replace(txtCoder.Text, "'", "''") & "'"
                    dt = modDataBase.DataS(strSQL)
                    If dt.Rows.Count < 1 Then
                        msg.strInfo = "数据库中无此工号"
                        msg.ShowDialog()
                        txtCoder.SelectAll()
                        state = 0
                        Exit Sub
                    End If
                    ' Sending takes the employee's own department as the source. Receiving instead
                    ' requires the employee to belong to the logged-in department.
                    If status = 0 Then
                        txtName.Text = CType(dt.Rows(0).Item(0), String)
                        Me.txtComeDept.Text = "来源部门"
                        txtComeDept.Text = txtComeDept.Text + " " + dt.Rows(0).Item(1)
                        comeDept = CType(dt.Rows(0).Item(1), String)
                        Me.comeDeptId = CType(dt.Rows(0).Item(2), Integer)
                    Else

                        If Not Me.getDeptId = dt.Rows(0).Item(2) Then '判断当前点击的工号是否属于当前部门，不属于则弹出
                            msg.strInfo = "该工号不在当前部门"
                            msg.ShowDialog()
                            txtCoder.SelectAll()
                            Me.txtComeDept.Text = "来源部门"
                            state = 0
                            Exit Sub
                        End If
                        Me.txtComeDept.Text = "来源部门"

                        txtName.Text = CType(dt.Rows(0).Item(0), String)
                    End If
                    ' Reached only after all checks pass; state 1 unlocks the order box, and focus
                    ' moves there for the next scan.
                    nowEID = CType(dt.Rows(0).Item(3), Integer)
                    state = 1
                    txtMNo.Focus()
                    txtMNo.SelectAll()
                    dt.Dispose()

                Case "txtMNo"
                    If txtMNo.Text = "" Then
                        msg.strInfo = "单号不能为空"
                        msg.ShowDialog()
                        Exit Sub
                    End If
                    ' An order can only be scanned after an accepted employee code.
                    If state = 0 Then
                        msg.strInfo = "请输入工号"
                        msg.ShowDialog()
                        txtCoder.Focus()
                        txtCoder.SelectAll()
                        Exit Sub
                    End If

                    Dim dt As New DataTable
                    Dim MID As Integer
                    Dim nFinish As Integer  '0是没完成，1是完成，2是已发货

                    ' FactureNo is not assumed to be unique, so several orders may match.
                    dt = modDataBase.DataS("select ID,NeedSend from mechanic where FactureNo='" & Replace(txtMNo.Text, "'", "''") & "'")
                    If dt.Rows.Count = 0 Then
                        msg.strInfo = "数据库中无此订单号"
                        msg.ShowDialog()

                        dt.Dispose()
                        Me.picMInfo.Image = Nothing
                        txtMNo.SelectAll()
                        Exit Sub
                    ElseIf dt.Rows.Count > 1 Then
                        Dim frmSelectNO As New frmSelectNO
                        frmSelectNO.strFNO = txtMNo.Text
                        frmSelectNO.ShowDialog()
                        If frmSelectNO.intResult = 0 Then
                            dt.Dispose()
                            Me.picMInfo.Image = Nothing
                            txtMNo.SelectAll()
                            Exit Sub
                        End If

                        MID = frmSelectNO.intFID
                        For i As Integer = 0 To dt.Rows.Count - 1
                            If dt.Rows(i).Item(0) = MID Then
                                nFinish = CType(dt.Rows(i).Item(1), Integer)
                                Exit For
                            End If
                        Next
                    Else
                        MID = CType(dt.Rows(0).Item(0), Integer)
                        nFinish = CType(dt.Rows(0).Item(1), Integer)
                    End If

                    dt.Dispose()
                    '判断部分
                    If nFinish = 2 Then
                        ' NeedSend value 2 blocks the order in both modes before any table is
                        ' touched.
                        msg.strInfo = "该订单已发货"
                        msg.ShowDialog()


                        Me.picMInfo.Image = Nothing
                        txtMNo.SelectAll()

                        Exit Sub
                    End If

                    Dim dtTemp As New DataTable
                    Dim strSQL As String = ""
                    If status = 0 Then

                        ' Any pending row for this order, whatever department it is addressed to,
                        ' blocks a new send, so an order has at most one open hand-over at a time.
                        dtTemp = modDataBase.DataS("select ComeEID,ComeTime,ComeDeptID,DName from ProMiddleTemp,NewDept where ProMiddleTemp .GetDeptID =NewDept.ID and MID=" & MID & "")
                        If dtTemp.Rows.Count > 0 Then
                            msg.strInfo = "该订单已交," & dtTemp.Rows(0).Item("DName") & "未接收"
                            msg.ShowDialog()
                            Me.picMInfo.Image = Nothing
                            txtMNo.SelectAll()
                            dtTemp.Dispose()
                            Exit Sub
                        End If
                        dtTemp.Dispose()

                        ' The picture is drawn before validation, so the operator sees the order
                        ' even when it is rejected.
                        Me.picMInfo.Image = CreateImg(MID)
                        Dim LastDept As String = ""
                        ' The check uses the logged-in department gUserDept, not the scanned
                        ' employee's department.
                        If JudgeReceiveContent(MID, gUserDept, LastDept) = False Then
                            Exit Sub
                        Else
                            ' The pending row is addressed to getDeptId, the logged-in department,
                            ' so it appears in this form's grid when SetDgvMList runs at the end.
                            strSQL = "insert into ProMiddleTemp(Mid,ComeEID,ComeTime,ComeDeptID,GetDeptID) " & _
                                                " values(" & MID & "," & nowEID & ",getdate()," & comeDeptId & "," & getDeptId & ")"
                        End If
                        '判断部分
                        Call saveOne(MID, comeDept, txtName.Text, txtName.Text, Now, Now, LastDept & ",部门交", "", -1, -1, 1, -1, 0, 0, LastDept, 0, "", 1, "")
                        ' The saveOne record is written before the pending row is inserted.
                        Call executeSQL(strSQL)

                    Else

                        Dim dt2 As New DataTable
                        ' Joining NewDept on ComeDeptID makes DName the source department's name.
                        ' Only pending rows addressed to this department can be received.
                        strSQL = "select ComeEID,ComeTime,ComeDeptID,DName from ProMiddleTemp,NewDept where ProMiddleTemp.ComeDeptID=NewDept.ID and MID=" & MID & " and GetDeptID=" & getDeptId & ""
                        dt2 = DataS(strSQL)

                        If dt2.Rows.Count < 1 Then
                            msg.strInfo = "该订单没有交货，不能接收"
                            msg.ShowDialog()
                            Me.picMInfo.Image = Nothing
                            txtMNo.SelectAll()
                            dt2.Dispose()

                            Exit Sub
                        Else
                            Me.txtComeDept.Text = "来源部门"
                            txtComeDept.Text = txtComeDept.Text + " " + dt2.Rows(0).Item(3)
                        End If

                        Me.picMInfo.Image = CreateImg(MID)
                        Dim LastDept As String = ""
                        If JudgeReceiveContent(MID, gUserDept, LastDept) = False Then
                            Exit Sub
                        Else
                            ' Copies source employee, time and department from the pending row and
                            ' adds the receiving employee and department. ComeTime is inserted as
                            ' quoted text taken from the DataTable value.
                            strSQL = "insert into ProMiddleData(Mid,ComeEID,ComeTime,ComeDeptID,GetEID,GetTime,GetDeptID) values(" & MID & "," & dt2.Rows(0).Item(0) & ",'" & dt2.Rows(0).Item(1) & "'," & dt2.Rows(0).Item(2) & "," & nowEID & ",getdate()," & getDeptId & ")"
                        End If

                        Dim PSDate As New Date
                        Dim PCDate As New Date

                        Call GetPlanClearDate(MID, 0, LastDept, PSDate, PCDate)

                        ''以后 去掉多余的标记... 部门升至多接收成功标记 加20080827
                        Dim mCode As String = LastDept + ",部门交接"
                        ' Two records are written for the LastDept process; they differ only in
                        ' the seventh argument (a marker text versus empty) and the eleventh (1
                        ' versus 0).
                        Call saveOne(MID, gUserDept, txtName.Text, txtName.Text, Now, Now, LastDept & ",部门接", "", -1, -1, 1, -1, 0, 0, LastDept, 0, "", 1, "")

                        Call saveOne(MID, gUserDept, txtName.Text, txtName.Text, Now, Now, "", "", -1, -1, 0, -1, 0, 0, LastDept, 0, "", 1, "")

                        ' The permanent row is written before the pending row is deleted. Deleting
                        ' it drops the order from the grid and lets the order be sent again past
                        ' the check at 227.
                        Call executeSQL(strSQL)
                        Call executeSQL("delete from ProMiddleTemp where MID=" & MID & "")
                        dt2.Dispose()
                    End If


                    txtMNo.SelectAll()
                    ' Refreshes the pending list after a send or a receive.
                    Call SetDgvMList()


                Case Else
                    '不做其他事
            End Select

        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            Call WriteErrLogFile("frmProMiddle", "txt_KeyUp", Err.Description)
        End Try
    End Sub

    '发送、接收RadioButton的Checked事件
    Private Sub radCome_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radCome.CheckedChanged
        Try
            ' Only radCome raises this handler, but checking radGet unchecks radCome, so both
            ' directions pass through here.
            If radCome.Checked Then
                status = 0
                radCome.TabStop = False
            Else
                status = 1
                radGet.TabStop = False
            End If

            ' A mode change invalidates the accepted employee because the two modes check
            ' employees differently; the code text stays, selected for re-entry, while txtName is
            ' not cleared.
            Me.txtComeDept.Text = "来源部门"
            txtMNo.Clear()
            state = 0
            Me.picMInfo.Image = Nothing
            txtCoder.Focus()
            txtCoder.SelectAll()

        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            Call WriteErrLogFile("frmProMiddle", "radCome_CheckedChanged", Err.Description)
        End Try
    End Sub


    '点击列表行显示订单信息
    Private Sub dgvMList_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvMList.CellClick
        Try

            ' CurrentRow is Nothing when the grid has no rows.
            If IsNothing(dgvMList.CurrentRow) Then
                Exit Sub
            End If
            '填充信息
            Me.picMInfo.Image = CreateImg(CType(dgvMList.CurrentRow.Cells("MID").Value, Integer))

            ' Returns focus to the box the operator must fill next, based on whether an employee
            ' is accepted.
            If state = 0 Then
                txtCoder.Focus()

            Else
                txtMNo.Focus()
            End If

        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            Call WriteErrLogFile("frmProMiddle", "dgvMList_Click", Err.Description)
        End Try
    End Sub


    '设置dgvMList
    Private Sub SetDgvMList()
        Dim dt As New DataTable
        ' The grid is rebuilt from scratch on every call, so row index i always matches the query
        ' row.
        Me.dgvMList.Rows.Clear()
        ' Lists pending rows addressed to this department. Subqueries add the source employee
        ' name, the source department name and the latest MProcedure FTime; the plan date is
        ' TryDate when TryState is 1, else DeliverDate.
        Dim strSQL As String = "select ProMiddleTemp.MID,FactureNo,AcceptDate,(select top 1 OtherName from Employ where Employ.ID=ComeEID) ComeName,(select top 1 DName from NewDept where NewDept.ID=ComeDeptID) ComeDept,(select top 1 FTime from Mprocedure where Mprocedure.MID=ProMiddleTemp.MID order by Mprocedure.ID desc) FDate,(case when TryState=1 then TryDate else DeliverDate end) PlanDate from ProMiddleTemp,mechanic where ProMiddleTemp.MID=mechanic.ID and ProMiddleTemp.GetDeptID=" & getDeptId & ""

        dt = modDataBase.DataS(strSQL)


        For i As Integer = 0 To dt.Rows.Count - 1
            Me.dgvMList.Rows.Add()
            Me.dgvMList.Rows(i).Cells("num").Value = i + 1
            ' Cells 1 to 7 are filled by position and must follow the query's column order; cell 1
            ' is the MID column that CellClick reads.
            Me.dgvMList.Rows(i).Cells(1).Value = dt.Rows(i).Item(0)
            Me.dgvMList.Rows(i).Cells(2).Value = dt.Rows(i).Item(1)

            Me.dgvMList.Rows(i).Cells(3).Value = dt.Rows(i).Item(2)
            Me.dgvMList.Rows(i).Cells(4).Value = dt.Rows(i).Item(3)
            Me.dgvMList.Rows(i).Cells(5).Value = dt.Rows(i).Item(4)
            Me.dgvMList.Rows(i).Cells(6).Value = dt.Rows(i).Item(5)
            Me.dgvMList.Rows(i).Cells(7).Value = dt.Rows(i).Item(6)
        Next
        dt.Dispose()
        dgvMList.AllowUserToAddRows = False
        dgvMList.ReadOnly = True
    End Sub


    '功能：输入模型号返回图象信息
    Private Function CreateImg(ByVal intMID As Integer) As Image
        '置初始值
        Dim intSpace As Integer = 0
        ' Used as the vertical drawing cursor; this first value is overwritten before any row uses
        ' it.
        Dim intRowCount As Integer = 135
        Dim intHeight As Integer = 10
        ' Draws on a tall fixed canvas and later crops it to the height actually used.
        Dim MPic As Bitmap = New Bitmap(270, 6000)
        Dim g As Graphics = Graphics.FromImage(MPic)
        g.Clear(Color.White)
        '初始化作图所需工具
        Dim penBlack As New Pen(Color.Black, 1)
        Dim fontTitleFont As New Font("宋体", 10)
        Dim penDark As New Pen(Color.Black, 1)
        Dim fontProc As New Font("宋体", 9)
        Dim fontProc2 As New Font("宋体", 8)
        Dim fontSmall As New Font("宋体", 8)
        Dim fontPic As New Font("宋体", 5)
        Dim brush As New SolidBrush(Color.Black)
        Dim StrFormat As New StringFormat
        Dim intTitleTop As Integer = CInt(25 - fontTitleFont.Height / 2)
        StrFormat.FormatFlags = StringFormatFlags.DisplayFormatControl
        Dim rectPage As Rectangle

        '逐行获取数据

        Dim intToothCount As Integer
        Dim strToothKind As String = ""
        Dim strTempToothKind As String = ""

        Dim strSQL As String = "select HName,DName,PName,convert(char(10),AcceptDate,120),convert(char(10),DeliverDate,120),ID from mechanic where ID =" & intMID & ""

        Dim cn As New SqlConnection(dbConn)
        Dim cm As SqlCommand
        Dim myDataReader As SqlDataReader
        Dim strNameCode As String = ""
        Try
        cn.Open()
        cm = New SqlCommand(strSQL, cn)
        myDataReader = cm.ExecuteReader()
        '
        Do While myDataReader.Read

            ' Looks up a hospital code for the name in the first column; an empty result falls
            ' back to the full name.
            strNameCode = modDataBase.GetFirstRecord("Select NameCode from hospital where name ='" & Replace(myDataReader(0).ToString, "'", "''") & "' ", 0, 0)

            ' Character 106 of gUserPurview set to "1" shows the hospital code instead of its name
            ' when a code exists.
            If gUserPurview.Substring(105, 1) = "1" And strNameCode <> "" Then
                g.DrawString("医院:" & strNameCode, fontTitleFont, brush, 3, 2)
            Else
                g.DrawString("医院:" & myDataReader(0), fontTitleFont, brush, 3, 2)
            End If


            g.DrawString("医生:" & myDataReader(1), fontTitleFont, brush, 3, 3 + fontTitleFont.Height)

            g.DrawString("患者:" & myDataReader(2), fontTitleFont, brush, 3, 3 + fontTitleFont.Height * 2)
            ' Takes the ID from the row, which equals the ID queried.
            intMID = myDataReader(5)

        Loop
        myDataReader.Close()



        ' Puts the cursor just below the three title lines.
        intRowCount = 4 + fontTitleFont.Height * 3
        '画分割线
        g.DrawLine(penDark, 0, intRowCount, 250, intRowCount)
        intRowCount = intRowCount + 1
        g.DrawString("数量       牙位            义齿", fontTitleFont, brush, 3, intRowCount)
        intRowCount = intRowCount + fontTitleFont.Height
        g.DrawLine(penDark, 0, intRowCount, 250, intRowCount)
        intRowCount = intRowCount + 2
        '取牙位数据 
        strSQL = "select TPosition,ToothKind from mdetail where mid=" & intMID & ""
        strSQL = strSQL & " order by ToothKind,TPosition"

        cm = New SqlCommand(strSQL, cn)
        myDataReader = cm.ExecuteReader()
        Dim lPSN As ArrayList = New ArrayList
        intToothCount = 0
        ' Groups detail rows by ToothKind, which the ORDER BY keeps together, counting rows and
        ' joining their positions with commas. A group is drawn only when the kind changes.
        ' Example: rows (11,A), (12,A), (21,B) set count 1 and "11", then 2 and "11,12". Reaching
        ' B draws count 2 for A with a position picture of "11,12", then restarts at count 1 with
        ' "21".
        Do While myDataReader.Read
            strNameCode = CType(myDataReader(1), String)
            If strToothKind = "" Then
                strToothKind = myDataReader(1)
            End If
            If strToothKind <> myDataReader(1) Then       '不相同
                ' The kind text is wrapped into pieces of at most 17 bytes, each drawn on its own
                ' line.
                lPSN = StringCutToList(strToothKind, 17)
                '利用lPSN分行输出义齿信息
                '输出首行义齿信息
                g.DrawString(intToothCount & "                     " & lPSN.Item(0), fontTitleFont, brush, 3, intRowCount)
                '输出余行义齿信息

                For i = 1 To lPSN.Count - 1
                    g.DrawString("                      " & lPSN.Item(i), fontTitleFont, brush, 3, intRowCount + fontTitleFont.Height * i)
                    intSpace = i
                Next
                g.DrawImage(creatPosPic(strTempToothKind, Nothing, 0, 0), 30, intRowCount)
                intToothCount = 1
                strToothKind = myDataReader(1)
                strTempToothKind = myDataReader(0)
                ' Advances past the group: a kind wrapped into three lines gives intSpace 2, so
                ' the cursor moves three title-line heights plus one small-font height; an
                ' unwrapped kind moves two title lines.
                If intSpace > 0 Then
                    intRowCount = intRowCount + fontTitleFont.Height * (intSpace + 1) + fontPic.Height
                Else
                    intRowCount = intRowCount + fontTitleFont.Height * 2
                End If
                ' Reset so the next group's height is not inflated by this group's wrapping.
                intSpace = 0
            Else
                intToothCount = intToothCount + 1
                If strTempToothKind = "" Then
                    strTempToothKind = myDataReader(0)
                Else
                    strTempToothKind = strTempToothKind & "," & myDataReader(0)
                End If
            End If


        Loop
        myDataReader.Close()
        ' The last group never meets a kind change, so it is drawn here. With no detail rows at
        ' all, one line with count 0 and an empty kind is still drawn.
        lPSN = StringCutToList(strToothKind, 17)
        '利用lPSN分行输出义齿信息
        ''输出首行义齿信息
        g.DrawString(intToothCount & "                     " & lPSN.Item(0), fontTitleFont, brush, 3, intRowCount)
        '输出余行义齿信息
        For i = 1 To lPSN.Count - 1
            g.DrawString("                      " & lPSN.Item(i), fontTitleFont, brush, 3, intRowCount + fontTitleFont.Height * i)
            intSpace = i
        Next
        g.DrawImage(creatPosPic(strTempToothKind, Nothing, 0, 0), 30, intRowCount)

        If intSpace > 0 Then
            intRowCount = intRowCount + fontTitleFont.Height * (intSpace + 1) + fontPic.Height
        Else
            intRowCount = intRowCount + fontTitleFont.Height * 2
        End If


        ' The crop height is the final cursor position.
        rectPage = New Rectangle(0, 0, 270, intRowCount)

        Finally
            ' The connection is closed and disposed even when drawing throws.
            cn.Close()
            cn.Dispose()
            If cm IsNot Nothing Then cm.Dispose()
        End Try

        g.Dispose()

        penBlack.Dispose()
        fontTitleFont.Dispose()
        penDark.Dispose()
        fontProc.Dispose()
        fontProc2.Dispose()
        fontSmall.Dispose()
        brush.Dispose()
        StrFormat.Dispose()

        ' Copies only the used area and then frees the tall canvas.
        Dim imgResult As Image = MPic.Clone(rectPage, MPic.PixelFormat)
        MPic.Dispose()
        ' Disposes the image being shown, since both callers replace picMInfo.Image with the
        ' returned image straight away.
        If Me.picMInfo.Image IsNot Nothing Then Me.picMInfo.Image.Dispose()
        Return imgResult
    End Function

    ''' <summary>
    ''' Splits str into pieces of at most intMaxLen bytes under Encoding.Default, so a character
    ''' with a multi-byte encoding counts for more than one. Example: 19 single-byte letters with a
    ''' limit of 17 give a 17-letter piece and a 2-letter piece.
    ''' </summary>
    Public Function StringCutToList(ByVal str As String, ByVal intMaxLen As Integer) As ArrayList
        Dim i As Integer
        Dim intCurrentLen As Integer
        Dim MyList As ArrayList = New ArrayList
        intCurrentLen = Encoding.Default.GetByteCount(str)
        Dim TempStr As String
        Dim NewStr As String = ""
        Dim intSumLen As Integer = 0
        If intCurrentLen > intMaxLen Then
            For i = 0 To str.Length - 1
                TempStr = str.Substring(i, 1)
                intSumLen = intSumLen + Encoding.Default.GetByteCount(TempStr)
                ' The character that overflows the limit starts the next piece, and the running
                ' count restarts at its own size.
                If intSumLen > intMaxLen Then
                    MyList.Add(NewStr)
                    intSumLen = Encoding.Default.GetByteCount(TempStr)
                    NewStr = ""
                End If
                NewStr = NewStr & TempStr
            Next
            If NewStr <> "" Then
                MyList.Add(NewStr)
            End If

        Else
            ' A string within the limit, including an empty one, is returned as one item, so the
            ' list always has at least one entry for Item(0).
            MyList.Add(str)
        End If
        Return MyList
    End Function

    Private Sub txtMNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMNo.TextChanged

    End Sub
End Class
