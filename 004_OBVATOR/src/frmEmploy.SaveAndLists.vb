'员工信息录入：保存、关闭、工序与职务列表、日期勾选
Partial Public Class frmEmploy
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the employee edited on this form and drives its list and date controls. Save checks
    ''' the required fields, the numeric workload and pay, and that both the job number and the name
    ''' are unique among other IDs. It then updates the row or, for a new employee, inserts a stub
    ''' and updates that the same way. Procedure and duty rows are replaced wholesale from the two
    ''' lists, and strID keeps the saved ID. Check boxes decide whether the leave, contract-end and
    ''' health-card dates are kept or stored as NULL, and DateOrNull drops the time of day.
    ''' </summary>
    Private Function DateOrNull(ByVal blnUse As Boolean, ByVal dtp As DateTimePicker) As Object
        If blnUse Then Return dtp.Value.Date
        Return DBNull.Value
    End Function

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            If txtName.Text.Trim = "" Then
                MsgBox("请输入工号！")
                txtName.Focus()
                Exit Sub
            End If
            If txtOtherName.Text.Trim = "" Then
                MsgBox("请输入姓名！")
                txtOtherName.Focus()
                Exit Sub
            End If
            If cboDept.Text.Trim = "" Then
                MsgBox("请选择部门！")
                cboDept.Focus()
                Exit Sub
            End If
            ' And binds tighter than Or, so each box fails only when it is non-blank and not
            ' numeric; a blank workload or pay is saved as NULL.
            If txtDot.Text.Trim <> "" And Not IsNumeric(txtDot.Text) Or txtSalary.Text.Trim <> "" And Not IsNumeric(txtSalary.Text) Then
                MsgBox("基本工作量和工资必须为数字！")
                Exit Sub
            End If
            ' A blank strID gives 0, which the duplicate checks and the branch below read as a new
            ' employee; ID<>0 then compares against every existing row.
            Dim intID As Integer = CInt(Val(strID))
            If CInt(ParamScalar("select count(ID) from Employ where Name=@p0 and ID<>@p1", txtName.Text.Trim, intID)) > 0 Then
                MsgBox("工号【" & txtName.Text.Trim & "】已经存在，请重新输入！")
                txtName.Focus()
                Exit Sub
            End If
            If CInt(ParamScalar("select count(ID) from Employ where OtherName=@p0 and ID<>@p1", txtOtherName.Text.Trim, intID)) > 0 Then
                MsgBox("姓名【" & txtOtherName.Text.Trim & "】已经存在，请重新输入！")
                txtOtherName.Focus()
                Exit Sub
            End If

            ' Array positions match the @p numbers in strFields, with the ID last at position 30.
            ' Sex, remark, resume, family and work kind are not trimmed.
            Dim values() As Object = {txtName.Text.Trim, txtOtherName.Text.Trim, cboSex.Text, cboNation.Text.Trim, dtpBirth.Value.Date, txtIDCard.Text.Trim,
                                      txtSchool.Text.Trim, cboELevel.Text.Trim, dtpTime.Value.Date, txtTel.Text.Trim, txtHomePhone.Text.Trim, txtQQ.Text.Trim,
                                      txtMSN.Text.Trim, txtEMail.Text.Trim, txtAddress.Text.Trim, txtNowAddress.Text.Trim, txtRemark.Text, txtResume.Text,
                                      txtPhome.Text, cboDept.Text.Trim, cboBigDept.Text.Trim, IIf(chkWorked.Checked, "离职", "在职"), DateOrNull(chkWorked.Checked, dtpLeave),
                                      dtpCStart.Value.Date, dtpStart.Value.Date, DateOrNull(chkCEnd.Checked, dtpCEnd), DateOrNull(chkHealth.Checked, dtpHealthCard),
                                      cboWorkKind.Text, IIf(txtDot.Text.Trim = "", DBNull.Value, Val(txtDot.Text)), IIf(txtSalary.Text.Trim = "", DBNull.Value, Val(txtSalary.Text)), intID}
            ' @p27 is resolved to a WorkKindID by name; a name with no EmployWorkType row gives
            ' NULL.
            Const strFields As String = "Name=@p0,OtherName=@p1,Sex=@p2,Nation=@p3,Birth=@p4,IDCard=@p5,School=@p6,Education=@p7,GraduateDate=@p8,Phone=@p9," &
                "HomePhone=@p10,QQ=@p11,MSN=@p12,EMail=@p13,Address=@p14,NowAddress=@p15,Remark=@p16,Resume=@p17,Family=@p18,Dept=@p19,BigDept=@p20," &
                "Worked=@p21,LeaveTime=@p22,ArriveTime=@p23,StartTime=@p24,CEndTime=@p25,HealthCardTime=@p26," &
                "WorkKindID=(select top 1 ID from EmployWorkType where WorkName=@p27),WorkDot=@p28,Base=@p29"
            If intID > 0 Then
                ParamExecute("update Employ set " & strFields & " where ID=@p30", values)
            Else
                ' The new row is created with just the job number, and its ID is read back as the
                ' highest ID with that number. It is then filled in by the same update used for an
                ' edit.
                ParamExecute("insert into Employ (Name,IsGathering,IsManager) values (@p0,0,0)", txtName.Text.Trim)
                intID = CInt(ParamScalar("select max(ID) from Employ where Name=@p0", txtName.Text.Trim))
                values(30) = intID
                ParamExecute("update Employ set " & strFields & " where ID=@p30", values)
            End If

            '工序与职务
            ParamExecute("delete from EmployProduce where EID=@p0 delete from Duty where EID=@p0", intID)
            ' The existing procedure and duty rows were deleted just before this. Each listed
            ' procedure is re-inserted through its Dept row, so a name matching no live Dept adds
            ' nothing.
            For Each strProduce As String In lstProduce.Items
                ParamExecute("insert into EmployProduce (EID,PID,Produce) select @p0,ID,Name from Dept where Name=@p1 and Isnull(IsExist,0)<>1", intID, strProduce)
            Next
            For Each strDuty As String In LstDuty.Items
                ParamExecute("insert into Duty (EID,DutyName) values (@p0,@p1)", intID, strDuty)
            Next

            ' Keeping the new ID means a second click on Save updates rather than inserting again.
            strID = intID
            showMSG("保存成功！", msgStyle.sysOK)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmEmploy", "cmdSave_Click", Err.Description)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub chkCEnd_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCEnd.CheckedChanged
        ' Each check box enables its picker, and the same check state chooses between the value
        ' and NULL on save.
        dtpCEnd.Enabled = chkCEnd.Checked
    End Sub

    Private Sub chkHealth_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkHealth.CheckedChanged
        dtpHealthCard.Enabled = chkHealth.Checked
    End Sub

    Private Sub chkWorked_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkWorked.CheckedChanged
        dtpLeave.Enabled = chkWorked.Checked
    End Sub

    '选中的部门、直属部门显示在盖住下拉框的文本框中
    Private Sub cboDept_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDept.SelectedIndexChanged
        txtDept.Text = cboDept.Text
    End Sub

    Private Sub cboBigDept_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBigDept.SelectedIndexChanged
        txtBigDept.Text = cboBigDept.Text
    End Sub

    '选择工序加入列表，右键删除
    Private Sub cboProduce_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboProduce.SelectedIndexChanged
        If cboProduce.SelectedItem Is Nothing Then Exit Sub
        ' IndexOf compares items by equality, so picking the same procedure again leaves the list
        ' unchanged and the save inserts it once.
        If lstProduce.Items.IndexOf(cboProduce.SelectedItem) < 0 Then lstProduce.Items.Add(cboProduce.SelectedItem)
    End Sub

    Private Sub lstProduce_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstProduce.MouseUp
        If e.Button = MouseButtons.Right And lstProduce.SelectedItem IsNot Nothing Then lstProduce.Items.Remove(lstProduce.SelectedItem)
    End Sub

    '选择职务加入列表，右键删除
    Private Sub CboDuty_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CboDuty.SelectedIndexChanged
        If CboDuty.SelectedItem Is Nothing Then Exit Sub
        ' Uses the same duplicate guard as the procedure list, so each duty is inserted once per
        ' save.
        If LstDuty.Items.IndexOf(CboDuty.SelectedItem) < 0 Then LstDuty.Items.Add(CboDuty.SelectedItem)
    End Sub

    Private Sub LstDuty_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LstDuty.MouseUp
        If e.Button = MouseButtons.Right And LstDuty.SelectedItem IsNot Nothing Then LstDuty.Items.Remove(LstDuty.SelectedItem)
    End Sub
End Class
