'授权验证：输入用户名和密码，用户存在且（intPos>0 时）有该位权限则 IsRight 为 True；UName 为 True 时用户名固定为 strUName
Public Class frmPassW
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read by the caller after the dialog closes. Only cmdOk sets it to True, after the user is
    ''' found and, when intPos &gt; 0, the permission character at intPos is "1".
    ''' </summary>
    Public IsRight As Boolean = False
    ''' <summary>
    ''' When True, the Load handler makes the name box read-only, so only the password can be typed
    ''' for strUName.
    ''' </summary>
    Public UName As Boolean = False
    ''' <summary>
    ''' A zero-based index into the permission string. A value of 0 skips the permission check, so
    ''' position 0 itself can never be demanded.
    ''' </summary>
    Public intPos As Integer = 0
    Public strUName As String = ""
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents lblPass As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtPass As System.Windows.Forms.TextBox
    Friend WithEvents cmdOk As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.lblName = New System.Windows.Forms.Label
        Me.lblPass = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.txtPass = New System.Windows.Forms.TextBox
        Me.cmdOk = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.lblName.Location = New System.Drawing.Point(12, 18)
        Me.lblName.Size = New System.Drawing.Size(60, 20)
        Me.lblName.Text = "用户名："
        Me.lblPass.Location = New System.Drawing.Point(12, 48)
        Me.lblPass.Size = New System.Drawing.Size(60, 20)
        Me.lblPass.Text = "密  码："
        Me.txtName.Location = New System.Drawing.Point(76, 15)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(160, 21)
        Me.txtPass.Location = New System.Drawing.Point(76, 45)
        Me.txtPass.Name = "txtPass"
        Me.txtPass.PasswordChar = "*"c
        Me.txtPass.Size = New System.Drawing.Size(160, 21)
        Me.cmdOk.Location = New System.Drawing.Point(76, 80)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(75, 25)
        Me.cmdOk.Text = "确定(&O)"
        Me.cmdCancel.Location = New System.Drawing.Point(161, 80)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 25)
        Me.cmdCancel.Text = "取消(&C)"
        Me.AcceptButton = Me.cmdOk
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(254, 118)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblName, Me.lblPass, Me.txtName, Me.txtPass, Me.cmdOk, Me.cmdCancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPassW"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "权限验证"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    ''' <summary>
    ''' The name box is filled from strUName in every case. Focus moves to the password box only
    ''' when the name is fixed.
    ''' </summary>
    Private Sub frmPassW_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtName.Text = strUName
        txtName.ReadOnly = UName
        If UName Then Me.ActiveControl = txtPass
    End Sub

    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        ' The typed name may match the login name, the employee name or the other name, and only
        ' employees whose Worked is '在职' are found. The name is trimmed, but the password is
        ' passed exactly as typed.
        Dim dt As DataTable = ParamTable("select Isnull(Users.UPurview,'') from Users,Employ where Users.PID=Employ.ID and Worked='在职' and (Users.UName=@p0 or Employ.Name=@p0 or Employ.OtherName=@p0) and Users.UPass=@p1", txtName.Text.Trim, txtPass.Text)
        If dt.Rows.Count = 0 Then
            MsgBox("用户名或密码错误！")
            txtPass.SelectAll()
            txtPass.Focus()
            Exit Sub
        End If
        Dim strPower As String = supplementPower(dt.Rows(0)(0) & "")
        ' Example: intPos = 3 checks the fourth character, and with strPower "1101" that is "1",
        ' so the user passes.
        If intPos > 0 AndAlso strPower.Substring(intPos, 1) <> "1" Then
            MsgBox("该用户没有此项权限！")
            Exit Sub
        End If
        IsRight = True
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' IsRight is reset explicitly, so a caller reading it after Cancel sees False.
        IsRight = False
        Me.Close()
    End Sub
End Class
