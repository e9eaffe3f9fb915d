<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTongBu
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTongBu))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtlocaIP = New System.Windows.Forms.TextBox
        Me.RdoMenzheng = New System.Windows.Forms.RadioButton
        Me.RdoYichi = New System.Windows.Forms.RadioButton
        Me.btnOther = New System.Windows.Forms.Button
        Me.btntake1 = New System.Windows.Forms.Button
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtlocaname1 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtlocaname2 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtlocapassword = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtname1 = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtpassword = New System.Windows.Forms.TextBox
        Me.txtIP = New System.Windows.Forms.TextBox
        Me.txtname2 = New System.Windows.Forms.TextBox
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.lblTips = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Lavender
        Me.GroupBox1.Controls.Add(Me.txtlocaIP)
        Me.GroupBox1.Controls.Add(Me.RdoMenzheng)
        Me.GroupBox1.Controls.Add(Me.RdoYichi)
        Me.GroupBox1.Controls.Add(Me.btnOther)
        Me.GroupBox1.Controls.Add(Me.btntake1)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtlocaname1)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtlocaname2)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtlocapassword)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtname1)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txtpassword)
        Me.GroupBox1.Controls.Add(Me.txtIP)
        Me.GroupBox1.Controls.Add(Me.txtname2)
        Me.GroupBox1.Location = New System.Drawing.Point(0, 1)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(281, 194)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "数据库配置"
        '
        'txtlocaIP
        '
        Me.txtlocaIP.Location = New System.Drawing.Point(89, 56)
        Me.txtlocaIP.Name = "txtlocaIP"
        Me.txtlocaIP.Size = New System.Drawing.Size(112, 21)
        Me.txtlocaIP.TabIndex = 29
        '
        'RdoMenzheng
        '
        Me.RdoMenzheng.AutoSize = True
        Me.RdoMenzheng.Location = New System.Drawing.Point(193, 21)
        Me.RdoMenzheng.Name = "RdoMenzheng"
        Me.RdoMenzheng.Size = New System.Drawing.Size(71, 16)
        Me.RdoMenzheng.TabIndex = 28
        Me.RdoMenzheng.Text = "门诊软件"
        Me.RdoMenzheng.UseVisualStyleBackColor = True
        '
        'RdoYichi
        '
        Me.RdoYichi.AutoSize = True
        Me.RdoYichi.ForeColor = System.Drawing.Color.Red
        Me.RdoYichi.Location = New System.Drawing.Point(104, 21)
        Me.RdoYichi.Name = "RdoYichi"
        Me.RdoYichi.Size = New System.Drawing.Size(71, 16)
        Me.RdoYichi.TabIndex = 27
        Me.RdoYichi.Text = "义齿软件"
        Me.RdoYichi.UseVisualStyleBackColor = True
        '
        'btnOther
        '
        Me.btnOther.BackColor = System.Drawing.Color.LightCoral
        Me.btnOther.Location = New System.Drawing.Point(140, 168)
        Me.btnOther.Name = "btnOther"
        Me.btnOther.Size = New System.Drawing.Size(141, 24)
        Me.btnOther.TabIndex = 24
        Me.btnOther.Text = "数据库自动同步更新(&P)"
        Me.btnOther.UseVisualStyleBackColor = False
        '
        'btntake1
        '
        Me.btntake1.BackColor = System.Drawing.Color.AliceBlue
        Me.btntake1.Location = New System.Drawing.Point(11, 168)
        Me.btntake1.Name = "btntake1"
        Me.btntake1.Size = New System.Drawing.Size(106, 24)
        Me.btntake1.TabIndex = 23
        Me.btntake1.Text = "测试连接(&T)"
        Me.btntake1.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.ForeColor = System.Drawing.Color.Red
        Me.Label10.Location = New System.Drawing.Point(287, 37)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(100, 16)
        Me.Label10.TabIndex = 22
        Me.Label10.Text = "远程数据库"
        Me.Label10.Visible = False
        '
        'Label9
        '
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(22, 37)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(100, 16)
        Me.Label9.TabIndex = 21
        Me.Label9.Text = "本地数据库"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(9, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 23)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "IP地址："
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(9, 88)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 23)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "数据库名："
        '
        'txtlocaname1
        '
        Me.txtlocaname1.Location = New System.Drawing.Point(89, 80)
        Me.txtlocaname1.Name = "txtlocaname1"
        Me.txtlocaname1.Size = New System.Drawing.Size(112, 21)
        Me.txtlocaname1.TabIndex = 16
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(9, 112)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 23)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "登陆名："
        '
        'txtlocaname2
        '
        Me.txtlocaname2.Location = New System.Drawing.Point(89, 104)
        Me.txtlocaname2.Name = "txtlocaname2"
        Me.txtlocaname2.Size = New System.Drawing.Size(112, 21)
        Me.txtlocaname2.TabIndex = 18
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(9, 136)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 17)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "数据库密码："
        '
        'txtlocapassword
        '
        Me.txtlocapassword.Location = New System.Drawing.Point(89, 128)
        Me.txtlocapassword.Name = "txtlocapassword"
        Me.txtlocapassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtlocapassword.Size = New System.Drawing.Size(112, 21)
        Me.txtlocapassword.TabIndex = 19
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(268, 59)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(56, 23)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "IP地址："
        Me.Label8.Visible = False
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(268, 88)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 23)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "数据库名："
        Me.Label6.Visible = False
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(268, 136)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 23)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "数据库密码："
        Me.Label5.Visible = False
        '
        'txtname1
        '
        Me.txtname1.Location = New System.Drawing.Point(354, 80)
        Me.txtname1.Name = "txtname1"
        Me.txtname1.Size = New System.Drawing.Size(112, 21)
        Me.txtname1.TabIndex = 13
        Me.txtname1.Visible = False
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(268, 112)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 23)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "登陆名："
        Me.Label7.Visible = False
        '
        'txtpassword
        '
        Me.txtpassword.Location = New System.Drawing.Point(354, 128)
        Me.txtpassword.Name = "txtpassword"
        Me.txtpassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtpassword.Size = New System.Drawing.Size(112, 21)
        Me.txtpassword.TabIndex = 15
        Me.txtpassword.Visible = False
        '
        'txtIP
        '
        Me.txtIP.Location = New System.Drawing.Point(354, 56)
        Me.txtIP.Name = "txtIP"
        Me.txtIP.Size = New System.Drawing.Size(112, 21)
        Me.txtIP.TabIndex = 14
        Me.txtIP.Text = "db.vendor.example"
        Me.txtIP.Visible = False
        '
        'txtname2
        '
        Me.txtname2.Location = New System.Drawing.Point(354, 104)
        Me.txtname2.Name = "txtname2"
        Me.txtname2.Size = New System.Drawing.Size(112, 21)
        Me.txtname2.TabIndex = 20
        Me.txtname2.Visible = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(0, 196)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(281, 15)
        Me.ProgressBar1.TabIndex = 25
        '
        'lblTips
        '
        Me.lblTips.AutoEllipsis = True
        Me.lblTips.AutoSize = True
        Me.lblTips.ForeColor = System.Drawing.Color.Red
        Me.lblTips.Location = New System.Drawing.Point(9, 214)
        Me.lblTips.Name = "lblTips"
        Me.lblTips.Size = New System.Drawing.Size(29, 12)
        Me.lblTips.TabIndex = 26
        Me.lblTips.Text = "提示"
        '
        'frmTongBu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(282, 262)
        Me.Controls.Add(Me.lblTips)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmTongBu"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "示例软件SQL Server同步（门诊，义齿软件通用）"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtlocaname1 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtlocaname2 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtlocapassword As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtname1 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtpassword As System.Windows.Forms.TextBox
    Friend WithEvents txtIP As System.Windows.Forms.TextBox
    Friend WithEvents txtname2 As System.Windows.Forms.TextBox
    Friend WithEvents btntake1 As System.Windows.Forms.Button
    Friend WithEvents btnOther As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents RdoMenzheng As System.Windows.Forms.RadioButton
    Friend WithEvents RdoYichi As System.Windows.Forms.RadioButton
    Friend WithEvents txtlocaIP As System.Windows.Forms.TextBox
    Friend WithEvents lblTips As System.Windows.Forms.Label

End Class
