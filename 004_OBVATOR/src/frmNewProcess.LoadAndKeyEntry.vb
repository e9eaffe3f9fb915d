Partial Public Class frmNewProcess
    Inherits System.Windows.Forms.Form

    Private Sub frmNewProcess_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Reads SystemSet switches into form fields that the key handlers and the save use later.
        Try
            '审核人与制作人须同部门
            intEmployDept = Val(GetFirstRecord("select Value1 from SystemSet where kind='EmploysDept'", 1, 0))
            '派工&检验
            intAssessor = Val(GetFirstRecord("select Value1 from SystemSet where kind='AssessorAndWorker'", 1, 0))
            ' Reads Value2 of the same AssessorAndWorker row.
            intWorkerSelf = Val(GetFirstRecord("select Value2 from SystemSet where kind='AssessorAndWorker'", 1, 0))
            '使用临时制作过程表
            If GetFirstRecord("select Value1 from SystemSet where Kind='OpenTemp'", 1, 0) = 1 Then
                ' The Temp prefix makes AddFNo's finished-process check read TempMProcedure
                ' instead of MProcedure.
                NowTable = "Temp"
            Else
                NowTable = ""
            End If
            '工序编码的最大长度：扫描内容不超过它时按工序编码处理
            intProcessMaxCount = Len(GetFirstRecord("select max(ID) from Dept", 0, 0))
            IntervalTime = Val(GetFirstRecord("select Value1 from SystemSet where Kind='IntervalTime'", 1, 0))
            Label7.Text = "共0份订单"
            lblCustomInfo.Text = ""
            Me.Top = 0
            Me.Left = 0
            ' Focus starts at the assessor, the first step of the scan order: assessor, then
            ' employee, then orders.
            txtAssessorID.Focus()
        Catch ex As Exception
            ' Errors are shown and logged but not rethrown, so the form still opens.
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            WriteErrLogFile("frmNewProcess", "frmNewProcess_Load", Err.Description)
        End Try
    End Sub

    Private Sub frmNewProcess_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        blnProcess = False
    End Sub

    '审核人编号：回车取审核人姓名和部门
    Private Sub txtAssessorID_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAssessorID.KeyUp
        ' Only Enter triggers the lookup, so characters from typing or a scanner do nothing until
        ' Enter arrives.
        If e.KeyCode <> Keys.Enter Then Exit Sub
        Try
            If Trim(txtAssessorID.Text) = "" Then Exit Sub
            ' Same active-employee lookup as getEmp. The Dept found here goes into txtDept, which
            ' the same-department check and the material rows use.
            Dim dt As DataTable = ParamTable("select Isnull(OtherName,'') OtherName,Isnull(Dept,'') Dept from Employ where Name=@p0 and Worked='在职'", Trim(txtAssessorID.Text))
            If dt.Rows.Count = 0 Then
                txtAssessorName.Clear()
                txtDept.Clear()
                MsgBox("审核人编号【" & txtAssessorID.Text & "】不存在！")
                txtAssessorID.SelectAll()
                Exit Sub
            End If
            txtAssessorName.Text = dt.Rows(0)("OtherName")
            txtDept.Text = dt.Rows(0)("Dept")
            txtEID.Focus()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            WriteErrLogFile("frmNewProcess", "txtAssessorID_KeyUp", Err.Description)
        End Try
    End Sub

    '制作人编号：回车取员工和他可做的工序
    Private Sub txtEID_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEID.KeyUp
        If e.KeyCode <> Keys.Enter Then Exit Sub
        Try
            If Trim(Me.txtEID.Text) = "" Then Exit Sub
            If intEmployDept = 1 Then   '判断审核人与制作员工的部门是否相同
                ' Runs only when the EmploysDept switch equals 1. It compares the assessor's
                ' department text with the Dept of the employee scanned.
                If Not Me.txtDept.Text = ParFirst("select Dept from Employ where Name=@p0", Me.txtEID.Text) Then
                    MsgBox("审核人与制作人不在同一个部门，请认真核对。")
                    Exit Sub
                End If
            End If
            Timer1.Enabled = False
            getEmp()
            ' Kind 1 drops orders scanned for the previous employee before this employee's
            ' processes load. The employee fields were just filled by getEmp.
            ClsAll(1)
            If Not GetEmployProcess() Then '获取员工所处的所有工序状态,判断员工是否存在
                txtEID.Focus()
                txtEID.SelectAll()
                Exit Sub
            Else
                txtFactureNO.Focus()
                ' txtOldID keeps the code of the employee that the process list belongs to.
                txtOldID.Text = txtEID.Text
                UpdateChart()
            End If
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            WriteErrLogFile("frmNewProcess", "txtEID_KeyUp", Err.Description)
        End Try
    End Sub

    '订单号：回车加入订单；不超过工序编码长度的按工序编码选中工序
    Private Sub txtFactureNO_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFactureNO.KeyUp
        If e.KeyCode <> Keys.Enter Then Exit Sub
        Try
            If Trim(Me.txtFactureNO.Text) = "" Then Exit Sub
            ' Order scans are refused until the assessor code and department are filled in.
            If Trim(Me.txtAssessorID.Text) = "" Then
                MsgBox("请先输入审核人信息！")
                Me.txtAssessorID.Focus()
                Exit Sub
            End If
            If Trim(Me.txtDept.Text) = "" Then
                MsgBox("审核人所属部门有误，请和管理员联系！")
                Exit Sub
            End If
            txtFactureNO.SelectAll()
            ' Length decides what the scan means. intProcessMaxCount is the length of the largest
            ' Dept ID as text, so with a largest ID of 125, anything of up to 3 characters selects
            ' a process and longer text is treated as an order number.
            If Trim(txtFactureNO.Text).Length <= intProcessMaxCount Then
                SetchklstChecked(Trim(txtFactureNO.Text))
            ElseIf chklstProcess.CheckedItems.Count <= 0 Then
                MsgBox("请至少选择一个工序！")
            Else
                AddFNo(Trim(txtFactureNO.Text))
            End If
        Catch ex As Exception
            ' This handler shows ex.Message, not the error-number text used in the other handlers.
            MsgBox(ex.Message)
            WriteErrLogFile("frmNewProcess", "txtFactureNO_KeyUp", Err.Description)
        End Try
    End Sub

    '上颌/下颌：只勾一项时按该颌记录（UpOrDown 1 上颌、2 下颌、3 全口）
    Private Sub SetUpDownCondition()
        ' The filter is narrowed only when exactly one box is checked; both or neither clear it.
        ' Upper keeps UpOrDown 1 or 3 and positions 11-28 or 50-59, and lower keeps 2 or 3 and
        ' positions 31-48 or 60-69. Each string starts with " and " so it can be appended to a
        ' WHERE clause.
        If chkUp.Checked And Not chkDown.Checked Then
            UpOrDownStr = " and UpOrDown in (1,3) "
            MDetailTPositionStr = " and (TPosition between 11 and 28 or TPosition between 50 and 59) "
        ElseIf chkDown.Checked And Not chkUp.Checked Then
            UpOrDownStr = " and UpOrDown in (2,3) "
            MDetailTPositionStr = " and (TPosition between 31 and 48 or TPosition between 60 and 69) "
        Else
            UpOrDownStr = ""
            MDetailTPositionStr = ""
        End If
    End Sub
End Class
