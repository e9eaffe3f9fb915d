Partial Class frmPower
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.grpPower = New System.Windows.Forms.GroupBox
        Me.CheckBox98 = New System.Windows.Forms.CheckBox
        Me.CheckBox128 = New System.Windows.Forms.CheckBox
        Me.CheckBox127 = New System.Windows.Forms.CheckBox
        Me.CheckBox126 = New System.Windows.Forms.CheckBox
        Me.CheckBox125 = New System.Windows.Forms.CheckBox
        Me.CheckBox124 = New System.Windows.Forms.CheckBox
        Me.CheckBox123 = New System.Windows.Forms.CheckBox
        Me.CheckBox122 = New System.Windows.Forms.CheckBox
        Me.CheckBox121 = New System.Windows.Forms.CheckBox
        Me.CheckBox117 = New System.Windows.Forms.CheckBox
        Me.CheckBox116 = New System.Windows.Forms.CheckBox
        Me.CheckBox115 = New System.Windows.Forms.CheckBox
        Me.CheckBox114 = New System.Windows.Forms.CheckBox
        Me.CheckBox90 = New System.Windows.Forms.CheckBox
        Me.CheckBox93 = New System.Windows.Forms.CheckBox
        Me.CheckBox112 = New System.Windows.Forms.CheckBox
        Me.CheckBox113 = New System.Windows.Forms.CheckBox
        Me.CheckBox64 = New System.Windows.Forms.CheckBox
        Me.CheckBox111 = New System.Windows.Forms.CheckBox
        Me.CheckBox110 = New System.Windows.Forms.CheckBox
        Me.CheckBox109 = New System.Windows.Forms.CheckBox
        Me.CheckBox108 = New System.Windows.Forms.CheckBox
        Me.CheckBox107 = New System.Windows.Forms.CheckBox
        Me.CheckBox106 = New System.Windows.Forms.CheckBox
        Me.CheckBox105 = New System.Windows.Forms.CheckBox
        Me.CheckBox103 = New System.Windows.Forms.CheckBox
        Me.CheckBox5 = New System.Windows.Forms.CheckBox
        Me.CheckBox10 = New System.Windows.Forms.CheckBox
        Me.CheckBox15 = New System.Windows.Forms.CheckBox
        Me.CheckBox23 = New System.Windows.Forms.CheckBox
        Me.CheckBox34 = New System.Windows.Forms.CheckBox
        Me.CheckBox39 = New System.Windows.Forms.CheckBox
        Me.CheckBox40 = New System.Windows.Forms.CheckBox
        Me.CheckBox49 = New System.Windows.Forms.CheckBox
        Me.CheckBox55 = New System.Windows.Forms.CheckBox
        Me.CheckBox57 = New System.Windows.Forms.CheckBox
        Me.CheckBox58 = New System.Windows.Forms.CheckBox
        Me.CheckBox70 = New System.Windows.Forms.CheckBox
        Me.CheckBox81 = New System.Windows.Forms.CheckBox
        Me.CheckBox86 = New System.Windows.Forms.CheckBox
        Me.CheckBox119 = New System.Windows.Forms.CheckBox
        Me.CheckBox95 = New System.Windows.Forms.CheckBox
        Me.CheckBox104 = New System.Windows.Forms.CheckBox
        Me.CheckBox102 = New System.Windows.Forms.CheckBox
        Me.CheckBox101 = New System.Windows.Forms.CheckBox
        Me.CheckBox100 = New System.Windows.Forms.CheckBox
        Me.CheckBox99 = New System.Windows.Forms.CheckBox
        Me.CheckBox63 = New System.Windows.Forms.CheckBox
        Me.CheckBox60 = New System.Windows.Forms.CheckBox
        Me.CheckBox53 = New System.Windows.Forms.CheckBox
        Me.CheckBox8 = New System.Windows.Forms.CheckBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.CheckBox3 = New System.Windows.Forms.CheckBox
        Me.CheckBox4 = New System.Windows.Forms.CheckBox
        Me.CheckBox6 = New System.Windows.Forms.CheckBox
        Me.CheckBox7 = New System.Windows.Forms.CheckBox
        Me.CheckBox9 = New System.Windows.Forms.CheckBox
        Me.CheckBox11 = New System.Windows.Forms.CheckBox
        Me.CheckBox118 = New System.Windows.Forms.CheckBox
        Me.CheckBox13 = New System.Windows.Forms.CheckBox
        Me.CheckBox12 = New System.Windows.Forms.CheckBox
        Me.CheckBox14 = New System.Windows.Forms.CheckBox
        Me.CheckBox16 = New System.Windows.Forms.CheckBox
        Me.CheckBox17 = New System.Windows.Forms.CheckBox
        Me.CheckBox18 = New System.Windows.Forms.CheckBox
        Me.CheckBox19 = New System.Windows.Forms.CheckBox
        Me.CheckBox20 = New System.Windows.Forms.CheckBox
        Me.CheckBox21 = New System.Windows.Forms.CheckBox
        Me.CheckBox22 = New System.Windows.Forms.CheckBox
        Me.CheckBox24 = New System.Windows.Forms.CheckBox
        Me.CheckBox25 = New System.Windows.Forms.CheckBox
        Me.CheckBox26 = New System.Windows.Forms.CheckBox
        Me.CheckBox27 = New System.Windows.Forms.CheckBox
        Me.CheckBox28 = New System.Windows.Forms.CheckBox
        Me.CheckBox29 = New System.Windows.Forms.CheckBox
        Me.CheckBox30 = New System.Windows.Forms.CheckBox
        Me.CheckBox31 = New System.Windows.Forms.CheckBox
        Me.CheckBox32 = New System.Windows.Forms.CheckBox
        Me.CheckBox33 = New System.Windows.Forms.CheckBox
        Me.CheckBox35 = New System.Windows.Forms.CheckBox
        Me.CheckBox36 = New System.Windows.Forms.CheckBox
        Me.CheckBox37 = New System.Windows.Forms.CheckBox
        Me.CheckBox38 = New System.Windows.Forms.CheckBox
        Me.CheckBox41 = New System.Windows.Forms.CheckBox
        Me.CheckBox42 = New System.Windows.Forms.CheckBox
        Me.CheckBox43 = New System.Windows.Forms.CheckBox
        Me.CheckBox44 = New System.Windows.Forms.CheckBox
        Me.CheckBox45 = New System.Windows.Forms.CheckBox
        Me.CheckBox46 = New System.Windows.Forms.CheckBox
        Me.CheckBox47 = New System.Windows.Forms.CheckBox
        Me.CheckBox48 = New System.Windows.Forms.CheckBox
        Me.CheckBox50 = New System.Windows.Forms.CheckBox
        Me.CheckBox51 = New System.Windows.Forms.CheckBox
        Me.CheckBox52 = New System.Windows.Forms.CheckBox
        Me.CheckBox54 = New System.Windows.Forms.CheckBox
        Me.CheckBox56 = New System.Windows.Forms.CheckBox
        Me.CheckBox59 = New System.Windows.Forms.CheckBox
        Me.CheckBox61 = New System.Windows.Forms.CheckBox
        Me.CheckBox62 = New System.Windows.Forms.CheckBox
        Me.CheckBox65 = New System.Windows.Forms.CheckBox
        Me.CheckBox66 = New System.Windows.Forms.CheckBox
        Me.CheckBox68 = New System.Windows.Forms.CheckBox
        Me.CheckBox69 = New System.Windows.Forms.CheckBox
        Me.CheckBox67 = New System.Windows.Forms.CheckBox
        Me.CheckBox71 = New System.Windows.Forms.CheckBox
        Me.CheckBox72 = New System.Windows.Forms.CheckBox
        Me.CheckBox73 = New System.Windows.Forms.CheckBox
        Me.CheckBox74 = New System.Windows.Forms.CheckBox
        Me.CheckBox75 = New System.Windows.Forms.CheckBox
        Me.CheckBox76 = New System.Windows.Forms.CheckBox
        Me.CheckBox77 = New System.Windows.Forms.CheckBox
        Me.CheckBox78 = New System.Windows.Forms.CheckBox
        Me.CheckBox79 = New System.Windows.Forms.CheckBox
        Me.CheckBox80 = New System.Windows.Forms.CheckBox
        Me.CheckBox82 = New System.Windows.Forms.CheckBox
        Me.CheckBox83 = New System.Windows.Forms.CheckBox
        Me.CheckBox84 = New System.Windows.Forms.CheckBox
        Me.CheckBox85 = New System.Windows.Forms.CheckBox
        Me.CheckBox87 = New System.Windows.Forms.CheckBox
        Me.CheckBox120 = New System.Windows.Forms.CheckBox
        Me.CheckBox88 = New System.Windows.Forms.CheckBox
        Me.CheckBox89 = New System.Windows.Forms.CheckBox
        Me.CheckBox91 = New System.Windows.Forms.CheckBox
        Me.CheckBox92 = New System.Windows.Forms.CheckBox
        Me.CheckBox94 = New System.Windows.Forms.CheckBox
        Me.CheckBox96 = New System.Windows.Forms.CheckBox
        Me.CheckBox97 = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtUserCode = New System.Windows.Forms.TextBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.cmdClear = New System.Windows.Forms.Button
        Me.cboDept = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lstUser = New System.Windows.Forms.ListBox
        Me.ctmList = New System.Windows.Forms.ContextMenu
        Me.mnuClearPwd = New System.Windows.Forms.MenuItem
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lstDoc = New System.Windows.Forms.ListBox
        Me.txtWorkNum = New System.Windows.Forms.TextBox
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdDel = New System.Windows.Forms.Button
        Me.cmdSelectAll = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlLeft = New System.Windows.Forms.Panel
        Me.grpPower.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.pnlLeft.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdSave
        '
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSave.Location = New System.Drawing.Point(5, 539)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(97, 24)
        Me.cmdSave.TabIndex = 10
        Me.cmdSave.Text = "保存(&S)"
        '
        'cmdClose
        '
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdClose.Location = New System.Drawing.Point(108, 539)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(95, 24)
        Me.cmdClose.TabIndex = 9
        Me.cmdClose.Text = "关闭(&C)"
        '
        'grpPower
        '
        Me.grpPower.Controls.Add(Me.CheckBox98)
        Me.grpPower.Controls.Add(Me.CheckBox128)
        Me.grpPower.Controls.Add(Me.CheckBox127)
        Me.grpPower.Controls.Add(Me.CheckBox126)
        Me.grpPower.Controls.Add(Me.CheckBox125)
        Me.grpPower.Controls.Add(Me.CheckBox124)
        Me.grpPower.Controls.Add(Me.CheckBox123)
        Me.grpPower.Controls.Add(Me.CheckBox122)
        Me.grpPower.Controls.Add(Me.CheckBox121)
        Me.grpPower.Controls.Add(Me.CheckBox117)
        Me.grpPower.Controls.Add(Me.CheckBox116)
        Me.grpPower.Controls.Add(Me.CheckBox115)
        Me.grpPower.Controls.Add(Me.CheckBox114)
        Me.grpPower.Controls.Add(Me.CheckBox90)
        Me.grpPower.Controls.Add(Me.CheckBox93)
        Me.grpPower.Controls.Add(Me.CheckBox112)
        Me.grpPower.Controls.Add(Me.CheckBox113)
        Me.grpPower.Controls.Add(Me.CheckBox64)
        Me.grpPower.Controls.Add(Me.CheckBox111)
        Me.grpPower.Controls.Add(Me.CheckBox110)
        Me.grpPower.Controls.Add(Me.CheckBox109)
        Me.grpPower.Controls.Add(Me.CheckBox108)
        Me.grpPower.Controls.Add(Me.CheckBox107)
        Me.grpPower.Controls.Add(Me.CheckBox106)
        Me.grpPower.Controls.Add(Me.CheckBox105)
        Me.grpPower.Controls.Add(Me.CheckBox103)
        Me.grpPower.Controls.Add(Me.CheckBox5)
        Me.grpPower.Controls.Add(Me.CheckBox10)
        Me.grpPower.Controls.Add(Me.CheckBox15)
        Me.grpPower.Controls.Add(Me.CheckBox23)
        Me.grpPower.Controls.Add(Me.CheckBox34)
        Me.grpPower.Controls.Add(Me.CheckBox39)
        Me.grpPower.Controls.Add(Me.CheckBox40)
        Me.grpPower.Controls.Add(Me.CheckBox49)
        Me.grpPower.Controls.Add(Me.CheckBox55)
        Me.grpPower.Controls.Add(Me.CheckBox57)
        Me.grpPower.Controls.Add(Me.CheckBox58)
        Me.grpPower.Controls.Add(Me.CheckBox70)
        Me.grpPower.Controls.Add(Me.CheckBox81)
        Me.grpPower.Controls.Add(Me.CheckBox86)
        Me.grpPower.Controls.Add(Me.CheckBox119)
        Me.grpPower.Controls.Add(Me.CheckBox95)
        Me.grpPower.Controls.Add(Me.CheckBox104)
        Me.grpPower.Controls.Add(Me.CheckBox102)
        Me.grpPower.Controls.Add(Me.CheckBox101)
        Me.grpPower.Controls.Add(Me.CheckBox100)
        Me.grpPower.Controls.Add(Me.CheckBox99)
        Me.grpPower.Controls.Add(Me.CheckBox63)
        Me.grpPower.Controls.Add(Me.CheckBox60)
        Me.grpPower.Controls.Add(Me.CheckBox53)
        Me.grpPower.Controls.Add(Me.CheckBox8)
        Me.grpPower.Controls.Add(Me.CheckBox1)
        Me.grpPower.Controls.Add(Me.CheckBox2)
        Me.grpPower.Controls.Add(Me.CheckBox3)
        Me.grpPower.Controls.Add(Me.CheckBox4)
        Me.grpPower.Controls.Add(Me.CheckBox6)
        Me.grpPower.Controls.Add(Me.CheckBox7)
        Me.grpPower.Controls.Add(Me.CheckBox9)
        Me.grpPower.Controls.Add(Me.CheckBox11)
        Me.grpPower.Controls.Add(Me.CheckBox118)
        Me.grpPower.Controls.Add(Me.CheckBox13)
        Me.grpPower.Controls.Add(Me.CheckBox12)
        Me.grpPower.Controls.Add(Me.CheckBox14)
        Me.grpPower.Controls.Add(Me.CheckBox16)
        Me.grpPower.Controls.Add(Me.CheckBox17)
        Me.grpPower.Controls.Add(Me.CheckBox18)
        Me.grpPower.Controls.Add(Me.CheckBox19)
        Me.grpPower.Controls.Add(Me.CheckBox20)
        Me.grpPower.Controls.Add(Me.CheckBox21)
        Me.grpPower.Controls.Add(Me.CheckBox22)
        Me.grpPower.Controls.Add(Me.CheckBox24)
        Me.grpPower.Controls.Add(Me.CheckBox25)
        Me.grpPower.Controls.Add(Me.CheckBox26)
        Me.grpPower.Controls.Add(Me.CheckBox27)
        Me.grpPower.Controls.Add(Me.CheckBox28)
        Me.grpPower.Controls.Add(Me.CheckBox29)
        Me.grpPower.Controls.Add(Me.CheckBox30)
        Me.grpPower.Controls.Add(Me.CheckBox31)
        Me.grpPower.Controls.Add(Me.CheckBox32)
        Me.grpPower.Controls.Add(Me.CheckBox33)
        Me.grpPower.Controls.Add(Me.CheckBox35)
        Me.grpPower.Controls.Add(Me.CheckBox36)
        Me.grpPower.Controls.Add(Me.CheckBox37)
        Me.grpPower.Controls.Add(Me.CheckBox38)
        Me.grpPower.Controls.Add(Me.CheckBox41)
        Me.grpPower.Controls.Add(Me.CheckBox42)
        Me.grpPower.Controls.Add(Me.CheckBox43)
        Me.grpPower.Controls.Add(Me.CheckBox44)
        Me.grpPower.Controls.Add(Me.CheckBox45)
        Me.grpPower.Controls.Add(Me.CheckBox46)
        Me.grpPower.Controls.Add(Me.CheckBox47)
        Me.grpPower.Controls.Add(Me.CheckBox48)
        Me.grpPower.Controls.Add(Me.CheckBox50)
        Me.grpPower.Controls.Add(Me.CheckBox51)
        Me.grpPower.Controls.Add(Me.CheckBox52)
        Me.grpPower.Controls.Add(Me.CheckBox54)
        Me.grpPower.Controls.Add(Me.CheckBox56)
        Me.grpPower.Controls.Add(Me.CheckBox59)
        Me.grpPower.Controls.Add(Me.CheckBox61)
        Me.grpPower.Controls.Add(Me.CheckBox62)
        Me.grpPower.Controls.Add(Me.CheckBox65)
        Me.grpPower.Controls.Add(Me.CheckBox66)
        Me.grpPower.Controls.Add(Me.CheckBox68)
        Me.grpPower.Controls.Add(Me.CheckBox69)
        Me.grpPower.Controls.Add(Me.CheckBox67)
        Me.grpPower.Controls.Add(Me.CheckBox71)
        Me.grpPower.Controls.Add(Me.CheckBox72)
        Me.grpPower.Controls.Add(Me.CheckBox73)
        Me.grpPower.Controls.Add(Me.CheckBox74)
        Me.grpPower.Controls.Add(Me.CheckBox75)
        Me.grpPower.Controls.Add(Me.CheckBox76)
        Me.grpPower.Controls.Add(Me.CheckBox77)
        Me.grpPower.Controls.Add(Me.CheckBox78)
        Me.grpPower.Controls.Add(Me.CheckBox79)
        Me.grpPower.Controls.Add(Me.CheckBox80)
        Me.grpPower.Controls.Add(Me.CheckBox82)
        Me.grpPower.Controls.Add(Me.CheckBox83)
        Me.grpPower.Controls.Add(Me.CheckBox84)
        Me.grpPower.Controls.Add(Me.CheckBox85)
        Me.grpPower.Controls.Add(Me.CheckBox87)
        Me.grpPower.Controls.Add(Me.CheckBox120)
        Me.grpPower.Controls.Add(Me.CheckBox88)
        Me.grpPower.Controls.Add(Me.CheckBox89)
        Me.grpPower.Controls.Add(Me.CheckBox91)
        Me.grpPower.Controls.Add(Me.CheckBox92)
        Me.grpPower.Controls.Add(Me.CheckBox94)
        Me.grpPower.Controls.Add(Me.CheckBox96)
        Me.grpPower.Controls.Add(Me.CheckBox97)
        Me.grpPower.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpPower.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpPower.Location = New System.Drawing.Point(70, 0)
        Me.grpPower.Name = "grpPower"
        Me.grpPower.Size = New System.Drawing.Size(642, 585)
        Me.grpPower.TabIndex = 13
        Me.grpPower.TabStop = False
        Me.grpPower.Text = "权限"
        '
        'CheckBox98
        '
        Me.CheckBox98.AutoSize = True
        Me.CheckBox98.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox98.Location = New System.Drawing.Point(250, 244)
        Me.CheckBox98.Name = "CheckBox98"
        Me.CheckBox98.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox98.TabIndex = 35
        Me.CheckBox98.TabStop = False
        Me.CheckBox98.Text = "业务管理"
        '
        'CheckBox128
        '
        Me.CheckBox128.AutoSize = True
        Me.CheckBox128.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox128.Location = New System.Drawing.Point(499, 333)
        Me.CheckBox128.Name = "CheckBox128"
        Me.CheckBox128.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox128.TabIndex = 34
        Me.CheckBox128.TabStop = False
        Me.CheckBox128.Text = "订单流程"
        '
        'CheckBox127
        '
        Me.CheckBox127.AutoSize = True
        Me.CheckBox127.Location = New System.Drawing.Point(494, 110)
        Me.CheckBox127.Name = "CheckBox127"
        Me.CheckBox127.Size = New System.Drawing.Size(72, 16)
        Me.CheckBox127.TabIndex = 33
        Me.CheckBox127.Text = "费用审核"
        Me.CheckBox127.UseVisualStyleBackColor = True
        '
        'CheckBox126
        '
        Me.CheckBox126.AutoSize = True
        Me.CheckBox126.Location = New System.Drawing.Point(415, 110)
        Me.CheckBox126.Name = "CheckBox126"
        Me.CheckBox126.Size = New System.Drawing.Size(72, 16)
        Me.CheckBox126.TabIndex = 32
        Me.CheckBox126.Text = "资讯发布"
        Me.CheckBox126.UseVisualStyleBackColor = True
        '
        'CheckBox125
        '
        Me.CheckBox125.AutoSize = True
        Me.CheckBox125.Location = New System.Drawing.Point(336, 111)
        Me.CheckBox125.Name = "CheckBox125"
        Me.CheckBox125.Size = New System.Drawing.Size(72, 16)
        Me.CheckBox125.TabIndex = 31
        Me.CheckBox125.Text = "订单评价"
        Me.CheckBox125.UseVisualStyleBackColor = True
        '
        'CheckBox124
        '
        Me.CheckBox124.AutoSize = True
        Me.CheckBox124.Location = New System.Drawing.Point(250, 111)
        Me.CheckBox124.Name = "CheckBox124"
        Me.CheckBox124.Size = New System.Drawing.Size(72, 16)
        Me.CheckBox124.TabIndex = 30
        Me.CheckBox124.Text = "订单接收"
        Me.CheckBox124.UseVisualStyleBackColor = True
        '
        'CheckBox123
        '
        Me.CheckBox123.AutoSize = True
        Me.CheckBox123.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox123.Location = New System.Drawing.Point(170, 110)
        Me.CheckBox123.Name = "CheckBox123"
        Me.CheckBox123.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox123.TabIndex = 29
        Me.CheckBox123.TabStop = False
        Me.CheckBox123.Text = "退模权限"
        '
        'CheckBox122
        '
        Me.CheckBox122.AutoSize = True
        Me.CheckBox122.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox122.Location = New System.Drawing.Point(92, 110)
        Me.CheckBox122.Name = "CheckBox122"
        Me.CheckBox122.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox122.TabIndex = 28
        Me.CheckBox122.TabStop = False
        Me.CheckBox122.Text = "订单新建"
        '
        'CheckBox121
        '
        Me.CheckBox121.AutoSize = True
        Me.CheckBox121.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox121.Location = New System.Drawing.Point(339, 510)
        Me.CheckBox121.Name = "CheckBox121"
        Me.CheckBox121.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox121.TabIndex = 27
        Me.CheckBox121.TabStop = False
        Me.CheckBox121.Text = "查询限制"
        '
        'CheckBox117
        '
        Me.CheckBox117.AutoSize = True
        Me.CheckBox117.Location = New System.Drawing.Point(337, 334)
        Me.CheckBox117.Name = "CheckBox117"
        Me.CheckBox117.Size = New System.Drawing.Size(72, 16)
        Me.CheckBox117.TabIndex = 26
        Me.CheckBox117.Text = "流程打印"
        Me.CheckBox117.UseVisualStyleBackColor = True
        '
        'CheckBox116
        '
        Me.CheckBox116.AutoSize = True
        Me.CheckBox116.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox116.Location = New System.Drawing.Point(494, 64)
        Me.CheckBox116.Name = "CheckBox116"
        Me.CheckBox116.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox116.TabIndex = 25
        Me.CheckBox116.TabStop = False
        Me.CheckBox116.Text = "产品免费"
        Me.ToolTip1.SetToolTip(Me.CheckBox116, "是否有指定产品免费的权限")
        '
        'CheckBox115
        '
        Me.CheckBox115.AutoSize = True
        Me.CheckBox115.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox115.Location = New System.Drawing.Point(415, 163)
        Me.CheckBox115.Name = "CheckBox115"
        Me.CheckBox115.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox115.TabIndex = 24
        Me.CheckBox115.TabStop = False
        Me.CheckBox115.Text = "质检内容"
        '
        'CheckBox114
        '
        Me.CheckBox114.AutoSize = True
        Me.CheckBox114.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox114.Location = New System.Drawing.Point(336, 163)
        Me.CheckBox114.Name = "CheckBox114"
        Me.CheckBox114.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox114.TabIndex = 23
        Me.CheckBox114.TabStop = False
        Me.CheckBox114.Text = "质检产品"
        '
        'CheckBox90
        '
        Me.CheckBox90.AutoSize = True
        Me.CheckBox90.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox90.Location = New System.Drawing.Point(92, 163)
        Me.CheckBox90.Name = "CheckBox90"
        Me.CheckBox90.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox90.TabIndex = 0
        Me.CheckBox90.TabStop = False
        Me.CheckBox90.Text = "领料剩余"
        '
        'CheckBox93
        '
        Me.CheckBox93.AutoSize = True
        Me.CheckBox93.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox93.Location = New System.Drawing.Point(12, 163)
        Me.CheckBox93.Name = "CheckBox93"
        Me.CheckBox93.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox93.TabIndex = 0
        Me.CheckBox93.TabStop = False
        Me.CheckBox93.Text = "贵重材料"
        '
        'CheckBox112
        '
        Me.CheckBox112.AutoSize = True
        Me.CheckBox112.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox112.Location = New System.Drawing.Point(415, 415)
        Me.CheckBox112.Name = "CheckBox112"
        Me.CheckBox112.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox112.TabIndex = 22
        Me.CheckBox112.TabStop = False
        Me.CheckBox112.Text = "外返明细"
        '
        'CheckBox113
        '
        Me.CheckBox113.AutoSize = True
        Me.CheckBox113.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox113.Location = New System.Drawing.Point(336, 415)
        Me.CheckBox113.Name = "CheckBox113"
        Me.CheckBox113.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox113.TabIndex = 21
        Me.CheckBox113.TabStop = False
        Me.CheckBox113.Text = "内返明细"
        '
        'CheckBox64
        '
        Me.CheckBox64.AutoSize = True
        Me.CheckBox64.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox64.Location = New System.Drawing.Point(494, 415)
        Me.CheckBox64.Name = "CheckBox64"
        Me.CheckBox64.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox64.TabIndex = 4
        Me.CheckBox64.TabStop = False
        Me.CheckBox64.Text = "凭证管理"
        '
        'CheckBox111
        '
        Me.CheckBox111.AutoSize = True
        Me.CheckBox111.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox111.Location = New System.Drawing.Point(494, 41)
        Me.CheckBox111.Name = "CheckBox111"
        Me.CheckBox111.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox111.TabIndex = 20
        Me.CheckBox111.TabStop = False
        Me.CheckBox111.Text = "订单发货"
        '
        'CheckBox110
        '
        Me.CheckBox110.AutoSize = True
        Me.CheckBox110.Location = New System.Drawing.Point(336, 301)
        Me.CheckBox110.Name = "CheckBox110"
        Me.CheckBox110.Size = New System.Drawing.Size(72, 16)
        Me.CheckBox110.TabIndex = 19
        Me.CheckBox110.Text = "员工制卡"
        Me.CheckBox110.UseVisualStyleBackColor = True
        '
        'CheckBox109
        '
        Me.CheckBox109.AutoSize = True
        Me.CheckBox109.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox109.Location = New System.Drawing.Point(494, 16)
        Me.CheckBox109.Name = "CheckBox109"
        Me.CheckBox109.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox109.TabIndex = 18
        Me.CheckBox109.TabStop = False
        Me.CheckBox109.Text = "卡片指定"
        '
        'CheckBox108
        '
        Me.CheckBox108.AutoSize = True
        Me.CheckBox108.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox108.Location = New System.Drawing.Point(336, 482)
        Me.CheckBox108.Name = "CheckBox108"
        Me.CheckBox108.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox108.TabIndex = 17
        Me.CheckBox108.TabStop = False
        Me.CheckBox108.Text = "单据设置"
        '
        'CheckBox107
        '
        Me.CheckBox107.AutoSize = True
        Me.CheckBox107.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox107.Location = New System.Drawing.Point(416, 333)
        Me.CheckBox107.Name = "CheckBox107"
        Me.CheckBox107.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox107.TabIndex = 16
        Me.CheckBox107.TabStop = False
        Me.CheckBox107.Text = "发货查询"
        '
        'CheckBox106
        '
        Me.CheckBox106.AutoSize = True
        Me.CheckBox106.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox106.Location = New System.Drawing.Point(415, 301)
        Me.CheckBox106.Name = "CheckBox106"
        Me.CheckBox106.Size = New System.Drawing.Size(102, 17)
        Me.CheckBox106.TabIndex = 15
        Me.CheckBox106.TabStop = False
        Me.CheckBox106.Text = "医院显示编码"
        Me.ToolTip1.SetToolTip(Me.CheckBox106, "质检发货界面、流程扫描界面、内返界面、内/外返统计界面医院用编码显示")
        '
        'CheckBox105
        '
        Me.CheckBox105.AutoSize = True
        Me.CheckBox105.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox105.Location = New System.Drawing.Point(494, 391)
        Me.CheckBox105.Name = "CheckBox105"
        Me.CheckBox105.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox105.TabIndex = 13
        Me.CheckBox105.TabStop = False
        Me.CheckBox105.Text = "点数设置"
        '
        'CheckBox103
        '
        Me.CheckBox103.AutoSize = True
        Me.CheckBox103.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox103.Location = New System.Drawing.Point(336, 441)
        Me.CheckBox103.Name = "CheckBox103"
        Me.CheckBox103.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox103.TabIndex = 11
        Me.CheckBox103.TabStop = False
        Me.CheckBox103.Text = "业务监控"
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox5.Location = New System.Drawing.Point(336, 17)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox5.TabIndex = 0
        Me.CheckBox5.TabStop = False
        Me.CheckBox5.Text = "发货提醒"
        '
        'CheckBox10
        '
        Me.CheckBox10.AutoSize = True
        Me.CheckBox10.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox10.Location = New System.Drawing.Point(172, 186)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox10.TabIndex = 0
        Me.CheckBox10.TabStop = False
        Me.CheckBox10.Text = "审批发货"
        '
        'CheckBox15
        '
        Me.CheckBox15.AutoSize = True
        Me.CheckBox15.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox15.Location = New System.Drawing.Point(250, 163)
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox15.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox15.TabIndex = 0
        Me.CheckBox15.TabStop = False
        Me.CheckBox15.Text = "领料审批"
        '
        'CheckBox23
        '
        Me.CheckBox23.AutoSize = True
        Me.CheckBox23.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox23.Location = New System.Drawing.Point(503, 335)
        Me.CheckBox23.Name = "CheckBox23"
        Me.CheckBox23.Size = New System.Drawing.Size(66, 17)
        Me.CheckBox23.TabIndex = 0
        Me.CheckBox23.TabStop = False
        Me.CheckBox23.Text = "新查询"
        Me.CheckBox23.Visible = False
        '
        'CheckBox34
        '
        Me.CheckBox34.AutoSize = True
        Me.CheckBox34.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox34.Location = New System.Drawing.Point(336, 391)
        Me.CheckBox34.Name = "CheckBox34"
        Me.CheckBox34.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox34.TabIndex = 0
        Me.CheckBox34.TabStop = False
        Me.CheckBox34.Text = "工资查看"
        '
        'CheckBox39
        '
        Me.CheckBox39.AutoSize = True
        Me.CheckBox39.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox39.Location = New System.Drawing.Point(336, 41)
        Me.CheckBox39.Name = "CheckBox39"
        Me.CheckBox39.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox39.TabIndex = 0
        Me.CheckBox39.TabStop = False
        Me.CheckBox39.Text = "发货修改"
        '
        'CheckBox40
        '
        Me.CheckBox40.AutoSize = True
        Me.CheckBox40.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox40.Location = New System.Drawing.Point(336, 64)
        Me.CheckBox40.Name = "CheckBox40"
        Me.CheckBox40.Size = New System.Drawing.Size(72, 17)
        Me.CheckBox40.TabIndex = 0
        Me.CheckBox40.TabStop = False
        Me.CheckBox40.Text = "订单Log"
        '
        'CheckBox49
        '
        Me.CheckBox49.AutoSize = True
        Me.CheckBox49.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox49.Location = New System.Drawing.Point(92, 546)
        Me.CheckBox49.Name = "CheckBox49"
        Me.CheckBox49.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox49.TabIndex = 0
        Me.CheckBox49.TabStop = False
        Me.CheckBox49.Text = "数据还原"
        Me.CheckBox49.Visible = False
        '
        'CheckBox55
        '
        Me.CheckBox55.AutoSize = True
        Me.CheckBox55.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox55.Location = New System.Drawing.Point(336, 276)
        Me.CheckBox55.Name = "CheckBox55"
        Me.CheckBox55.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox55.TabIndex = 0
        Me.CheckBox55.TabStop = False
        Me.CheckBox55.Text = "宿舍管理"
        '
        'CheckBox57
        '
        Me.CheckBox57.AutoSize = True
        Me.CheckBox57.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox57.Location = New System.Drawing.Point(494, 87)
        Me.CheckBox57.Name = "CheckBox57"
        Me.CheckBox57.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox57.TabIndex = 0
        Me.CheckBox57.TabStop = False
        Me.CheckBox57.Text = "外返分析"
        '
        'CheckBox58
        '
        Me.CheckBox58.AutoSize = True
        Me.CheckBox58.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox58.Location = New System.Drawing.Point(250, 141)
        Me.CheckBox58.Name = "CheckBox58"
        Me.CheckBox58.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox58.TabIndex = 1
        Me.CheckBox58.TabStop = False
        Me.CheckBox58.Text = "延期待问"
        '
        'CheckBox70
        '
        Me.CheckBox70.AutoSize = True
        Me.CheckBox70.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox70.Location = New System.Drawing.Point(494, 221)
        Me.CheckBox70.Name = "CheckBox70"
        Me.CheckBox70.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox70.TabIndex = 0
        Me.CheckBox70.TabStop = False
        Me.CheckBox70.Text = "外送订单"
        '
        'CheckBox81
        '
        Me.CheckBox81.AutoSize = True
        Me.CheckBox81.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox81.Location = New System.Drawing.Point(415, 141)
        Me.CheckBox81.Name = "CheckBox81"
        Me.CheckBox81.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox81.TabIndex = 1
        Me.CheckBox81.TabStop = False
        Me.CheckBox81.Text = "出厂质检"
        '
        'CheckBox86
        '
        Me.CheckBox86.AutoSize = True
        Me.CheckBox86.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox86.Location = New System.Drawing.Point(336, 356)
        Me.CheckBox86.Name = "CheckBox86"
        Me.CheckBox86.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox86.TabIndex = 0
        Me.CheckBox86.TabStop = False
        Me.CheckBox86.Text = "打印表格"
        '
        'CheckBox119
        '
        Me.CheckBox119.AutoSize = True
        Me.CheckBox119.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox119.Location = New System.Drawing.Point(12, 110)
        Me.CheckBox119.Name = "CheckBox119"
        Me.CheckBox119.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox119.TabIndex = 0
        Me.CheckBox119.TabStop = False
        Me.CheckBox119.Text = "视频拍照"
        '
        'CheckBox95
        '
        Me.CheckBox95.AutoSize = True
        Me.CheckBox95.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox95.Location = New System.Drawing.Point(493, 187)
        Me.CheckBox95.Name = "CheckBox95"
        Me.CheckBox95.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox95.TabIndex = 0
        Me.CheckBox95.TabStop = False
        Me.CheckBox95.Text = "成品发货"
        '
        'CheckBox104
        '
        Me.CheckBox104.AutoSize = True
        Me.CheckBox104.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox104.Location = New System.Drawing.Point(12, 356)
        Me.CheckBox104.Name = "CheckBox104"
        Me.CheckBox104.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox104.TabIndex = 12
        Me.CheckBox104.TabStop = False
        Me.CheckBox104.Text = "产量变化"
        '
        'CheckBox102
        '
        Me.CheckBox102.AutoSize = True
        Me.CheckBox102.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox102.Location = New System.Drawing.Point(250, 441)
        Me.CheckBox102.Name = "CheckBox102"
        Me.CheckBox102.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox102.TabIndex = 10
        Me.CheckBox102.TabStop = False
        Me.CheckBox102.Text = "业务汇总"
        '
        'CheckBox101
        '
        Me.CheckBox101.AutoSize = True
        Me.CheckBox101.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox101.Location = New System.Drawing.Point(250, 482)
        Me.CheckBox101.Name = "CheckBox101"
        Me.CheckBox101.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox101.TabIndex = 9
        Me.CheckBox101.TabStop = False
        Me.CheckBox101.Text = "报表设置"
        '
        'CheckBox100
        '
        Me.CheckBox100.AutoSize = True
        Me.CheckBox100.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox100.Location = New System.Drawing.Point(415, 441)
        Me.CheckBox100.Name = "CheckBox100"
        Me.CheckBox100.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox100.TabIndex = 8
        Me.CheckBox100.TabStop = False
        Me.CheckBox100.Text = "个人产量"
        '
        'CheckBox99
        '
        Me.CheckBox99.AutoSize = True
        Me.CheckBox99.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox99.Location = New System.Drawing.Point(172, 441)
        Me.CheckBox99.Name = "CheckBox99"
        Me.CheckBox99.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox99.TabIndex = 7
        Me.CheckBox99.TabStop = False
        Me.CheckBox99.Text = "部门定义"
        '
        'CheckBox63
        '
        Me.CheckBox63.AutoSize = True
        Me.CheckBox63.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox63.Location = New System.Drawing.Point(92, 87)
        Me.CheckBox63.Name = "CheckBox63"
        Me.CheckBox63.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox63.TabIndex = 3
        Me.CheckBox63.TabStop = False
        Me.CheckBox63.Text = "网络订单"
        '
        'CheckBox60
        '
        Me.CheckBox60.AutoSize = True
        Me.CheckBox60.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox60.Location = New System.Drawing.Point(494, 163)
        Me.CheckBox60.Name = "CheckBox60"
        Me.CheckBox60.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox60.TabIndex = 2
        Me.CheckBox60.TabStop = False
        Me.CheckBox60.Text = "内部返工"
        '
        'CheckBox53
        '
        Me.CheckBox53.AutoSize = True
        Me.CheckBox53.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox53.Location = New System.Drawing.Point(415, 41)
        Me.CheckBox53.Name = "CheckBox53"
        Me.CheckBox53.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox53.TabIndex = 1
        Me.CheckBox53.TabStop = False
        Me.CheckBox53.Text = "价格修改"
        '
        'CheckBox8
        '
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox8.Location = New System.Drawing.Point(415, 482)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox8.TabIndex = 0
        Me.CheckBox8.TabStop = False
        Me.CheckBox8.Text = "自定导出"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox1.Location = New System.Drawing.Point(12, 17)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox1.TabIndex = 0
        Me.CheckBox1.TabStop = False
        Me.CheckBox1.Text = "订单录入"
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox2.Location = New System.Drawing.Point(92, 17)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox2.TabIndex = 0
        Me.CheckBox2.TabStop = False
        Me.CheckBox2.Text = "产品设置"
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox3.Location = New System.Drawing.Point(172, 17)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox3.TabIndex = 0
        Me.CheckBox3.TabStop = False
        Me.CheckBox3.Text = "产品定义"
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox4.Location = New System.Drawing.Point(250, 17)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox4.TabIndex = 0
        Me.CheckBox4.TabStop = False
        Me.CheckBox4.Text = "颜色定义"
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox6.Location = New System.Drawing.Point(92, 186)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox6.TabIndex = 0
        Me.CheckBox6.TabStop = False
        Me.CheckBox6.Text = "生产排班"
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox7.Location = New System.Drawing.Point(494, 141)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox7.TabIndex = 0
        Me.CheckBox7.TabStop = False
        Me.CheckBox7.Text = "待问提醒"
        '
        'CheckBox9
        '
        Me.CheckBox9.AutoSize = True
        Me.CheckBox9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox9.Location = New System.Drawing.Point(92, 141)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox9.TabIndex = 0
        Me.CheckBox9.TabStop = False
        Me.CheckBox9.Text = "入厂质检"
        '
        'CheckBox11
        '
        Me.CheckBox11.AutoSize = True
        Me.CheckBox11.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox11.Location = New System.Drawing.Point(92, 244)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox11.TabIndex = 0
        Me.CheckBox11.TabStop = False
        Me.CheckBox11.Text = "订单返回"
        '
        'CheckBox118
        '
        Me.CheckBox118.AutoSize = True
        Me.CheckBox118.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox118.Location = New System.Drawing.Point(172, 244)
        Me.CheckBox118.Name = "CheckBox118"
        Me.CheckBox118.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox118.TabIndex = 0
        Me.CheckBox118.TabStop = False
        Me.CheckBox118.Text = "产品分解"
        '
        'CheckBox13
        '
        Me.CheckBox13.AutoSize = True
        Me.CheckBox13.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox13.Location = New System.Drawing.Point(172, 221)
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox13.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox13.TabIndex = 0
        Me.CheckBox13.TabStop = False
        Me.CheckBox13.Text = "合作单位"
        '
        'CheckBox12
        '
        Me.CheckBox12.AutoSize = True
        Me.CheckBox12.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox12.Location = New System.Drawing.Point(12, 221)
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox12.TabIndex = 0
        Me.CheckBox12.TabStop = False
        Me.CheckBox12.Text = "医院查看"
        '
        'CheckBox14
        '
        Me.CheckBox14.AutoSize = True
        Me.CheckBox14.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox14.Location = New System.Drawing.Point(172, 163)
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox14.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox14.TabIndex = 0
        Me.CheckBox14.TabStop = False
        Me.CheckBox14.Text = "领料申请"
        '
        'CheckBox16
        '
        Me.CheckBox16.AutoSize = True
        Me.CheckBox16.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox16.Location = New System.Drawing.Point(12, 276)
        Me.CheckBox16.Name = "CheckBox16"
        Me.CheckBox16.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox16.TabIndex = 0
        Me.CheckBox16.TabStop = False
        Me.CheckBox16.Text = "员工录入"
        '
        'CheckBox17
        '
        Me.CheckBox17.AutoSize = True
        Me.CheckBox17.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox17.Location = New System.Drawing.Point(92, 276)
        Me.CheckBox17.Name = "CheckBox17"
        Me.CheckBox17.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox17.TabIndex = 0
        Me.CheckBox17.TabStop = False
        Me.CheckBox17.Text = "权限分配"
        '
        'CheckBox18
        '
        Me.CheckBox18.AutoSize = True
        Me.CheckBox18.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox18.Location = New System.Drawing.Point(172, 276)
        Me.CheckBox18.Name = "CheckBox18"
        Me.CheckBox18.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox18.TabIndex = 0
        Me.CheckBox18.TabStop = False
        Me.CheckBox18.Text = "使用记录"
        '
        'CheckBox19
        '
        Me.CheckBox19.AutoSize = True
        Me.CheckBox19.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox19.Location = New System.Drawing.Point(12, 333)
        Me.CheckBox19.Name = "CheckBox19"
        Me.CheckBox19.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox19.TabIndex = 0
        Me.CheckBox19.TabStop = False
        Me.CheckBox19.Text = "订单统计"
        '
        'CheckBox20
        '
        Me.CheckBox20.AutoSize = True
        Me.CheckBox20.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox20.Location = New System.Drawing.Point(92, 333)
        Me.CheckBox20.Name = "CheckBox20"
        Me.CheckBox20.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox20.TabIndex = 0
        Me.CheckBox20.TabStop = False
        Me.CheckBox20.Text = "统计查询"
        '
        'CheckBox21
        '
        Me.CheckBox21.AutoSize = True
        Me.CheckBox21.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox21.Location = New System.Drawing.Point(172, 333)
        Me.CheckBox21.Name = "CheckBox21"
        Me.CheckBox21.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox21.TabIndex = 0
        Me.CheckBox21.TabStop = False
        Me.CheckBox21.Text = "入检查询"
        '
        'CheckBox22
        '
        Me.CheckBox22.AutoSize = True
        Me.CheckBox22.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox22.Location = New System.Drawing.Point(250, 333)
        Me.CheckBox22.Name = "CheckBox22"
        Me.CheckBox22.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox22.TabIndex = 0
        Me.CheckBox22.TabStop = False
        Me.CheckBox22.Text = "消毒查询"
        '
        'CheckBox24
        '
        Me.CheckBox24.AutoSize = True
        Me.CheckBox24.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox24.Location = New System.Drawing.Point(12, 391)
        Me.CheckBox24.Name = "CheckBox24"
        Me.CheckBox24.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox24.TabIndex = 0
        Me.CheckBox24.TabStop = False
        Me.CheckBox24.Text = "工资计算"
        '
        'CheckBox25
        '
        Me.CheckBox25.AutoSize = True
        Me.CheckBox25.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox25.Location = New System.Drawing.Point(92, 391)
        Me.CheckBox25.Name = "CheckBox25"
        Me.CheckBox25.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox25.TabIndex = 0
        Me.CheckBox25.TabStop = False
        Me.CheckBox25.Text = "工资发放"
        '
        'CheckBox26
        '
        Me.CheckBox26.AutoSize = True
        Me.CheckBox26.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox26.Location = New System.Drawing.Point(172, 391)
        Me.CheckBox26.Name = "CheckBox26"
        Me.CheckBox26.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox26.TabIndex = 0
        Me.CheckBox26.TabStop = False
        Me.CheckBox26.Text = "工序定义"
        '
        'CheckBox27
        '
        Me.CheckBox27.AutoSize = True
        Me.CheckBox27.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox27.Location = New System.Drawing.Point(92, 482)
        Me.CheckBox27.Name = "CheckBox27"
        Me.CheckBox27.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox27.TabIndex = 0
        Me.CheckBox27.TabStop = False
        Me.CheckBox27.Text = "本机设置"
        '
        'CheckBox28
        '
        Me.CheckBox28.AutoSize = True
        Me.CheckBox28.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox28.Location = New System.Drawing.Point(12, 41)
        Me.CheckBox28.Name = "CheckBox28"
        Me.CheckBox28.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox28.TabIndex = 0
        Me.CheckBox28.TabStop = False
        Me.CheckBox28.Text = "返工录入"
        '
        'CheckBox29
        '
        Me.CheckBox29.AutoSize = True
        Me.CheckBox29.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox29.Location = New System.Drawing.Point(415, 17)
        Me.CheckBox29.Name = "CheckBox29"
        Me.CheckBox29.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox29.TabIndex = 0
        Me.CheckBox29.TabStop = False
        Me.CheckBox29.Text = "订单价格"
        '
        'CheckBox30
        '
        Me.CheckBox30.AutoSize = True
        Me.CheckBox30.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox30.Location = New System.Drawing.Point(250, 221)
        Me.CheckBox30.Name = "CheckBox30"
        Me.CheckBox30.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox30.TabIndex = 0
        Me.CheckBox30.TabStop = False
        Me.CheckBox30.Text = "会员管理"
        '
        'CheckBox31
        '
        Me.CheckBox31.AutoSize = True
        Me.CheckBox31.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox31.Location = New System.Drawing.Point(12, 244)
        Me.CheckBox31.Name = "CheckBox31"
        Me.CheckBox31.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox31.TabIndex = 0
        Me.CheckBox31.TabStop = False
        Me.CheckBox31.Text = "医院删除"
        '
        'CheckBox32
        '
        Me.CheckBox32.AutoSize = True
        Me.CheckBox32.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox32.Location = New System.Drawing.Point(250, 391)
        Me.CheckBox32.Name = "CheckBox32"
        Me.CheckBox32.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox32.TabIndex = 0
        Me.CheckBox32.TabStop = False
        Me.CheckBox32.Text = "算工作量"
        '
        'CheckBox33
        '
        Me.CheckBox33.AutoSize = True
        Me.CheckBox33.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox33.Location = New System.Drawing.Point(172, 482)
        Me.CheckBox33.Name = "CheckBox33"
        Me.CheckBox33.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox33.TabIndex = 0
        Me.CheckBox33.TabStop = False
        Me.CheckBox33.Text = "系统设置"
        '
        'CheckBox35
        '
        Me.CheckBox35.AutoSize = True
        Me.CheckBox35.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox35.Location = New System.Drawing.Point(415, 391)
        Me.CheckBox35.Name = "CheckBox35"
        Me.CheckBox35.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox35.TabIndex = 0
        Me.CheckBox35.TabStop = False
        Me.CheckBox35.Text = "业务合算"
        '
        'CheckBox36
        '
        Me.CheckBox36.AutoSize = True
        Me.CheckBox36.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox36.Location = New System.Drawing.Point(92, 41)
        Me.CheckBox36.Name = "CheckBox36"
        Me.CheckBox36.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox36.TabIndex = 0
        Me.CheckBox36.TabStop = False
        Me.CheckBox36.Text = "删除订单"
        '
        'CheckBox37
        '
        Me.CheckBox37.AutoSize = True
        Me.CheckBox37.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox37.Location = New System.Drawing.Point(172, 41)
        Me.CheckBox37.Name = "CheckBox37"
        Me.CheckBox37.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox37.TabIndex = 0
        Me.CheckBox37.TabStop = False
        Me.CheckBox37.Text = "订单交货"
        '
        'CheckBox38
        '
        Me.CheckBox38.AutoSize = True
        Me.CheckBox38.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox38.Location = New System.Drawing.Point(12, 510)
        Me.CheckBox38.Name = "CheckBox38"
        Me.CheckBox38.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox38.TabIndex = 0
        Me.CheckBox38.TabStop = False
        Me.CheckBox38.Text = "原因定义"
        '
        'CheckBox41
        '
        Me.CheckBox41.AutoSize = True
        Me.CheckBox41.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox41.Location = New System.Drawing.Point(12, 416)
        Me.CheckBox41.Name = "CheckBox41"
        Me.CheckBox41.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox41.TabIndex = 0
        Me.CheckBox41.TabStop = False
        Me.CheckBox41.Text = "流程监控"
        '
        'CheckBox42
        '
        Me.CheckBox42.AutoSize = True
        Me.CheckBox42.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox42.Location = New System.Drawing.Point(92, 416)
        Me.CheckBox42.Name = "CheckBox42"
        Me.CheckBox42.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox42.TabIndex = 0
        Me.CheckBox42.TabStop = False
        Me.CheckBox42.Text = "生产进度"
        '
        'CheckBox43
        '
        Me.CheckBox43.AutoSize = True
        Me.CheckBox43.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox43.Location = New System.Drawing.Point(92, 441)
        Me.CheckBox43.Name = "CheckBox43"
        Me.CheckBox43.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox43.TabIndex = 0
        Me.CheckBox43.TabStop = False
        Me.CheckBox43.Text = "流程统计"
        '
        'CheckBox44
        '
        Me.CheckBox44.AutoSize = True
        Me.CheckBox44.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox44.Location = New System.Drawing.Point(250, 416)
        Me.CheckBox44.Name = "CheckBox44"
        Me.CheckBox44.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox44.TabIndex = 0
        Me.CheckBox44.TabStop = False
        Me.CheckBox44.Text = "外返汇总"
        '
        'CheckBox45
        '
        Me.CheckBox45.AutoSize = True
        Me.CheckBox45.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox45.Location = New System.Drawing.Point(172, 141)
        Me.CheckBox45.Name = "CheckBox45"
        Me.CheckBox45.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox45.TabIndex = 0
        Me.CheckBox45.TabStop = False
        Me.CheckBox45.Text = "制作流程"
        '
        'CheckBox46
        '
        Me.CheckBox46.AutoSize = True
        Me.CheckBox46.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox46.Location = New System.Drawing.Point(12, 64)
        Me.CheckBox46.Name = "CheckBox46"
        Me.CheckBox46.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox46.TabIndex = 0
        Me.CheckBox46.TabStop = False
        Me.CheckBox46.Text = "义齿材料"
        '
        'CheckBox47
        '
        Me.CheckBox47.AutoSize = True
        Me.CheckBox47.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox47.Location = New System.Drawing.Point(91, 510)
        Me.CheckBox47.Name = "CheckBox47"
        Me.CheckBox47.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox47.TabIndex = 0
        Me.CheckBox47.TabStop = False
        Me.CheckBox47.Text = "产品限制"
        '
        'CheckBox48
        '
        Me.CheckBox48.AutoSize = True
        Me.CheckBox48.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox48.Location = New System.Drawing.Point(12, 546)
        Me.CheckBox48.Name = "CheckBox48"
        Me.CheckBox48.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox48.TabIndex = 0
        Me.CheckBox48.TabStop = False
        Me.CheckBox48.Text = "数据备份"
        Me.CheckBox48.Visible = False
        '
        'CheckBox50
        '
        Me.CheckBox50.AutoSize = True
        Me.CheckBox50.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox50.Location = New System.Drawing.Point(92, 64)
        Me.CheckBox50.Name = "CheckBox50"
        Me.CheckBox50.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox50.TabIndex = 0
        Me.CheckBox50.TabStop = False
        Me.CheckBox50.Text = "质检发货"
        '
        'CheckBox51
        '
        Me.CheckBox51.AutoSize = True
        Me.CheckBox51.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox51.Location = New System.Drawing.Point(172, 64)
        Me.CheckBox51.Name = "CheckBox51"
        Me.CheckBox51.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox51.TabIndex = 0
        Me.CheckBox51.TabStop = False
        Me.CheckBox51.Text = "外单产品"
        '
        'CheckBox52
        '
        Me.CheckBox52.AutoSize = True
        Me.CheckBox52.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox52.Location = New System.Drawing.Point(250, 510)
        Me.CheckBox52.Name = "CheckBox52"
        Me.CheckBox52.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox52.TabIndex = 0
        Me.CheckBox52.TabStop = False
        Me.CheckBox52.Text = "生产专用"
        '
        'CheckBox54
        '
        Me.CheckBox54.AutoSize = True
        Me.CheckBox54.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox54.Location = New System.Drawing.Point(250, 276)
        Me.CheckBox54.Name = "CheckBox54"
        Me.CheckBox54.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox54.TabIndex = 0
        Me.CheckBox54.TabStop = False
        Me.CheckBox54.Text = "奖惩记录"
        '
        'CheckBox56
        '
        Me.CheckBox56.AutoSize = True
        Me.CheckBox56.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox56.Location = New System.Drawing.Point(415, 276)
        Me.CheckBox56.Name = "CheckBox56"
        Me.CheckBox56.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox56.TabIndex = 0
        Me.CheckBox56.TabStop = False
        Me.CheckBox56.Text = "奖惩定义"
        '
        'CheckBox59
        '
        Me.CheckBox59.AutoSize = True
        Me.CheckBox59.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox59.Location = New System.Drawing.Point(415, 221)
        Me.CheckBox59.Name = "CheckBox59"
        Me.CheckBox59.Size = New System.Drawing.Size(66, 17)
        Me.CheckBox59.TabIndex = 0
        Me.CheckBox59.TabStop = False
        Me.CheckBox59.Text = "黑名单"
        '
        'CheckBox61
        '
        Me.CheckBox61.AutoSize = True
        Me.CheckBox61.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox61.Location = New System.Drawing.Point(12, 87)
        Me.CheckBox61.Name = "CheckBox61"
        Me.CheckBox61.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox61.TabIndex = 0
        Me.CheckBox61.TabStop = False
        Me.CheckBox61.Text = "修改订单"
        '
        'CheckBox62
        '
        Me.CheckBox62.AutoSize = True
        Me.CheckBox62.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox62.Location = New System.Drawing.Point(172, 510)
        Me.CheckBox62.Name = "CheckBox62"
        Me.CheckBox62.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox62.TabIndex = 1
        Me.CheckBox62.TabStop = False
        Me.CheckBox62.Text = "调整列宽"
        '
        'CheckBox65
        '
        Me.CheckBox65.AutoSize = True
        Me.CheckBox65.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox65.Location = New System.Drawing.Point(12, 186)
        Me.CheckBox65.Name = "CheckBox65"
        Me.CheckBox65.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox65.TabIndex = 0
        Me.CheckBox65.TabStop = False
        Me.CheckBox65.Text = "产能分析"
        '
        'CheckBox66
        '
        Me.CheckBox66.AutoSize = True
        Me.CheckBox66.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox66.Location = New System.Drawing.Point(250, 186)
        Me.CheckBox66.Name = "CheckBox66"
        Me.CheckBox66.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox66.TabIndex = 0
        Me.CheckBox66.TabStop = False
        Me.CheckBox66.Text = "效能压力"
        '
        'CheckBox68
        '
        Me.CheckBox68.AutoSize = True
        Me.CheckBox68.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox68.Location = New System.Drawing.Point(92, 221)
        Me.CheckBox68.Name = "CheckBox68"
        Me.CheckBox68.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox68.TabIndex = 0
        Me.CheckBox68.TabStop = False
        Me.CheckBox68.Text = "医院录入"
        '
        'CheckBox69
        '
        Me.CheckBox69.AutoSize = True
        Me.CheckBox69.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox69.Location = New System.Drawing.Point(336, 221)
        Me.CheckBox69.Name = "CheckBox69"
        Me.CheckBox69.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox69.TabIndex = 0
        Me.CheckBox69.TabStop = False
        Me.CheckBox69.Text = "地区定义"
        '
        'CheckBox67
        '
        Me.CheckBox67.AutoSize = True
        Me.CheckBox67.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox67.Location = New System.Drawing.Point(494, 441)
        Me.CheckBox67.Name = "CheckBox67"
        Me.CheckBox67.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox67.TabIndex = 0
        Me.CheckBox67.TabStop = False
        Me.CheckBox67.Text = "入厂分析"
        '
        'CheckBox71
        '
        Me.CheckBox71.AutoSize = True
        Me.CheckBox71.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox71.Location = New System.Drawing.Point(12, 300)
        Me.CheckBox71.Name = "CheckBox71"
        Me.CheckBox71.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox71.TabIndex = 0
        Me.CheckBox71.TabStop = False
        Me.CheckBox71.Text = "修改密码"
        '
        'CheckBox72
        '
        Me.CheckBox72.AutoSize = True
        Me.CheckBox72.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox72.Location = New System.Drawing.Point(92, 300)
        Me.CheckBox72.Name = "CheckBox72"
        Me.CheckBox72.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox72.TabIndex = 0
        Me.CheckBox72.TabStop = False
        Me.CheckBox72.Text = "员工提醒"
        '
        'CheckBox73
        '
        Me.CheckBox73.AutoSize = True
        Me.CheckBox73.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox73.Location = New System.Drawing.Point(172, 300)
        Me.CheckBox73.Name = "CheckBox73"
        Me.CheckBox73.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox73.TabIndex = 0
        Me.CheckBox73.TabStop = False
        Me.CheckBox73.Text = "大事提醒"
        '
        'CheckBox74
        '
        Me.CheckBox74.AutoSize = True
        Me.CheckBox74.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox74.Location = New System.Drawing.Point(12, 441)
        Me.CheckBox74.Name = "CheckBox74"
        Me.CheckBox74.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox74.TabIndex = 0
        Me.CheckBox74.TabStop = False
        Me.CheckBox74.Text = "齿材统计"
        '
        'CheckBox75
        '
        Me.CheckBox75.AutoSize = True
        Me.CheckBox75.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox75.Location = New System.Drawing.Point(494, 482)
        Me.CheckBox75.Name = "CheckBox75"
        Me.CheckBox75.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox75.TabIndex = 0
        Me.CheckBox75.TabStop = False
        Me.CheckBox75.Text = "导入数据"
        '
        'CheckBox76
        '
        Me.CheckBox76.AutoSize = True
        Me.CheckBox76.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox76.Location = New System.Drawing.Point(12, 482)
        Me.CheckBox76.Name = "CheckBox76"
        Me.CheckBox76.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox76.TabIndex = 0
        Me.CheckBox76.TabStop = False
        Me.CheckBox76.Text = "锁定系统"
        '
        'CheckBox77
        '
        Me.CheckBox77.AutoSize = True
        Me.CheckBox77.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox77.Location = New System.Drawing.Point(250, 300)
        Me.CheckBox77.Name = "CheckBox77"
        Me.CheckBox77.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox77.TabIndex = 0
        Me.CheckBox77.TabStop = False
        Me.CheckBox77.Text = "提醒设置"
        '
        'CheckBox78
        '
        Me.CheckBox78.AutoSize = True
        Me.CheckBox78.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox78.Location = New System.Drawing.Point(172, 356)
        Me.CheckBox78.Name = "CheckBox78"
        Me.CheckBox78.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox78.TabIndex = 0
        Me.CheckBox78.TabStop = False
        Me.CheckBox78.Text = "删除数据"
        '
        'CheckBox79
        '
        Me.CheckBox79.AutoSize = True
        Me.CheckBox79.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox79.Location = New System.Drawing.Point(12, 141)
        Me.CheckBox79.Name = "CheckBox79"
        Me.CheckBox79.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox79.TabIndex = 0
        Me.CheckBox79.TabStop = False
        Me.CheckBox79.Text = "消毒记录"
        '
        'CheckBox80
        '
        Me.CheckBox80.AutoSize = True
        Me.CheckBox80.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox80.Location = New System.Drawing.Point(336, 141)
        Me.CheckBox80.Name = "CheckBox80"
        Me.CheckBox80.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox80.TabIndex = 1
        Me.CheckBox80.TabStop = False
        Me.CheckBox80.Text = "过程质检"
        '
        'CheckBox82
        '
        Me.CheckBox82.AutoSize = True
        Me.CheckBox82.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox82.Location = New System.Drawing.Point(415, 87)
        Me.CheckBox82.Name = "CheckBox82"
        Me.CheckBox82.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox82.TabIndex = 1
        Me.CheckBox82.TabStop = False
        Me.CheckBox82.Text = "在线沟通"
        '
        'CheckBox83
        '
        Me.CheckBox83.AutoSize = True
        Me.CheckBox83.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox83.Location = New System.Drawing.Point(250, 87)
        Me.CheckBox83.Name = "CheckBox83"
        Me.CheckBox83.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox83.TabIndex = 0
        Me.CheckBox83.TabStop = False
        Me.CheckBox83.Text = "订单照片"
        '
        'CheckBox84
        '
        Me.CheckBox84.AutoSize = True
        Me.CheckBox84.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox84.Location = New System.Drawing.Point(92, 356)
        Me.CheckBox84.Name = "CheckBox84"
        Me.CheckBox84.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox84.TabIndex = 0
        Me.CheckBox84.TabStop = False
        Me.CheckBox84.Text = "查过程检"
        '
        'CheckBox85
        '
        Me.CheckBox85.AutoSize = True
        Me.CheckBox85.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox85.Location = New System.Drawing.Point(250, 356)
        Me.CheckBox85.Name = "CheckBox85"
        Me.CheckBox85.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox85.TabIndex = 0
        Me.CheckBox85.TabStop = False
        Me.CheckBox85.Text = "导出数据"
        '
        'CheckBox87
        '
        Me.CheckBox87.AutoSize = True
        Me.CheckBox87.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox87.Location = New System.Drawing.Point(336, 87)
        Me.CheckBox87.Name = "CheckBox87"
        Me.CheckBox87.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox87.TabIndex = 0
        Me.CheckBox87.TabStop = False
        Me.CheckBox87.Text = "限时修改"
        Me.ToolTip1.SetToolTip(Me.CheckBox87, "需要配合系统设置中的时间")
        '
        'CheckBox120
        '
        Me.CheckBox120.AutoSize = True
        Me.CheckBox120.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox120.Location = New System.Drawing.Point(415, 186)
        Me.CheckBox120.Name = "CheckBox120"
        Me.CheckBox120.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox120.TabIndex = 0
        Me.CheckBox120.TabStop = False
        Me.CheckBox120.Text = "部门交接"
        '
        'CheckBox88
        '
        Me.CheckBox88.AutoSize = True
        Me.CheckBox88.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox88.Location = New System.Drawing.Point(336, 186)
        Me.CheckBox88.Name = "CheckBox88"
        Me.CheckBox88.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox88.TabIndex = 0
        Me.CheckBox88.TabStop = False
        Me.CheckBox88.Text = "删除流程"
        '
        'CheckBox89
        '
        Me.CheckBox89.AutoSize = True
        Me.CheckBox89.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox89.Location = New System.Drawing.Point(172, 87)
        Me.CheckBox89.Name = "CheckBox89"
        Me.CheckBox89.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox89.TabIndex = 0
        Me.CheckBox89.TabStop = False
        Me.CheckBox89.Text = "废料处理"
        Me.ToolTip1.SetToolTip(Me.CheckBox89, "需要配合系统设置中的时间")
        '
        'CheckBox91
        '
        Me.CheckBox91.AutoSize = True
        Me.CheckBox91.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox91.Location = New System.Drawing.Point(415, 356)
        Me.CheckBox91.Name = "CheckBox91"
        Me.CheckBox91.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox91.TabIndex = 0
        Me.CheckBox91.TabStop = False
        Me.CheckBox91.Text = "上报汇总"
        '
        'CheckBox92
        '
        Me.CheckBox92.AutoSize = True
        Me.CheckBox92.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox92.Location = New System.Drawing.Point(172, 416)
        Me.CheckBox92.Name = "CheckBox92"
        Me.CheckBox92.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox92.TabIndex = 0
        Me.CheckBox92.TabStop = False
        Me.CheckBox92.Text = "内返汇总"
        '
        'CheckBox94
        '
        Me.CheckBox94.AutoSize = True
        Me.CheckBox94.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox94.Location = New System.Drawing.Point(250, 64)
        Me.CheckBox94.Name = "CheckBox94"
        Me.CheckBox94.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox94.TabIndex = 0
        Me.CheckBox94.TabStop = False
        Me.CheckBox94.Text = "装箱发货"
        Me.ToolTip1.SetToolTip(Me.CheckBox94, "需要配合系统设置中的时间")
        '
        'CheckBox96
        '
        Me.CheckBox96.AutoSize = True
        Me.CheckBox96.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox96.Location = New System.Drawing.Point(250, 41)
        Me.CheckBox96.Name = "CheckBox96"
        Me.CheckBox96.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox96.TabIndex = 0
        Me.CheckBox96.TabStop = False
        Me.CheckBox96.Text = "交货修改"
        Me.ToolTip1.SetToolTip(Me.CheckBox96, "需要配合系统设置中的时间")
        '
        'CheckBox97
        '
        Me.CheckBox97.AutoSize = True
        Me.CheckBox97.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox97.Location = New System.Drawing.Point(415, 64)
        Me.CheckBox97.Name = "CheckBox97"
        Me.CheckBox97.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox97.TabIndex = 0
        Me.CheckBox97.TabStop = False
        Me.CheckBox97.Text = "卡片制作"
        Me.ToolTip1.SetToolTip(Me.CheckBox97, "需要配合系统设置中的时间")
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(80, 518)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 12)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "用户名"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtUserCode
        '
        Me.txtUserCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUserCode.Enabled = False
        Me.txtUserCode.Location = New System.Drawing.Point(123, 515)
        Me.txtUserCode.Name = "txtUserCode"
        Me.txtUserCode.Size = New System.Drawing.Size(80, 21)
        Me.txtUserCode.TabIndex = 15
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cmdClear)
        Me.Panel1.Controls.Add(Me.cboDept)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.txtUserCode)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.txtWorkNum)
        Me.Panel1.Controls.Add(Me.cmdAdd)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.cmdDel)
        Me.Panel1.Controls.Add(Me.cmdSave)
        Me.Panel1.Controls.Add(Me.cmdSelectAll)
        Me.Panel1.Controls.Add(Me.cmdClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel1.Location = New System.Drawing.Point(712, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(210, 585)
        Me.Panel1.TabIndex = 16
        '
        'cmdClear
        '
        Me.cmdClear.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdClear.Location = New System.Drawing.Point(3, 482)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.Size = New System.Drawing.Size(70, 24)
        Me.cmdClear.TabIndex = 18
        Me.cmdClear.Text = "清空(&U)"
        '
        'cboDept
        '
        Me.cboDept.Location = New System.Drawing.Point(43, 456)
        Me.cboDept.Name = "cboDept"
        Me.cboDept.Size = New System.Drawing.Size(160, 20)
        Me.cboDept.TabIndex = 16
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label7.Location = New System.Drawing.Point(12, 456)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(29, 12)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "部门"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lstUser)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox2.Location = New System.Drawing.Point(120, 4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(87, 444)
        Me.GroupBox2.TabIndex = 15
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "操作员列表"
        '
        'lstUser
        '
        Me.lstUser.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstUser.ContextMenu = Me.ctmList
        Me.lstUser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstUser.ItemHeight = 12
        Me.lstUser.Location = New System.Drawing.Point(3, 17)
        Me.lstUser.Name = "lstUser"
        Me.lstUser.Size = New System.Drawing.Size(81, 424)
        Me.lstUser.TabIndex = 0
        '
        'ctmList
        '
        Me.ctmList.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuClearPwd})
        '
        'mnuClearPwd
        '
        Me.mnuClearPwd.Index = 0
        Me.mnuClearPwd.Text = "清空密码"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lstDoc)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(1, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(83, 445)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "员工列表"
        '
        'lstDoc
        '
        Me.lstDoc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstDoc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstDoc.ItemHeight = 12
        Me.lstDoc.Location = New System.Drawing.Point(3, 17)
        Me.lstDoc.Name = "lstDoc"
        Me.lstDoc.Size = New System.Drawing.Size(77, 425)
        Me.lstDoc.TabIndex = 0
        '
        'txtWorkNum
        '
        Me.txtWorkNum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtWorkNum.Location = New System.Drawing.Point(123, 492)
        Me.txtWorkNum.Name = "txtWorkNum"
        Me.txtWorkNum.ReadOnly = True
        Me.txtWorkNum.Size = New System.Drawing.Size(80, 21)
        Me.txtWorkNum.TabIndex = 15
        '
        'cmdAdd
        '
        Me.cmdAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdAdd.Location = New System.Drawing.Point(89, 56)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(25, 26)
        Me.cmdAdd.TabIndex = 12
        Me.cmdAdd.Text = ">>"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(88, 495)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 12)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "工号"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdDel
        '
        Me.cmdDel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdDel.Location = New System.Drawing.Point(89, 137)
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.Size = New System.Drawing.Size(25, 26)
        Me.cmdDel.TabIndex = 13
        Me.cmdDel.Text = "<< "
        '
        'cmdSelectAll
        '
        Me.cmdSelectAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSelectAll.Location = New System.Drawing.Point(3, 510)
        Me.cmdSelectAll.Name = "cmdSelectAll"
        Me.cmdSelectAll.Size = New System.Drawing.Size(70, 24)
        Me.cmdSelectAll.TabIndex = 10
        Me.cmdSelectAll.Text = "全选(&A)"
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Location = New System.Drawing.Point(3, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 110)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "产品管理"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Location = New System.Drawing.Point(3, 140)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 62)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "生产管理"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Location = New System.Drawing.Point(3, 215)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 47)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "供求客户"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Location = New System.Drawing.Point(3, 270)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 47)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "员工管理"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.Location = New System.Drawing.Point(3, 332)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 47)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "数据查询"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label9.Location = New System.Drawing.Point(3, 391)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(60, 68)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "企业运作"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label10.Location = New System.Drawing.Point(3, 498)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(60, 48)
        Me.Label10.TabIndex = 17
        Me.Label10.Text = "系统管理"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlLeft
        '
        Me.pnlLeft.Controls.Add(Me.Label2)
        Me.pnlLeft.Controls.Add(Me.Label10)
        Me.pnlLeft.Controls.Add(Me.Label9)
        Me.pnlLeft.Controls.Add(Me.Label3)
        Me.pnlLeft.Controls.Add(Me.Label8)
        Me.pnlLeft.Controls.Add(Me.Label5)
        Me.pnlLeft.Controls.Add(Me.Label6)
        Me.pnlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlLeft.Location = New System.Drawing.Point(0, 0)
        Me.pnlLeft.Name = "pnlLeft"
        Me.pnlLeft.Size = New System.Drawing.Size(70, 585)
        Me.pnlLeft.TabIndex = 18
        '
        'frmPower
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(922, 585)
        Me.Controls.Add(Me.grpPower)
        Me.Controls.Add(Me.pnlLeft)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmPower"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "权限分配"
        Me.grpPower.ResumeLayout(False)
        Me.grpPower.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.pnlLeft.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents grpPower As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox98 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox128 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox127 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox126 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox125 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox124 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox123 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox122 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox121 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox117 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox116 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox115 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox114 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox90 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox93 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox112 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox113 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox64 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox111 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox110 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox109 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox108 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox107 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox106 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox105 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox103 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox10 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox15 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox23 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox34 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox39 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox40 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox49 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox55 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox57 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox58 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox70 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox81 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox86 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox119 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox95 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox104 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox102 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox101 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox100 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox99 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox63 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox60 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox53 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox9 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox11 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox118 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox13 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox12 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox14 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox16 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox17 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox18 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox19 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox20 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox21 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox22 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox24 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox25 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox26 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox27 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox28 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox29 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox30 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox31 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox32 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox33 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox35 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox36 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox37 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox38 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox41 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox42 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox43 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox44 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox45 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox46 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox47 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox48 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox50 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox51 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox52 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox54 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox56 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox59 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox61 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox62 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox65 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox66 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox68 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox69 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox67 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox71 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox72 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox73 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox74 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox75 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox76 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox77 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox78 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox79 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox80 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox82 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox83 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox84 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox85 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox87 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox120 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox88 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox89 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox91 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox92 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox94 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox96 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox97 As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtUserCode As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdClear As System.Windows.Forms.Button
    Friend WithEvents cboDept As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lstUser As System.Windows.Forms.ListBox
    Friend WithEvents ctmList As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuClearPwd As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lstDoc As System.Windows.Forms.ListBox
    Friend WithEvents txtWorkNum As System.Windows.Forms.TextBox
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdDel As System.Windows.Forms.Button
    Friend WithEvents cmdSelectAll As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents pnlLeft As System.Windows.Forms.Panel
End Class
