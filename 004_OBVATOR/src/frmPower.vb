'权限分配：员工设为操作员（Users），为操作员勾选 128 项权限（Users.UPurview 第 n 位对应 CheckBox n）
Partial Public Class frmPower
    Inherits System.Windows.Forms.Form

    '第 n 项权限的勾选框
    Private Function PowerBox(ByVal n As Integer) As CheckBox
        ' Controls.Find with True searches nested containers as well, so a box inside a group box
        ' or tab page is still found; if no control has that name, Nothing is returned and every
        ' caller skips that position.
        Dim ctl() As Control = Me.Controls.Find("CheckBox" & n, True)
        If ctl.Length = 0 Then Return Nothing
        Return CType(ctl(0), CheckBox)
    End Function

    ''' <summary>
    ''' Only changes the check boxes on screen; nothing reaches Users until cmdSave is clicked, and
    ''' numbers with no matching box are skipped.
    ''' </summary>
    Private Sub SetAllPower(ByVal blnChecked As Boolean)
        For n As Integer = 1 To 128
            If PowerBox(n) IsNot Nothing Then PowerBox(n).Checked = blnChecked
        Next
    End Sub

    Private Sub frmPower_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Centres horizontally and puts the form a quarter of the spare height down, e.g.
            ' sizePForm 800 high and form 400 high gives Top = 100.
            Me.Top = (sizePForm.Height - Me.Height) / 4
            Me.Left = (sizePForm.Width - Me.Width) / 2
            ResultToCBO(cboDept, "select DName from NewDept where Isnull(IsExist,0)<>1 order by ID", 1)
            ' Selecting the first department raises cboDept_SelectedIndexChanged, which fills
            ' lstDoc through getEmploy, so Load needs no direct call; an empty combo makes this
            ' assignment throw into the Catch.
            cboDept.SelectedIndex = 0
            getUser()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmPower", "frmPower_Load", Err.Description)
        End Try
    End Sub

    Private Sub frmPower_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        blnPower = False
    End Sub

    '所选部门中尚不是操作员的在职员工
    Private Sub getEmploy()
        ' An empty department or '全部' lists employees of every department; Isnull(PID,0) keeps a
        ' NULL PID out of the NOT IN list, because one NULL there would make the subquery filter
        ' out every employee.
        lstDoc.DataSource = ParamTable("select ID,OtherName from Employ where Worked='在职' and Isnull(OtherName,'')<>'' and (@p0='' or @p0='全部' or Dept=@p0)" &
                                       " and ID not in (select Isnull(PID,0) from Users) order by OtherName", cboDept.Text)
        lstDoc.DisplayMember = "OtherName"
        lstDoc.ValueMember = "ID"
    End Sub

    '操作员
    Private Sub getUser()
        ' Inner join: an operator whose PID matches no Employ row is not listed and cannot be
        ' selected here.
        lstUser.DataSource = ParamTable("select Users.ID,Employ.OtherName from Users join Employ on Users.PID=Employ.ID order by Employ.OtherName")
        lstUser.DisplayMember = "OtherName"
        lstUser.ValueMember = "ID"
        ' An empty list raises no SelectedIndexChanged, so ShowUser is called directly to blank
        ' the text boxes and uncheck every box.
        If lstUser.Items.Count = 0 Then ShowUser()
    End Sub

    '显示所选操作员的工号、用户名和权限
    Private Sub ShowUser()
        txtWorkNum.Text = ""
        txtUserCode.Text = ""
        Dim strPower As String = ""
        If lstUser.SelectedIndex >= 0 Then
            ' Isnull turns a NULL UPurview into an empty string so the assignment to strPower
            ' below never receives DBNull.
            Dim dt As DataTable = ParamTable("select Employ.Name,Users.UName,Isnull(Users.UPurview,'') UPurview from Users join Employ on Users.PID=Employ.ID where Users.ID=@p0", lstUser.SelectedValue)
            If dt.Rows.Count > 0 Then
                txtWorkNum.Text = dt.Rows(0)("Name") & ""
                txtUserCode.Text = dt.Rows(0)("UName") & ""
                strPower = dt.Rows(0)("UPurview")
            End If
        End If
        ' The loop below reads characters 0 to 127 with Substring, so the string passed on must be
        ' at least 128 characters long or Substring throws.
        strPower = supplementPower(strPower)
        For n As Integer = 1 To 128
            ' Character n-1 drives box n, e.g. UPurview "0100…" checks only CheckBox2.
            If PowerBox(n) IsNot Nothing Then PowerBox(n).Checked = (strPower.Substring(n - 1, 1) = "1")
        Next
    End Sub

    Private Sub cboDept_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDept.SelectedIndexChanged
        Try
            getEmploy()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub lstUser_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstUser.SelectedIndexChanged
        Try
            ShowUser()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    '员工设为操作员：用户名和初始密码为其工号，没有任何权限
    Private Sub cmdAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAdd.Click, lstDoc.DoubleClick
        Try
            If lstDoc.SelectedIndex < 0 Then
                MsgBox("请选择员工！")
                Exit Sub
            End If
            Dim intEID As Integer = lstDoc.SelectedValue
            ' UName and UPass both come from Employ.Name and UPurview is 128 zeros; the NOT IN
            ' guard makes the insert add nothing for an employee who is already an operator, so a
            ' double-click cannot create a duplicate.
            ParamExecute("insert into Users (UName,UPass,PID,UPurview) select Name,Name,ID,@p1 from Employ where ID=@p0 and ID not in (select Isnull(PID,0) from Users)",
                         intEID, New String("0"c, 128))
            ' Rebinding both lists moves the employee from lstDoc into lstUser.
            getEmploy()
            getUser()
            ' Finds the new operator's row by comparing each item's ID with the Users ID looked up
            ' by PID, and selecting it raises ShowUser to display its blank permissions.
            For i As Integer = 0 To lstUser.Items.Count - 1
                If CType(lstUser.Items(i), DataRowView)("ID") = CInt(ParamScalar("select ID from Users where PID=@p0", intEID)) Then lstUser.SelectedIndex = i
            Next
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmPower", "cmdAdd_Click", Err.Description)
        End Try
    End Sub

    '取消操作员（不能取消当前登录的操作员）
    Private Sub cmdDel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        Try
            If lstUser.SelectedIndex < 0 Then
                MsgBox("请选择操作员！")
                Exit Sub
            End If
            ' gUserID is compared with the Users ID of the selected operator, so the account
            ' currently logged in can never be removed.
            If CInt(lstUser.SelectedValue) = gUserID Then
                MsgBox("不能取消当前登录的操作员！")
                Exit Sub
            End If
            If MsgBox("确定要取消操作员【" & lstUser.Text & "】吗？", MsgBoxStyle.YesNo, "温馨提示") = MsgBoxResult.No Then Exit Sub
            ParamExecute("delete from Users where ID=@p0", lstUser.SelectedValue)
            ' The removed employee reappears in lstDoc only if still '在职' and in the selected
            ' department.
            getEmploy()
            getUser()
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmPower", "cmdDel_Click", Err.Description)
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            If lstUser.SelectedIndex < 0 Then
                MsgBox("请选择操作员！")
                Exit Sub
            End If
            Dim strPower As String = ""
            ' Builds exactly 128 characters, one per box number: "1" only when the box exists and
            ' is checked, e.g. only boxes 1 and 3 checked gives "101" followed by 125 zeros.
            For n As Integer = 1 To 128
                strPower &= IIf(PowerBox(n) IsNot Nothing AndAlso PowerBox(n).Checked, "1", "0")
            Next
            ' Only UPurview is written; user name and password are untouched.
            ParamExecute("update Users set UPurview=@p0 where ID=@p1", strPower, lstUser.SelectedValue)
            showMSG("保存成功！", msgStyle.sysOK)
        Catch ex As Exception
            MsgBox("发生错误！错误号：" & Err.Number & "；错误源：" & Err.Source & "；错误描述：" & Err.Description)
            WriteErrLogFile("frmPower", "cmdSave_Click", Err.Description)
        End Try
    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        SetAllPower(True)
    End Sub

    Private Sub cmdClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClear.Click
        SetAllPower(False)
    End Sub

    '清空密码：登录须有密码，清空后密码与用户名相同
    Private Sub mnuClearPwd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuClearPwd.Click
        Try
            If lstUser.SelectedIndex < 0 Then Exit Sub
            ' The password becomes a copy of the user name, so that operator logs in with UName as
            ' both user name and password.
            ParamExecute("update Users set UPass=UName where ID=@p0", lstUser.SelectedValue)
            showMSG("密码已清空，新密码与用户名相同！", msgStyle.sysOK)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
