Partial Class frmOperationControl
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.grpLeft = New System.Windows.Forms.GroupBox
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.cboCountry = New System.Windows.Forms.ComboBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.cboArea = New System.Windows.Forms.ComboBox
        Me.cboCity = New System.Windows.Forms.ComboBox
        Me.cboCounty = New System.Windows.Forms.ComboBox
        Me.cboArea1 = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.cmdMoreSalers = New System.Windows.Forms.Button
        Me.cboOperator = New System.Windows.Forms.ComboBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.cboFacKind = New System.Windows.Forms.ComboBox
        Me.cboMQuality = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.btnSearch = New System.Windows.Forms.Button
        Me.TabKind = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.cboxStatByCustomer = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.cboHName = New System.Windows.Forms.ComboBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.tvSB = New System.Windows.Forms.TreeView
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.chkFirstTry = New System.Windows.Forms.CheckBox
        Me.chkTry = New System.Windows.Forms.CheckBox
        Me.grpTry = New System.Windows.Forms.GroupBox
        Me.pnlTry = New System.Windows.Forms.Panel
        Me.chkReturn = New System.Windows.Forms.CheckBox
        Me.chkBefore = New System.Windows.Forms.CheckBox
        Me.chkmid = New System.Windows.Forms.CheckBox
        Me.chkIntry = New System.Windows.Forms.CheckBox
        Me.cboReDoKind = New System.Windows.Forms.ComboBox
        Me.chkUnFinished = New System.Windows.Forms.CheckBox
        Me.chkFree = New System.Windows.Forms.CheckBox
        Me.chkReDo = New System.Windows.Forms.CheckBox
        Me.chkCharge = New System.Windows.Forms.CheckBox
        Me.chkFirst = New System.Windows.Forms.CheckBox
        Me.chkFinished = New System.Windows.Forms.CheckBox
        Me.chkCancel = New System.Windows.Forms.CheckBox
        Me.chkNormal = New System.Windows.Forms.CheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.dtpAll = New System.Windows.Forms.DateTimePicker
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker
        Me.dtpStar = New System.Windows.Forms.DateTimePicker
        Me.rdbMonth = New System.Windows.Forms.RadioButton
        Me.Label3 = New System.Windows.Forms.Label
        Me.rdbYear = New System.Windows.Forms.RadioButton
        Me.cboTimeKind = New System.Windows.Forms.ComboBox
        Me.rdbSeason = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.rdbWeek = New System.Windows.Forms.RadioButton
        Me.cboStartDate = New System.Windows.Forms.ComboBox
        Me.rdbDay = New System.Windows.Forms.RadioButton
        Me.cboEndDate = New System.Windows.Forms.ComboBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.rdbNumOrder = New System.Windows.Forms.RadioButton
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.rdbMoneyOrder = New System.Windows.Forms.RadioButton
        Me.chkMoney = New System.Windows.Forms.CheckBox
        Me.chkNum = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnOutput = New System.Windows.Forms.Button
        Me.btnChart = New System.Windows.Forms.Button
        Me.dgwDetail = New System.Windows.Forms.DataGridView
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmnDetail = New System.Windows.Forms.ToolStripMenuItem
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.grpLeft.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TabKind.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.grpTry.SuspendLayout()
        Me.pnlTry.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgwDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpLeft
        '
        Me.grpLeft.Controls.Add(Me.Panel4)
        Me.grpLeft.Controls.Add(Me.btnSearch)
        Me.grpLeft.Controls.Add(Me.TabKind)
        Me.grpLeft.Controls.Add(Me.Panel1)
        Me.grpLeft.Controls.Add(Me.GroupBox2)
        Me.grpLeft.Controls.Add(Me.GroupBox3)
        Me.grpLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.grpLeft.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpLeft.Location = New System.Drawing.Point(0, 0)
        Me.grpLeft.Name = "grpLeft"
        Me.grpLeft.Size = New System.Drawing.Size(229, 640)
        Me.grpLeft.TabIndex = 9
        Me.grpLeft.TabStop = False
        Me.grpLeft.Text = "业务量监控"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Panel3)
        Me.Panel4.Location = New System.Drawing.Point(-1, 165)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(230, 130)
        Me.Panel4.TabIndex = 142
        '
        'Panel3
        '
        Me.Panel3.AutoScroll = True
        Me.Panel3.Controls.Add(Me.cboCountry)
        Me.Panel3.Controls.Add(Me.Panel2)
        Me.Panel3.Controls.Add(Me.Label10)
        Me.Panel3.Controls.Add(Me.cmdMoreSalers)
        Me.Panel3.Controls.Add(Me.cboOperator)
        Me.Panel3.Controls.Add(Me.Label15)
        Me.Panel3.Controls.Add(Me.cboFacKind)
        Me.Panel3.Controls.Add(Me.cboMQuality)
        Me.Panel3.Controls.Add(Me.Label12)
        Me.Panel3.Controls.Add(Me.Label11)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(230, 130)
        Me.Panel3.TabIndex = 141
        '
        'cboCountry
        '
        Me.cboCountry.FormattingEnabled = True
        Me.cboCountry.Location = New System.Drawing.Point(61, 46)
        Me.cboCountry.Name = "cboCountry"
        Me.cboCountry.Size = New System.Drawing.Size(142, 20)
        Me.cboCountry.TabIndex = 123
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.cboArea)
        Me.Panel2.Controls.Add(Me.cboCity)
        Me.Panel2.Controls.Add(Me.cboCounty)
        Me.Panel2.Controls.Add(Me.cboArea1)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Location = New System.Drawing.Point(12, 65)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(196, 65)
        Me.Panel2.TabIndex = 140
        '
        'cboArea
        '
        Me.cboArea.Location = New System.Drawing.Point(49, 2)
        Me.cboArea.Name = "cboArea"
        Me.cboArea.Size = New System.Drawing.Size(142, 20)
        Me.cboArea.TabIndex = 132
        Me.cboArea.TabStop = False
        '
        'cboCity
        '
        Me.cboCity.FormattingEnabled = True
        Me.cboCity.Location = New System.Drawing.Point(111, 22)
        Me.cboCity.Name = "cboCity"
        Me.cboCity.Size = New System.Drawing.Size(80, 20)
        Me.cboCity.TabIndex = 130
        '
        'cboCounty
        '
        Me.cboCounty.FormattingEnabled = True
        Me.cboCounty.Location = New System.Drawing.Point(49, 42)
        Me.cboCounty.Name = "cboCounty"
        Me.cboCounty.Size = New System.Drawing.Size(142, 20)
        Me.cboCounty.TabIndex = 129
        '
        'cboArea1
        '
        Me.cboArea1.Location = New System.Drawing.Point(49, 22)
        Me.cboArea1.Name = "cboArea1"
        Me.cboArea1.Size = New System.Drawing.Size(62, 20)
        Me.cboArea1.TabIndex = 128
        Me.cboArea1.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label7.Location = New System.Drawing.Point(15, 7)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(29, 12)
        Me.Label7.TabIndex = 127
        Me.Label7.Text = "地区"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(30, 50)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(29, 12)
        Me.Label10.TabIndex = 124
        Me.Label10.Text = "国家"
        '
        'cmdMoreSalers
        '
        Me.cmdMoreSalers.Location = New System.Drawing.Point(183, 129)
        Me.cmdMoreSalers.Name = "cmdMoreSalers"
        Me.cmdMoreSalers.Size = New System.Drawing.Size(20, 23)
        Me.cmdMoreSalers.TabIndex = 139
        Me.cmdMoreSalers.Text = "…"
        Me.cmdMoreSalers.UseVisualStyleBackColor = True
        '
        'cboOperator
        '
        Me.cboOperator.FormattingEnabled = True
        Me.cboOperator.Location = New System.Drawing.Point(61, 129)
        Me.cboOperator.Name = "cboOperator"
        Me.cboOperator.Size = New System.Drawing.Size(122, 20)
        Me.cboOperator.TabIndex = 129
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(6, 28)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(53, 12)
        Me.Label15.TabIndex = 138
        Me.Label15.Text = "试戴类型"
        '
        'cboFacKind
        '
        Me.cboFacKind.FormattingEnabled = True
        Me.cboFacKind.Location = New System.Drawing.Point(61, 5)
        Me.cboFacKind.Name = "cboFacKind"
        Me.cboFacKind.Size = New System.Drawing.Size(142, 20)
        Me.cboFacKind.TabIndex = 125
        '
        'cboMQuality
        '
        Me.cboMQuality.FormattingEnabled = True
        Me.cboMQuality.Location = New System.Drawing.Point(61, 25)
        Me.cboMQuality.Name = "cboMQuality"
        Me.cboMQuality.Size = New System.Drawing.Size(142, 20)
        Me.cboMQuality.TabIndex = 137
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(18, 133)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(41, 12)
        Me.Label12.TabIndex = 130
        Me.Label12.Text = "业务员"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 10)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(53, 12)
        Me.Label11.TabIndex = 126
        Me.Label11.Text = "订单类型"
        '
        'btnSearch
        '
        Me.btnSearch.Location = New System.Drawing.Point(77, 464)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(85, 30)
        Me.btnSearch.TabIndex = 19
        Me.btnSearch.Text = "查询(&S)"
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'TabKind
        '
        Me.TabKind.Controls.Add(Me.TabPage1)
        Me.TabKind.Controls.Add(Me.TabPage2)
        Me.TabKind.Location = New System.Drawing.Point(3, 291)
        Me.TabKind.Name = "TabKind"
        Me.TabKind.SelectedIndex = 0
        Me.TabKind.Size = New System.Drawing.Size(220, 175)
        Me.TabKind.TabIndex = 119
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.cboxStatByCustomer)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.cboHName)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(212, 149)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = " 按客户 "
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'cboxStatByCustomer
        '
        Me.cboxStatByCustomer.Items.AddRange(New Object() {"业务员", "医院", "省", "市", "县/区", "地区"})
        Me.cboxStatByCustomer.Location = New System.Drawing.Point(106, 80)
        Me.cboxStatByCustomer.Name = "cboxStatByCustomer"
        Me.cboxStatByCustomer.Size = New System.Drawing.Size(79, 20)
        Me.cboxStatByCustomer.TabIndex = 117
        Me.cboxStatByCustomer.Text = "业务员"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(24, 79)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(75, 23)
        Me.Label9.TabIndex = 118
        Me.Label9.Text = "汇总方式按"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 43)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(29, 12)
        Me.Label8.TabIndex = 31
        Me.Label8.Text = "医院"
        '
        'cboHName
        '
        Me.cboHName.FormattingEnabled = True
        Me.cboHName.Location = New System.Drawing.Point(45, 42)
        Me.cboHName.Name = "cboHName"
        Me.cboHName.Size = New System.Drawing.Size(140, 20)
        Me.cboHName.TabIndex = 30
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.tvSB)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(212, 149)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = " 按义齿 "
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'tvSB
        '
        Me.tvSB.CheckBoxes = True
        Me.tvSB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvSB.Location = New System.Drawing.Point(3, 3)
        Me.tvSB.Name = "tvSB"
        Me.tvSB.Size = New System.Drawing.Size(206, 143)
        Me.tvSB.TabIndex = 13
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.chkFirstTry)
        Me.Panel1.Controls.Add(Me.chkTry)
        Me.Panel1.Controls.Add(Me.grpTry)
        Me.Panel1.Controls.Add(Me.chkIntry)
        Me.Panel1.Controls.Add(Me.cboReDoKind)
        Me.Panel1.Controls.Add(Me.chkUnFinished)
        Me.Panel1.Controls.Add(Me.chkFree)
        Me.Panel1.Controls.Add(Me.chkReDo)
        Me.Panel1.Controls.Add(Me.chkCharge)
        Me.Panel1.Controls.Add(Me.chkFirst)
        Me.Panel1.Controls.Add(Me.chkFinished)
        Me.Panel1.Controls.Add(Me.chkCancel)
        Me.Panel1.Controls.Add(Me.chkNormal)
        Me.Panel1.Location = New System.Drawing.Point(7, 493)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(212, 142)
        Me.Panel1.TabIndex = 32
        '
        'chkFirstTry
        '
        Me.chkFirstTry.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFirstTry.Location = New System.Drawing.Point(10, 108)
        Me.chkFirstTry.Name = "chkFirstTry"
        Me.chkFirstTry.Size = New System.Drawing.Size(69, 18)
        Me.chkFirstTry.TabIndex = 117
        Me.chkFirstTry.Text = "首次试戴"
        '
        'chkTry
        '
        Me.chkTry.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkTry.Location = New System.Drawing.Point(132, 108)
        Me.chkTry.Name = "chkTry"
        Me.chkTry.Size = New System.Drawing.Size(68, 19)
        Me.chkTry.TabIndex = 118
        Me.chkTry.Text = "再次试戴"
        '
        'grpTry
        '
        Me.grpTry.Controls.Add(Me.pnlTry)
        Me.grpTry.Location = New System.Drawing.Point(4, 108)
        Me.grpTry.Name = "grpTry"
        Me.grpTry.Size = New System.Drawing.Size(200, 32)
        Me.grpTry.TabIndex = 119
        Me.grpTry.TabStop = False
        '
        'pnlTry
        '
        Me.pnlTry.Controls.Add(Me.chkReturn)
        Me.pnlTry.Controls.Add(Me.chkBefore)
        Me.pnlTry.Controls.Add(Me.chkmid)
        Me.pnlTry.Enabled = False
        Me.pnlTry.Location = New System.Drawing.Point(3, 17)
        Me.pnlTry.Name = "pnlTry"
        Me.pnlTry.Size = New System.Drawing.Size(194, 12)
        Me.pnlTry.TabIndex = 106
        '
        'chkReturn
        '
        Me.chkReturn.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkReturn.Location = New System.Drawing.Point(117, -1)
        Me.chkReturn.Name = "chkReturn"
        Me.chkReturn.Size = New System.Drawing.Size(48, 12)
        Me.chkReturn.TabIndex = 12
        Me.chkReturn.Text = "返回"
        '
        'chkBefore
        '
        Me.chkBefore.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkBefore.Location = New System.Drawing.Point(21, 0)
        Me.chkBefore.Name = "chkBefore"
        Me.chkBefore.Size = New System.Drawing.Size(50, 12)
        Me.chkBefore.TabIndex = 11
        Me.chkBefore.Text = "前"
        '
        'chkmid
        '
        Me.chkmid.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkmid.Location = New System.Drawing.Point(76, -1)
        Me.chkmid.Name = "chkmid"
        Me.chkmid.Size = New System.Drawing.Size(35, 12)
        Me.chkmid.TabIndex = 10
        Me.chkmid.Text = "中"
        '
        'chkIntry
        '
        Me.chkIntry.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIntry.Location = New System.Drawing.Point(9, 2)
        Me.chkIntry.Name = "chkIntry"
        Me.chkIntry.Size = New System.Drawing.Size(167, 21)
        Me.chkIntry.TabIndex = 113
        Me.chkIntry.Text = "排除价格为0的试戴产品"
        '
        'cboReDoKind
        '
        Me.cboReDoKind.FormattingEnabled = True
        Me.cboReDoKind.Items.AddRange(New Object() {"全部", "重做", "返修"})
        Me.cboReDoKind.Location = New System.Drawing.Point(75, 24)
        Me.cboReDoKind.Name = "cboReDoKind"
        Me.cboReDoKind.Size = New System.Drawing.Size(49, 20)
        Me.cboReDoKind.TabIndex = 19
        '
        'chkUnFinished
        '
        Me.chkUnFinished.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUnFinished.Location = New System.Drawing.Point(131, 64)
        Me.chkUnFinished.Name = "chkUnFinished"
        Me.chkUnFinished.Size = New System.Drawing.Size(70, 19)
        Me.chkUnFinished.TabIndex = 16
        Me.chkUnFinished.Text = "未出货"
        '
        'chkFree
        '
        Me.chkFree.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFree.Location = New System.Drawing.Point(9, 84)
        Me.chkFree.Name = "chkFree"
        Me.chkFree.Size = New System.Drawing.Size(70, 19)
        Me.chkFree.TabIndex = 15
        Me.chkFree.Text = "免费"
        '
        'chkReDo
        '
        Me.chkReDo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkReDo.Location = New System.Drawing.Point(9, 24)
        Me.chkReDo.Name = "chkReDo"
        Me.chkReDo.Size = New System.Drawing.Size(70, 19)
        Me.chkReDo.TabIndex = 14
        Me.chkReDo.Text = "外部返工"
        '
        'chkCharge
        '
        Me.chkCharge.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCharge.Location = New System.Drawing.Point(131, 84)
        Me.chkCharge.Name = "chkCharge"
        Me.chkCharge.Size = New System.Drawing.Size(70, 19)
        Me.chkCharge.TabIndex = 16
        Me.chkCharge.Text = "收费"
        '
        'chkFirst
        '
        Me.chkFirst.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFirst.Location = New System.Drawing.Point(131, 24)
        Me.chkFirst.Name = "chkFirst"
        Me.chkFirst.Size = New System.Drawing.Size(70, 19)
        Me.chkFirst.TabIndex = 13
        Me.chkFirst.Text = "首次加工"
        '
        'chkFinished
        '
        Me.chkFinished.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFinished.Location = New System.Drawing.Point(9, 64)
        Me.chkFinished.Name = "chkFinished"
        Me.chkFinished.Size = New System.Drawing.Size(70, 19)
        Me.chkFinished.TabIndex = 15
        Me.chkFinished.Text = "已出货"
        '
        'chkCancel
        '
        Me.chkCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCancel.Location = New System.Drawing.Point(9, 44)
        Me.chkCancel.Name = "chkCancel"
        Me.chkCancel.Size = New System.Drawing.Size(70, 19)
        Me.chkCancel.TabIndex = 15
        Me.chkCancel.Text = "退货/模"
        '
        'chkNormal
        '
        Me.chkNormal.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkNormal.Location = New System.Drawing.Point(131, 44)
        Me.chkNormal.Name = "chkNormal"
        Me.chkNormal.Size = New System.Drawing.Size(70, 19)
        Me.chkNormal.TabIndex = 16
        Me.chkNormal.Text = "无退货"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.dtpAll)
        Me.GroupBox2.Controls.Add(Me.dtpEnd)
        Me.GroupBox2.Controls.Add(Me.dtpStar)
        Me.GroupBox2.Controls.Add(Me.rdbMonth)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.rdbYear)
        Me.GroupBox2.Controls.Add(Me.cboTimeKind)
        Me.GroupBox2.Controls.Add(Me.rdbSeason)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.rdbWeek)
        Me.GroupBox2.Controls.Add(Me.cboStartDate)
        Me.GroupBox2.Controls.Add(Me.rdbDay)
        Me.GroupBox2.Controls.Add(Me.cboEndDate)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 66)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(220, 97)
        Me.GroupBox2.TabIndex = 31
        Me.GroupBox2.TabStop = False
        '
        'dtpAll
        '
        Me.dtpAll.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpAll.Location = New System.Drawing.Point(94, 51)
        Me.dtpAll.Name = "dtpAll"
        Me.dtpAll.ShowUpDown = True
        Me.dtpAll.Size = New System.Drawing.Size(65, 21)
        Me.dtpAll.TabIndex = 27
        Me.dtpAll.Visible = False
        '
        'dtpEnd
        '
        Me.dtpEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEnd.Location = New System.Drawing.Point(132, 73)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.Size = New System.Drawing.Size(82, 21)
        Me.dtpEnd.TabIndex = 26
        '
        'dtpStar
        '
        Me.dtpStar.CustomFormat = ""
        Me.dtpStar.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStar.Location = New System.Drawing.Point(27, 73)
        Me.dtpStar.Name = "dtpStar"
        Me.dtpStar.Size = New System.Drawing.Size(86, 21)
        Me.dtpStar.TabIndex = 25
        '
        'rdbMonth
        '
        Me.rdbMonth.AutoSize = True
        Me.rdbMonth.Location = New System.Drawing.Point(94, 34)
        Me.rdbMonth.Name = "rdbMonth"
        Me.rdbMonth.Size = New System.Drawing.Size(35, 16)
        Me.rdbMonth.TabIndex = 22
        Me.rdbMonth.Text = "月"
        Me.rdbMonth.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 12)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "时间标准"
        '
        'rdbYear
        '
        Me.rdbYear.AutoSize = True
        Me.rdbYear.Location = New System.Drawing.Point(176, 34)
        Me.rdbYear.Name = "rdbYear"
        Me.rdbYear.Size = New System.Drawing.Size(35, 16)
        Me.rdbYear.TabIndex = 24
        Me.rdbYear.Text = "年"
        Me.rdbYear.UseVisualStyleBackColor = True
        '
        'cboTimeKind
        '
        Me.cboTimeKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTimeKind.Items.AddRange(New Object() {"收模时间", "预交货时间", "制作完成时间", "实际发货时间"})
        Me.cboTimeKind.Location = New System.Drawing.Point(64, 12)
        Me.cboTimeKind.Name = "cboTimeKind"
        Me.cboTimeKind.Size = New System.Drawing.Size(140, 20)
        Me.cboTimeKind.TabIndex = 16
        '
        'rdbSeason
        '
        Me.rdbSeason.AutoSize = True
        Me.rdbSeason.Location = New System.Drawing.Point(135, 34)
        Me.rdbSeason.Name = "rdbSeason"
        Me.rdbSeason.Size = New System.Drawing.Size(35, 16)
        Me.rdbSeason.TabIndex = 23
        Me.rdbSeason.Text = "季"
        Me.rdbSeason.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(114, 77)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(17, 12)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "到"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 76)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(17, 12)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "从"
        '
        'rdbWeek
        '
        Me.rdbWeek.AutoSize = True
        Me.rdbWeek.Location = New System.Drawing.Point(53, 34)
        Me.rdbWeek.Name = "rdbWeek"
        Me.rdbWeek.Size = New System.Drawing.Size(35, 16)
        Me.rdbWeek.TabIndex = 21
        Me.rdbWeek.Text = "周"
        Me.rdbWeek.UseVisualStyleBackColor = True
        '
        'cboStartDate
        '
        Me.cboStartDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStartDate.FormattingEnabled = True
        Me.cboStartDate.Location = New System.Drawing.Point(28, 73)
        Me.cboStartDate.Name = "cboStartDate"
        Me.cboStartDate.Size = New System.Drawing.Size(85, 20)
        Me.cboStartDate.TabIndex = 18
        '
        'rdbDay
        '
        Me.rdbDay.AutoSize = True
        Me.rdbDay.Checked = True
        Me.rdbDay.Location = New System.Drawing.Point(12, 34)
        Me.rdbDay.Name = "rdbDay"
        Me.rdbDay.Size = New System.Drawing.Size(35, 16)
        Me.rdbDay.TabIndex = 20
        Me.rdbDay.TabStop = True
        Me.rdbDay.Text = "天"
        Me.rdbDay.UseVisualStyleBackColor = True
        '
        'cboEndDate
        '
        Me.cboEndDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEndDate.FormattingEnabled = True
        Me.cboEndDate.Location = New System.Drawing.Point(132, 73)
        Me.cboEndDate.Name = "cboEndDate"
        Me.cboEndDate.Size = New System.Drawing.Size(82, 20)
        Me.cboEndDate.TabIndex = 19
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.rdbNumOrder)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.rdbMoneyOrder)
        Me.GroupBox3.Controls.Add(Me.chkMoney)
        Me.GroupBox3.Controls.Add(Me.chkNum)
        Me.GroupBox3.Location = New System.Drawing.Point(3, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(220, 51)
        Me.GroupBox3.TabIndex = 30
        Me.GroupBox3.TabStop = False
        '
        'rdbNumOrder
        '
        Me.rdbNumOrder.AutoSize = True
        Me.rdbNumOrder.Enabled = False
        Me.rdbNumOrder.Location = New System.Drawing.Point(67, 35)
        Me.rdbNumOrder.Name = "rdbNumOrder"
        Me.rdbNumOrder.Size = New System.Drawing.Size(59, 16)
        Me.rdbNumOrder.TabIndex = 30
        Me.rdbNumOrder.Text = "按数量"
        Me.rdbNumOrder.UseVisualStyleBackColor = True
        Me.rdbNumOrder.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 37)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(65, 12)
        Me.Label6.TabIndex = 33
        Me.Label6.Text = "变化量列："
        Me.Label6.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 15)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 12)
        Me.Label5.TabIndex = 32
        Me.Label5.Text = "显示列："
        '
        'rdbMoneyOrder
        '
        Me.rdbMoneyOrder.AutoSize = True
        Me.rdbMoneyOrder.Enabled = False
        Me.rdbMoneyOrder.Location = New System.Drawing.Point(141, 35)
        Me.rdbMoneyOrder.Name = "rdbMoneyOrder"
        Me.rdbMoneyOrder.Size = New System.Drawing.Size(59, 16)
        Me.rdbMoneyOrder.TabIndex = 31
        Me.rdbMoneyOrder.Text = "按金额"
        Me.rdbMoneyOrder.UseVisualStyleBackColor = True
        Me.rdbMoneyOrder.Visible = False
        '
        'chkMoney
        '
        Me.chkMoney.AutoSize = True
        Me.chkMoney.Checked = True
        Me.chkMoney.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMoney.Location = New System.Drawing.Point(141, 14)
        Me.chkMoney.Name = "chkMoney"
        Me.chkMoney.Size = New System.Drawing.Size(48, 16)
        Me.chkMoney.TabIndex = 29
        Me.chkMoney.Text = "金额"
        Me.chkMoney.UseVisualStyleBackColor = True
        '
        'chkNum
        '
        Me.chkNum.AutoSize = True
        Me.chkNum.Checked = True
        Me.chkNum.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkNum.Location = New System.Drawing.Point(68, 14)
        Me.chkNum.Name = "chkNum"
        Me.chkNum.Size = New System.Drawing.Size(48, 16)
        Me.chkNum.TabIndex = 28
        Me.chkNum.Text = "数量"
        Me.chkNum.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.btnClose)
        Me.GroupBox1.Controls.Add(Me.btnOutput)
        Me.GroupBox1.Controls.Add(Me.btnChart)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.Location = New System.Drawing.Point(229, 579)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(786, 61)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.Color.Red
        Me.Label14.Location = New System.Drawing.Point(6, 30)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(389, 12)
        Me.Label14.TabIndex = 3
        Me.Label14.Text = "注意：按客户查询得到的数量是订单份数，按义齿查询得到的是牙位数量"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(685, 21)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(82, 30)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "关闭(&C)"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnOutput
        '
        Me.btnOutput.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOutput.Location = New System.Drawing.Point(597, 21)
        Me.btnOutput.Name = "btnOutput"
        Me.btnOutput.Size = New System.Drawing.Size(82, 30)
        Me.btnOutput.TabIndex = 1
        Me.btnOutput.Text = "另存为(&O)"
        Me.btnOutput.UseVisualStyleBackColor = True
        '
        'btnChart
        '
        Me.btnChart.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChart.Location = New System.Drawing.Point(509, 21)
        Me.btnChart.Name = "btnChart"
        Me.btnChart.Size = New System.Drawing.Size(82, 30)
        Me.btnChart.TabIndex = 0
        Me.btnChart.Text = "图表分析(&P)"
        Me.btnChart.UseVisualStyleBackColor = True
        '
        'dgwDetail
        '
        Me.dgwDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgwDetail.ContextMenuStrip = Me.ContextMenuStrip1
        Me.dgwDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgwDetail.Location = New System.Drawing.Point(229, 0)
        Me.dgwDetail.Name = "dgwDetail"
        Me.dgwDetail.ReadOnly = True
        Me.dgwDetail.RowHeadersVisible = False
        Me.dgwDetail.RowTemplate.Height = 23
        Me.dgwDetail.Size = New System.Drawing.Size(786, 579)
        Me.dgwDetail.TabIndex = 12
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmnDetail})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(125, 26)
        '
        'tsmnDetail
        '
        Me.tsmnDetail.Name = "tsmnDetail"
        Me.tsmnDetail.Size = New System.Drawing.Size(124, 22)
        Me.tsmnDetail.Text = "查看明细"
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'frmOperationControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1015, 640)
        Me.Controls.Add(Me.dgwDetail)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grpLeft)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.Name = "frmOperationControl"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "业务量监控"
        Me.grpLeft.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.TabKind.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.grpTry.ResumeLayout(False)
        Me.pnlTry.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.dgwDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
