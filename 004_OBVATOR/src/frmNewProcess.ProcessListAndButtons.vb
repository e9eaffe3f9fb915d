Imports System.Drawing.Printing

Partial Public Class frmNewProcess
    Inherits System.Windows.Forms.Form

    Private Function getProcess()
        '获取加工工序的所有订单
        Dim FNOTMP As modGlobalparameter.FNOContent
        Dim intCount As Integer = 0
        Dim strMprocedure As String = ""
        ' The loop runs to lstFactureNO.Count but reads listOk. The two lists must stay the same
        ' length and order, which is why the removal handlers below delete the same index from
        ' both.
        For I As Integer = 0 To lstFactureNO.Count - 1
            FNOTMP = New modGlobalparameter.FNOContent

            FNOTMP = listOk.Item(I)
            modGlobalparameter.FNOC = FNOTMP
            ' This fetches the most recent step of the order, the row with the highest id. The
            ' order number goes into the SQL unquoted. An empty result or the order-entry step
            ' triggers the "processing started" net state.
            strMprocedure = modDataBase.GetFirstRecord("select top 1 Dprocedure from mprocedure where mid =" & modGlobalparameter.FNOC.FNO & " order by id desc", 0, 0) '步骤1
            If (strMprocedure = "" Or strMprocedure = "订单录入") Then
                modFunctionality.InsertOrderNetSate(modGlobalparameter.FNOC.FNO, "APP订单开始加工")
            End If
        Next I
        ' Every checked process is saved for every scanned order. For example, 2 checked processes
        ' and 3 orders give 6 saveOne calls.
        If chklstProcess.CheckedItems.Count > 0 Then  '判断是否有选中选项
            For v As Integer = 0 To chklstProcess.CheckedItems.Count - 1

                ' intCount only becomes 1 once at least one process is checked.
                intCount = 1
                par.Visible = True
                ' The progress bar restarts for each checked process. With 3 orders it fills 0→3
                ' once per process.
                par.Maximum = lstFactureNO.Count
                par.Value = 0
                For I As Integer = 0 To lstFactureNO.Count - 1
                    par.Value = par.Value + 1
                    FNOTMP = New modGlobalparameter.FNOContent

                    FNOTMP = listOk.Item(I)
                    modGlobalparameter.FNOC = FNOTMP
                    ' The checked item and its position v are passed along with the form's
                    ' department, employee and assessor text and the order's dates and remark.
                    ' UpOrDownStr carries the jaw filter.
                    saveOne(modGlobalparameter.FNOC.FNO, txtDept.Text, txtEName.Text, txtAssessorName.Text, modGlobalparameter.FNOC.dateS, modGlobalparameter.FNOC.dateE, modGlobalparameter.FNOC.Remark, "", -1, -1, 0, -1, 0, 0, chklstProcess.CheckedItems.Item(v), v, UpOrDownStr, 0, "")
                Next I
                par.Visible = False
                par.Value = 0

            Next v
        End If
        '插入日志记录
        InsertMprocedureLog(0)
        ' When no process is checked, intCount stays 0 and the second message is shown instead of
        ' the completion one. The log insert above still runs in both cases.
        If intCount = 1 Then
            showMSG("完成收模！", msgStyle.sysOK)
        Else
            showMSG("消毒工序不需要接收！", msgStyle.sysOK)
        End If
        ' ClsAll(0) resets the form after every run, whether or not anything was saved.
        ClsAll(0)
    End Function


    ''' <summary>
    ''' Choosing a process clears the order entry with ClsFno(1) and returns focus to the scan
    ''' field.
    ''' </summary>
    Private Sub chklstProcess_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chklstProcess.SelectedIndexChanged

        Try

            ClsFno(1)
            txtFactureNO.Focus()

        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            WriteErrLogFile("frmNewProcess", "chklstProcess_SelectedIndexChanged", Err.Description)
        End Try

    End Sub

    Private Sub acmdClsAll_ClickEvent(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ''清空按钮
        ClsAll(0)
    End Sub

    ''' <summary>
    ''' Clicking any cell with a numeric MID loads that order's steps and remarks. Only a click in
    ''' buttonColumn goes on to remove the order from the lists and the grid.
    ''' </summary>
    Private Sub dgwDetail_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgwDetail.CellClick
        Dim FNOTMP As modGlobalparameter.FNOContent
        Dim intMID As Integer
        Try
            If IsNothing(dgwDetail.CurrentRow) Then Exit Sub
            If dgwDetail.CurrentRow.Cells.Item("MID").Value Is Nothing Then Exit Sub
            If IsDBNull(dgwDetail.CurrentRow.Cells.Item("MID").Value) Then Exit Sub
            If IsNumeric(dgwDetail.CurrentRow.Cells.Item("MID").Value) Then
                GetMIDMprocedure(dgwDetail.CurrentRow.Cells.Item("MID").Value)
                getMIDRemark(dgwDetail.CurrentRow.Cells.Item("MID").Value)     '生成选中订单的产品
            End If
            ' Outside the button column the handler stops here, after loading details.
            If Not dgwDetail.CurrentCell.ColumnIndex = dgwDetail.Columns("buttonColumn").Index Then Exit Sub
            Dim i As Integer = 0
            Dim index As Integer = -1
            ' The scan does not stop at a match, so index ends on the last matching entry. It also
            ' leaves modGlobalparameter.FNOC set to the last item of listOk.
            For i = 0 To listOk.Count - 1
                modGlobalparameter.FNOC = Nothing
                FNOTMP = New modGlobalparameter.FNOContent
                FNOTMP = listOk.Item(i)


                modGlobalparameter.FNOC = FNOTMP
                If modGlobalparameter.FNOC.FNO = dgwDetail.CurrentRow.Cells.Item("MID").Value Then
                    index = i
                End If
            Next
            ' Only one entry is removed from listOk and lstFactureNO, even if the same order
            ' appears more than once.
            If index > -1 Then
                listOk.RemoveAt(index)
                lstFactureNO.RemoveAt(index)
            End If
            ' MID is converted implicitly here. A value that is not numeric raises an error, which
            ' the Catch below reports.
            intMID = dgwDetail.CurrentRow.Cells.Item("MID").Value
            If lstMID.IndexOf(intMID) > -1 Then
                ' lstMIDLastTime is indexed in step with lstMID. It must be removed first, while
                ' lstMID still holds intMID at that index.
                lstMIDLastTime.RemoveAt(lstMID.IndexOf(intMID))
                lstMID.Remove(intMID)
            End If
            ' The loop walks backwards so removing a row does not shift rows that are still to be
            ' checked. Every row with this MID goes.
            For i = dgwDetail.Rows.Count - 1 To 0 Step -1
                If dgwDetail.Rows(i).Cells.Item("MID").Value = intMID Then
                    dgwDetail.Rows().RemoveAt(i)
                End If

            Next
            ' The label shows the count from lstFactureNO after removal.
            Label7.Text = "共" & lstFactureNO.Count & "份订单"
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            WriteErrLogFile("frmNewProcess", "dgwDetail_CellClick", Err.Description)
        End Try


    End Sub

    ''' <summary>
    ''' Both jaw checkboxes only move focus; the jaw choice itself is read elsewhere.
    ''' </summary>
    Private Sub chkUp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUp.CheckedChanged
        Try
            UpDownJump()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            WriteErrLogFile("frmNewProcess", "chkUp_CheckedChanged", Err.Description)
        End Try
    End Sub

    Private Sub chkDown_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDown.CheckedChanged
        Try
            UpDownJump()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            WriteErrLogFile("frmNewProcess", "chkDown_CheckedChanged", Err.Description)
        End Try
    End Sub


    ''' <summary>
    ''' Focus goes to the employee field until it has a value, then to the order field for the next
    ''' scan.
    ''' </summary>
    Private Sub UpDownJump()
        If txtEID.Text = "" Then
            txtEID.Focus()
        Else
            txtFactureNO.Focus()
        End If
    End Sub

    ''' <summary>
    ''' This handler and the next have no Handles clause and no body.
    ''' </summary>
    Private Sub txtFactureNO_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtEID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' The context-menu delete removes the order like the grid button does. It skips the DBNull and
    ''' numeric checks and does not reload order details.
    ''' </summary>
    Private Sub tsmiDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiDelete.Click
        Dim FNOTMP As modGlobalparameter.FNOContent
        Dim intMID As Integer
        Try
            If IsNothing(dgwDetail.CurrentRow) Then Exit Sub
            If IsNothing(dgwDetail.CurrentRow.Cells.Item("MID").Value) Then Exit Sub
            Dim i As Integer = 0
            Dim index As Integer = -1
            For i = 0 To listOk.Count - 1
                modGlobalparameter.FNOC = Nothing
                FNOTMP = New modGlobalparameter.FNOContent
                FNOTMP = listOk.Item(i)

                modGlobalparameter.FNOC = FNOTMP
                If modGlobalparameter.FNOC.FNO = dgwDetail.CurrentRow.Cells.Item("MID").Value Then
                    index = i
                End If
            Next
            If index > -1 Then
                listOk.RemoveAt(index)
                lstFactureNO.RemoveAt(index)
            End If
            intMID = dgwDetail.CurrentRow.Cells.Item("MID").Value
            If lstMID.IndexOf(intMID) > -1 Then
                lstMIDLastTime.RemoveAt(lstMID.IndexOf(intMID))
                lstMID.Remove(intMID)
            End If
            For i = dgwDetail.Rows.Count - 1 To 0 Step -1
                If dgwDetail.Rows(i).Cells.Item("MID").Value = intMID Then
                    dgwDetail.Rows().RemoveAt(i)
                End If

            Next
            Label7.Text = "共" & lstFactureNO.Count & "份订单"
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            WriteErrLogFile("frmNewProcess", "tsmiDelete_Click", Err.Description)
        End Try

    End Sub

    ''' <summary>
    ''' The checks run in a fixed order: department and assessor name, at least one order, and no
    ''' order scanned elsewhere. After that SetUpDownCondition runs, then getProcess.
    ''' </summary>
    Private Sub cmdGetOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGetOk.Click
        '获取加工工序的所有订单

        Try
            Dim strMID As String
            ' The check is on department and assessor name, but focus goes to the assessor ID
            ' field.
            If txtDept.Text = "" Or txtAssessorName.Text = "" Then
                MsgBox("请输入审核人编号！")
                txtAssessorID.Focus()
                Exit Sub
            End If
            If lstFactureNO.Count <= 0 Then
                MsgBox("请输入订单号码！")
                txtFactureNO.Focus()
                Exit Sub
            End If
            ' SaveBeforeJudgeLastTime returns a conflicting order number, or an empty string when
            ' there is no conflict.
            strMID = SaveBeforeJudgeLastTime()
            If Not strMID = "" Then
                MsgBox("订单号" & strMID & "已经在其它部门进行扫描，请重新扫描这份订单！")
                Exit Sub
            End If
            SetUpDownCondition()
            getProcess()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            WriteErrLogFile("frmNewProcess", "cmdGetOk_Click", Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Errors from saving are shown and written to the error log.
    ''' </summary>
    Private Sub cmdPassOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPassOk.Click
        '保存
        Try
            saveProcess()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
            WriteErrLogFile("frmNewProcess", "txtEID_KeyUp", Err.Description)
        End Try
    End Sub

    Private Sub cmdClsAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClsAll.Click
        ClsAll(0)
    End Sub

    ''' <summary>
    ''' This has no Handles clause; CellClick does the grid work.
    ''' </summary>
    Private Sub dgwDetail_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

    End Sub

    ''' <summary>
    ''' A new keyboard dialog opens with the current order text. Only a Yes result copies the input
    ''' back and runs the scan logic.
    ''' </summary>
    Private Sub picKeyboard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picKeyboard.Click
        Dim objfrmKeyboard As New frmKeyboard
        objfrmKeyboard.txtInput.Text = txtFactureNO.Text
        objfrmKeyboard.ShowDialog()
        If objfrmKeyboard.DialogResult = System.Windows.Forms.DialogResult.Yes Then
            Me.txtFactureNO.Text = objfrmKeyboard.txtInput.Text

            Try
                If Trim(Me.txtFactureNO.Text) = "" Then Exit Sub
                If Trim(Me.txtAssessorID.Text) = "" Then
                    MsgBox("请先输入审核人信息！")
                    Me.txtAssessorID.Focus()
                    Exit Sub
                End If
                If Trim(Me.txtDept.Text) = "" Then
                    MsgBox("审核人所属部门有误，请和管理员联系！")
                    Exit Sub
                End If
                ' The text is selected so the next scan overwrites it.
                txtFactureNO.SelectAll()
                ' Short input is treated as a process code. For example, with intProcessMaxCount =
                ' 3, "12" ticks the matching process, while "100234" is added as an order. When
                ' intProcessMaxCount is 0, any non-empty input takes the order branch.
                If intProcessMaxCount > 0 Then
                    If (Trim(txtFactureNO.Text).Length <= intProcessMaxCount) Then
                        SetchklstChecked(Trim(txtFactureNO.Text)) '根据员工号检测员工所属部门，默认选中对应工序
                    End If
                End If

                If Trim(txtFactureNO.Text).Length > intProcessMaxCount Then
                    ' An order can only be added once at least one process is checked.
                    If chklstProcess.CheckedItems.Count <= 0 Then
                        MsgBox("请至少选择一个工序！")
                        Exit Sub
                    Else

                        AddFNo(Trim(txtFactureNO.Text))

                    End If

                End If
            Catch ex As Exception
                MsgBox(ex.Message)
                WriteErrLogFile("frmNewProcess", "txtFactureNO_KeyUp", Err.Description)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' PicKey uses the default frmKeyboard instance, unlike picKeyboard, which creates a new one,
    ''' so earlier input may still be in txtInput.
    ''' </summary>
    Private Sub PicKey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicKey.Click
        frmKeyboard.ShowDialog()
        If frmKeyboard.DialogResult = System.Windows.Forms.DialogResult.Yes Then


            Try
                Me.txtEID.Text = frmKeyboard.txtInput.Text
                If Trim(Me.txtEID.Text) = "" Then Exit Sub
                ' The employee's department is looked up by Name, with quotes doubled. The check
                ' only runs when intEmployDept is 1.
                If intEmployDept = 1 Then   '判断审核人与制作员工的部门是否相同
                    If Not Me.txtDept.Text = GetFirstRecord("select Dept from Employ where Name='" & Replace(Me.txtEID.Text, "'", "''") & "'", 0, 0) Then '预处理
                        MsgBox("审核人与制作人不在同一个部门，请认真核对。")
                        Exit Sub
                    End If
                End If

                ' Timer1 is stopped before the employee and their processes are loaded.
                Timer1.Enabled = False
                getEmp()
                ClsAll(1)
                ' When GetEmployProcess returns False, the ID is selected for re-entry and nothing
                ' else changes.
                If Not GetEmployProcess() Then '获取员工所处的所有工序状态,判断员工是否存在
                    txtEID.Focus()
                    txtEID.SelectAll()
                    Exit Sub
                Else
                    txtFactureNO.Focus()
                    ' txtOldID keeps the last accepted employee ID.
                    txtOldID.Text = txtEID.Text
                    UpdateChart()
                    ' DoEvents lets the updated chart paint before control returns.
                    Application.DoEvents()
                End If
            Catch ex As Exception
                MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description & "。")
                WriteErrLogFile("frmNewProcess", "txtEID_KeyUp", Err.Description)
            End Try
        End If
    End Sub
End Class
