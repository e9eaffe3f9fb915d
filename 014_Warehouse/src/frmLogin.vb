Imports WareHouseHLL

'登录：服务器设置与保存的用户名取自程序目录下的 regedit.xml（按位置读，见 LoginH.ReadInfo）
Public Class frmLogin
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblPass As System.Windows.Forms.Label
    Friend WithEvents txtPass As System.Windows.Forms.TextBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button

    Private LH As New LoginH

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.lblName = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.lblPass = New System.Windows.Forms.Label
        Me.txtPass = New System.Windows.Forms.TextBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.lblName.Location = New System.Drawing.Point(20, 23)
        Me.lblName.Size = New System.Drawing.Size(60, 16)
        Me.lblName.Text = "用户名："
        Me.txtName.Location = New System.Drawing.Point(85, 20)
        Me.txtName.Size = New System.Drawing.Size(150, 21)
        Me.txtName.TabIndex = 0
        Me.lblPass.Location = New System.Drawing.Point(20, 53)
        Me.lblPass.Size = New System.Drawing.Size(60, 16)
        Me.lblPass.Text = "密  码："
        Me.txtPass.Location = New System.Drawing.Point(85, 50)
        Me.txtPass.Size = New System.Drawing.Size(150, 21)
        Me.txtPass.PasswordChar = "*"c
        Me.txtPass.TabIndex = 1
        Me.cmdOK.Location = New System.Drawing.Point(60, 88)
        Me.cmdOK.Size = New System.Drawing.Size(75, 25)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Text = "登录(&L)"
        Me.cmdCancel.Location = New System.Drawing.Point(150, 88)
        Me.cmdCancel.Size = New System.Drawing.Size(75, 25)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "退出(&X)"
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(270, 130)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblName, Me.txtName, Me.lblPass, Me.txtPass, Me.cmdOK, Me.cmdCancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLogin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "仓库管理 - 登录"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Private Sub frmLogin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim strName As String = "", strPass As String = "", strSave As String = ""
            LH.ReadInfo(IO.Path.Combine(Application.StartupPath, "regedit.xml"), strName, strPass, strIP, gDBName, gDBUserName, gDBPassword, strSave)
            If strSave = "Yes" Then
                txtName.Text = strName
                txtPass.Text = strPass
            End If
            strConStr = "Provider=sqloledb;Data Source=" & strIP & ";Initial Catalog=" & gDBName & ";User Id=" & gDBUserName & ";Password=" & gDBPassword & ";"
            ConStr = strConStr.Replace("Provider=sqloledb;", "")
        Catch ex As Exception
            MsgBox("读取服务器设置失败：" & ex.Message)
            WriteErrLogFile("frmLogin", "frmLogin_Load", ex.Message)
        End Try
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If txtName.Text.Trim = "" Then
            MsgBox("请输入用户名！")
            txtName.Focus()
            Exit Sub
        End If
        Try
            If Not LH.UserLogin(txtName.Text.Trim, txtPass.Text, ConStr) Then
                MsgBox("用户名或密码错误！")
                txtPass.Focus()
                txtPass.SelectAll()
                Exit Sub
            End If
            LH.GetUserInfo(txtName.Text.Trim, gEID, gUserID, gUserName, gUserDept, gUserPass, ConStr)
            If cnnGlobal.State = 0 Then cnnGlobal.Open(strConStr)
            gLogin = txtName.Text.Trim
            gLogTime = Now
            blnLogOk = True
            IsLogin = True
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            MsgBox("连接数据库失败：" & ex.Message)
            WriteErrLogFile("frmLogin", "cmdOK_Click", ex.Message)
        End Try
    End Sub
End Class
