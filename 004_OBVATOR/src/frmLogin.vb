#Region "导入的函数"

Imports ADODB
Imports Microsoft.Win32
Imports System.Data.SqlClient

#End Region


''' <summary>
''' Shows a login form that signs a user in and fills the shared user globals. Construction first
''' checks for a required file beside the executable and sets gblnTest from sysRegister, ending the
''' process on failure. On load, initfrm restores saved credentials from regedit.xml, and if the
''' database opens, AutoLogin may sign in without input. Login queries Users joined to Employ,
''' copies the single matching row into globals, sets blnLogOk and closes the form. Closing writes
''' the remember-password choice back to regedit.xml, and F1 lets the user pick a server and reopens
''' cnnGlobal.
''' </summary>
Public Class frmLogin

    Private rkey As Microsoft.Win32.RegistryKey

    Public Sub New()
        MyBase.New()

        'windows 窗体设计器所必需的
        InitializeComponent()

        Dim gCheck As Integer
        Dim gKeyFile As String
        gKeyFile = Application.StartupPath
        ' A backslash is added only when missing, so a folder such as C:\App becomes C:\App\
        ' before the file name, and a path already ending in "\" is not doubled.
        If gKeyFile.Substring(gKeyFile.Length - 1, 1) <> "\" Then gKeyFile = gKeyFile & "\"
        gKeyFile = gKeyFile & "Disk_VC.dll"

        ' A missing file shows a message, sets gLessFile and stops the whole process with End, so
        ' the form never appears.
        If System.IO.File.Exists(gKeyFile) = False Then
            MsgBox("系统文件丢失，请重新安装软件。")
            gLessFile = True
            End
        End If

        ' A result of 0 or 2 sets gblnTest to True, 1 sets it to False, and any other value ends
        ' the process.
        gCheck = sysRegister()
        If gCheck = 0 Then
            gblnTest = True
        ElseIf gCheck = 1 Then
            gblnTest = False
        ElseIf gCheck = 2 Then
            gblnTest = True
        Else
            End
        End If
    End Sub

    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        Try
            ' Any exception from Login, including database errors, is shown in a message box
            ' rather than written to the error log.
            Login()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            WriteErrLogFile("frmLogin", "cmdClose_Click", ex.Message)
        End Try
    End Sub

    Private Sub frmLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' initfrm runs first so the saved name and password are already in the boxes when
            ' focus is chosen and before AutoLogin may replace them.
            Call initfrm()

            If Trim(txtName.Text) <> "" And Trim(txtPass.Text) <> "" Then
                Me.ActiveControl = cmdOk
            Else
                Me.ActiveControl = txtName
            End If

            ' A result of 0 means the connection is usable; otherwise OK stays disabled until a
            ' reconnect through F1 in ProcessCmdKey enables it.
            If openDB() = 0 Then
                '自动登录
                Call AutoLogin()
            Else
                Me.cmdOk.Enabled = False
            End If
        Catch ex As Exception
            WriteErrLogFile("frmLogin", "frmLogin_Load", ex.Message)
        End Try
    End Sub

    '登陆
    Private Function Login()
        Dim rsTemp As Recordset
        Dim strSQL As String '语句
        Dim intExist As Integer '判断数据库是否有数据

        rsTemp = New Recordset
        intExist = 0
        If txtName.Text = "" Then '判断输入登陆用户是否为空
            MsgBox("请输入用户名！") 'Warning User Name Is Null !
            txtName.Focus()
        Else
            If txtPass.Text = "" Then '判断输入密码是否为空
                MsgBox("请输入密码！") 'Input Password
                txtPass.Focus()

            Else
                ' The connection is checked again at each attempt, and a nonzero result leaves
                ' without any message.
                If openDB() <> 0 Then
                    Exit Function
                End If
                '从数据查询,判断用户名是否存在
                Dim strUser As String = Replace(txtName.Text, "'", "''")
                Dim strPassword As String = Replace(txtPass.Text, "'", "''")
                ' The typed text may match the login name, the employee Name or the OtherName;
                ' every branch also requires the password and Worked='在职'.
                strSQL = "select distinct Users.ID,Employ.Name,Users.PID,Users.UPurview,Users.UName,Employ.OtherName,Dept,BigDept from Users,Employ where (Users.PID=Employ.ID and Users.UName='" & strUser & "' and Users.UPass='" & strPassword & "' and Worked='在职') or (Users.PID=Employ.ID and Employ.Name='" & strUser & "' and Users.UPass='" & strPassword & "' and Worked='在职') or (Users.PID=Employ.ID and Employ.OtherName='" & strUser & "' and Users.UPass='" & strPassword & "' and Worked='在职')"
                rsTemp.Open(strSQL, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

                ' Exactly one row is required: zero rows, or two employees matching the same text
                ' and password, both produce the wrong-password message.
                If rsTemp.RecordCount <> 1 Then '判断密码是否正确
                    rsTemp.Close()
                    MsgBox("密码错误") 'Warning User Name or Password Is Error !
                Else
                    ' Null fields fall back to fixed values: Name to "heng9", OtherName to "来宾",
                    ' PID to -1.
                    gUserID = rsTemp.Fields("ID").Value
                    If IsDBNull(rsTemp.Fields("Name").Value) = False Then
                        gUserNum = Trim(rsTemp.Fields("Name").Value)
                    Else
                        gUserNum = "heng9"
                    End If
                    If IsDBNull(rsTemp.Fields("OtherName").Value) = False Then
                        gUserName = Trim(rsTemp.Fields("OtherName").Value)
                    Else
                        gUserName = "来宾"
                    End If
                    If IsDBNull(rsTemp.Fields("PID").Value) = False Then
                        gUserDID = CInt(Trim(rsTemp.Fields("PID").Value))
                    Else
                        gUserDID = -1
                    End If
                    gUserPass = txtPass.Text
                    If IsDBNull(rsTemp.Fields("UPurview").Value) = False Then
                        gUserPurview = Trim(rsTemp.Fields("UPurview").Value)
                        ' Purview strings shorter than 128 characters go through supplementPower;
                        ' a Null purview leaves gUserPurview unchanged.
                        If gUserPurview.Length < 128 Then
                            gUserPurview = supplementPower(gUserPurview)
                        End If
                    End If
                    If IsDBNull(rsTemp.Fields("Dept").Value) = False Then
                        gUserDept = CStr(rsTemp.Fields("Dept").Value)
                    End If
                    If IsDBNull(rsTemp.Fields("BigDept").Value) = False Then
                        gUserBigDept = CStr(rsTemp.Fields("BigDept").Value)
                    End If
                    gUserCode = rsTemp.Fields("UName").Value
                    gLogTime = getDateAndTime(9, Now, 1)
                    rsTemp.Close()

                    ' blnLogOk is set before Close, so it is already True while the Closing
                    ' handler runs.
                    blnLogOk = True
                    Me.Close()
                End If
            End If
        End If
    End Function

    '自动登陆
    Private Function AutoLogin()
        Dim intNumber As Integer '用户数量
        Dim strSQL As String '语句

        intNumber = 0
        strSQL = "select count(ID) from Users"
        ' The query returns the number of Users rows.
        intNumber = GetFirstRecord(strSQL, 1, 0)

        ' Zero users, or one user who matches the built-in name and password, fall through to the
        ' fixed login below. One other user, or two or more users (for example a count of 3), go
        ' to IsDeptLogin instead.
        If intNumber <= 0 Then
            '无任何用户 自动超级用户登陆
        ElseIf intNumber = 1 Then
            '只有一个用户
            strSQL = "select ID from Users where UName='Heng9' and UPass='Heng9'"
            If countKind(strSQL) = 1 Then
                '有超级用户则用超级用户登陆
            Else
                '没有超级用户则用部门设置登陆
                Call IsDeptLogin()
                Exit Function
            End If
        Else
            Call IsDeptLogin()
            Exit Function
        End If

        gUserID = 0
        gUserNum = "heng9"
        gUserName = "来宾"
        gUserDID = -1
        gUserPass = "heng9"
        ' The purview is 128 '1' characters, the same length Login compares stored purviews
        ' against.
        gUserPurview = "11111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111"
        gUserCode = "heng9"
        gLogTime = getDateAndTime(9, Now, 1)

        blnLogOk = True
        Me.Close()
    End Function

    '部门自动登陆
    Private Function IsDeptLogin()
        Dim sPeople As String '登陆用户

        ' SystemSet rows of kind DeptPeople map the value returned by getSystemUser (Value1) to an
        ' employee OtherName (Value2).
        sPeople = GetFirstRecord("select Value2 from SystemSet where Kind='DeptPeople' and Value1='" & Replace(getSystemUser(), "'", "''") & "'", 0, 0)
        If Trim(sPeople) <> "" Then
            ' The name must be set before the password, because txtName_TextChanged clears the
            ' password box.
            txtName.Text = sPeople
            ' The stored password of that active employee is filled in and the normal Login runs,
            ' so the same checks and globals apply. An empty result makes Login ask for a
            ' password.
            txtPass.Text = GetFirstRecord("select Users.UPass from Users,Employ where Users.PID=Employ.ID and Worked='在职' and OtherName='" & Replace(sPeople, "'", "''") & "'", 0, 0)
            Call Login()
        End If
    End Function

    '初始化窗体数值
    Private Function initfrm()
        Dim Test As String

        ' The shared xmlInfo holds the settings file. Children 4, 5 and 6 of its second top-level
        ' node are the save flag, the encrypted name and the encrypted password.
        xmlInfo.Load(Application.StartupPath & "\regedit.xml")
        Dim ae As AES = New AES
        Dim strName As String = ae.Decrypt(xmlInfo.ChildNodes.Item(1).ChildNodes.Item(5).InnerText)
        Dim strPass As String = ae.Decrypt(xmlInfo.ChildNodes.Item(1).ChildNodes.Item(6).InnerText)
        Test = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(4).InnerText
        ' Only the exact text "Yes" restores the credentials. The name is assigned before the
        ' password for the same TextChanged reason as in IsDeptLogin.
        If Test = "Yes" Then
            chkSavePass.Checked = True
            txtName.Text = strName
            txtPass.Text = strPass
        End If
    End Function

    '回车赋值
    Private Sub txtName_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyUp
        If e.KeyCode = Keys.Enter Then
            ' Enter in the name box moves focus onward, as Tab would.
            Call System.Windows.Forms.SendKeys.Send("{Tab}")
        End If
    End Sub

    Private Sub txtPass_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPass.KeyDown

        If e.KeyCode = Keys.Enter Then
            ' Enter in the password box acts as a click on OK.
            Call cmdOk.PerformClick()
        End If

    End Sub

    Private Sub frmLogin_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            '保存至配置文件
            Dim ae As AES = New AES
            ' The file is written on every close, including after a successful login. The checked
            ' branch reloads it first; the unchecked branch edits the copy loaded in initfrm and
            ' stores encrypted empty strings.
            If chkSavePass.Checked = True Then
                xmlInfo.Load(Application.StartupPath & "\regedit.xml")
                xmlInfo.ChildNodes.Item(1).ChildNodes.Item(4).InnerText = "Yes"
                xmlInfo.ChildNodes.Item(1).ChildNodes.Item(5).InnerText = ae.Encrypt(txtName.Text)
                xmlInfo.ChildNodes.Item(1).ChildNodes.Item(6).InnerText = ae.Encrypt(txtPass.Text)
            Else
                xmlInfo.ChildNodes.Item(1).ChildNodes.Item(4).InnerText = "No"
                xmlInfo.ChildNodes.Item(1).ChildNodes.Item(5).InnerText = ae.Encrypt("")
                xmlInfo.ChildNodes.Item(1).ChildNodes.Item(6).InnerText = ae.Encrypt("")
            End If
            xmlInfo.Save(Application.StartupPath & "\regedit.xml")

            ' A close with no user name set leaves gUserName as "来宾".
            If gUserName = "" Then gUserName = "来宾"
        Catch ex As Exception
            WriteErrLogFile("frmLogin", "frmLogin_Closing", ex.Message)
        End Try
    End Sub

    Private Sub chkSavePass_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSavePass.CheckedChanged

    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Dim frm As frmSOrC
        Try
            ' F1 hides the form and shows frmSOrC modally. The connection is rebuilt from strIP,
            ' gDBName, gDBUserName and gDBPassword only if IsDBExist returns 1.
            If keyData = Keys.F1 Then
                Me.Visible = False
                frm = New frmSOrC
                frm.ShowDialog()
                If IsDBExist() <> 1 Then
                    Me.Visible = True
                    Exit Function
                End If

                strConStr = "Provider=sqloledb;Data Source= " & strIP & ";Initial Catalog=" & gDBName & ";User Id=" & gDBUserName & ";Password=" & gDBPassword & ";"

                ' State 1 is open in ADO. The connection is closed first because opening an
                ' already open connection raises an error.
                If cnnGlobal.State = 1 Then
                    cnnGlobal.Close()
                End If

                ' A client-side cursor makes Recordset.RecordCount, which Login relies on, return
                ' the actual row count.
                cnnGlobal.CursorLocation = CursorLocationEnum.adUseClient
                cnnGlobal.Open(strConStr, "", "", -1)
                SetSQLServerConn()
                Me.Visible = True
                Me.cmdOk.Enabled = True

            End If
        Catch ex As Exception
            ' On any failure the form reappears with OK disabled until a later reconnect succeeds.
            Me.Visible = True
            Me.cmdOk.Enabled = False
            MsgBox(ex.Message)
        End Try
    End Function

    Private Sub txtPass_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPass.TextChanged

    End Sub

    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        Try
            ' Any edit to the name clears the password, so a saved password never stays beside a
            ' different user name.
            Me.txtPass.Clear()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
End Class
