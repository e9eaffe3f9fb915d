<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSOrC
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents radSever As System.Windows.Forms.RadioButton
    Friend WithEvents radClient As System.Windows.Forms.RadioButton
    Friend WithEvents lblIP As System.Windows.Forms.Label
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents lblRemind As System.Windows.Forms.Label
    Friend WithEvents cmdShow As System.Windows.Forms.Button
    Friend WithEvents pnlDBSetting As System.Windows.Forms.Panel
    Friend WithEvents txtDBUser As System.Windows.Forms.TextBox
    Friend WithEvents cboDBName As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label

    Friend WithEvents txtDBUserPass As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboIP As System.Windows.Forms.ComboBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cboServer As System.Windows.Forms.ComboBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.radSever = New System.Windows.Forms.RadioButton
        Me.radClient = New System.Windows.Forms.RadioButton
        Me.lblIP = New System.Windows.Forms.Label
        Me.cmdOK = New System.Windows.Forms.Button
        Me.lblRemind = New System.Windows.Forms.Label
        Me.cmdShow = New System.Windows.Forms.Button
        Me.pnlDBSetting = New System.Windows.Forms.Panel
        Me.txtDBUser = New System.Windows.Forms.TextBox
        Me.cboDBName = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtDBUserPass = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.cboServer = New System.Windows.Forms.ComboBox
        Me.cboIP = New System.Windows.Forms.ComboBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlDBSetting.SuspendLayout()
        Me.SuspendLayout()
        '
        'radSever
        '
        Me.radSever.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radSever.Location = New System.Drawing.Point(35, 17)
        Me.radSever.Name = "radSever"
        Me.radSever.Size = New System.Drawing.Size(67, 20)
        Me.radSever.TabIndex = 0
        Me.radSever.Text = "服务端"
        Me.radSever.Visible = False
        '
        'radClient
        '
        Me.radClient.Checked = True
        Me.radClient.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radClient.Location = New System.Drawing.Point(141, 18)
        Me.radClient.Name = "radClient"
        Me.radClient.Size = New System.Drawing.Size(67, 20)
        Me.radClient.TabIndex = 0
        Me.radClient.TabStop = True
        Me.radClient.Text = "客户端"
        Me.radClient.Visible = False
        '
        'lblIP
        '
        Me.lblIP.AutoSize = True
        Me.lblIP.Location = New System.Drawing.Point(21, 34)
        Me.lblIP.Name = "lblIP"
        Me.lblIP.Size = New System.Drawing.Size(53, 12)
        Me.lblIP.TabIndex = 1
        Me.lblIP.Text = "主机IP："
        '
        'cmdOK
        '
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOK.Location = New System.Drawing.Point(89, 76)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(81, 25)
        Me.cmdOK.TabIndex = 11
        Me.cmdOK.Text = "确定"
        '
        'lblRemind
        '
        Me.lblRemind.AutoSize = True
        Me.lblRemind.ForeColor = System.Drawing.Color.Red
        Me.lblRemind.Location = New System.Drawing.Point(7, 57)
        Me.lblRemind.Name = "lblRemind"
        Me.lblRemind.Size = New System.Drawing.Size(239, 12)
        Me.lblRemind.TabIndex = 4
        Me.lblRemind.Text = "请记录下'本机IP',以备安装客户端时使用。"
        Me.lblRemind.Visible = False
        '
        'cmdShow
        '
        Me.cmdShow.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdShow.Location = New System.Drawing.Point(0, 130)
        Me.cmdShow.Name = "cmdShow"
        Me.cmdShow.Size = New System.Drawing.Size(16, 18)
        Me.cmdShow.TabIndex = 9
        Me.cmdShow.Text = "V"
        Me.ToolTip1.SetToolTip(Me.cmdShow, "设置数库连接信息")
        Me.cmdShow.Visible = False
        '
        'pnlDBSetting
        '
        Me.pnlDBSetting.Controls.Add(Me.txtDBUser)
        Me.pnlDBSetting.Controls.Add(Me.cboDBName)
        Me.pnlDBSetting.Controls.Add(Me.Label2)
        Me.pnlDBSetting.Controls.Add(Me.txtDBUserPass)
        Me.pnlDBSetting.Controls.Add(Me.Label4)
        Me.pnlDBSetting.Controls.Add(Me.Label1)
        Me.pnlDBSetting.Controls.Add(Me.Label3)
        Me.pnlDBSetting.Controls.Add(Me.cboServer)
        Me.pnlDBSetting.Location = New System.Drawing.Point(10, 117)
        Me.pnlDBSetting.Name = "pnlDBSetting"
        Me.pnlDBSetting.Size = New System.Drawing.Size(225, 77)
        Me.pnlDBSetting.TabIndex = 8
        '
        'txtDBUser
        '
        Me.txtDBUser.Location = New System.Drawing.Point(62, 27)
        Me.txtDBUser.Name = "txtDBUser"
        Me.txtDBUser.Size = New System.Drawing.Size(145, 21)
        Me.txtDBUser.TabIndex = 13
        '
        'cboDBName
        '
        Me.cboDBName.ItemHeight = 12
        Me.cboDBName.Location = New System.Drawing.Point(62, 6)
        Me.cboDBName.Name = "cboDBName"
        Me.cboDBName.Size = New System.Drawing.Size(146, 20)
        Me.cboDBName.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(13, 29)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "登陆名"
        '
        'txtDBUserPass
        '
        Me.txtDBUserPass.Location = New System.Drawing.Point(62, 49)
        Me.txtDBUserPass.Name = "txtDBUserPass"
        Me.txtDBUserPass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtDBUserPass.Size = New System.Drawing.Size(145, 21)
        Me.txtDBUserPass.TabIndex = 14
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(7, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "数据库名"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(12, 113)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "数据库"
        Me.Label1.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(20, 51)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "密码"
        '
        'cboServer
        '
        Me.cboServer.ItemHeight = 12
        Me.cboServer.Location = New System.Drawing.Point(78, 111)
        Me.cboServer.Name = "cboServer"
        Me.cboServer.Size = New System.Drawing.Size(133, 20)
        Me.cboServer.TabIndex = 5
        Me.cboServer.Visible = False
        '
        'cboIP
        '
        Me.cboIP.FormattingEnabled = True
        Me.cboIP.Location = New System.Drawing.Point(72, 31)
        Me.cboIP.Name = "cboIP"
        Me.cboIP.Size = New System.Drawing.Size(149, 20)
        Me.cboIP.TabIndex = 10
        '
        'frmSOrC
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(243, 225)
        Me.Controls.Add(Me.cboIP)
        Me.Controls.Add(Me.cmdShow)
        Me.Controls.Add(Me.pnlDBSetting)
        Me.Controls.Add(Me.lblRemind)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.lblIP)
        Me.Controls.Add(Me.radSever)
        Me.Controls.Add(Me.radClient)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmSOrC"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "选择类型"
        Me.pnlDBSetting.ResumeLayout(False)
        Me.pnlDBSetting.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
