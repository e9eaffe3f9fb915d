Partial Class frmOperation
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOperation))
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.grpLeft = New System.Windows.Forms.GroupBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cboCity = New System.Windows.Forms.ComboBox()
        Me.cboCounty = New System.Windows.Forms.ComboBox()
        Me.cboArea1 = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboMQuality = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboFacKind = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboOperator = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cboCountry = New System.Windows.Forms.ComboBox()
        Me.pnlKind = New System.Windows.Forms.Panel()
        Me.cboReDoKind = New System.Windows.Forms.ComboBox()
        Me.chkTry = New System.Windows.Forms.CheckBox()
        Me.chkFirstTry = New System.Windows.Forms.CheckBox()
        Me.grpTry = New System.Windows.Forms.GroupBox()
        Me.pnlTry = New System.Windows.Forms.Panel()
        Me.chkReturn = New System.Windows.Forms.CheckBox()
        Me.chkBefore = New System.Windows.Forms.CheckBox()
        Me.chkmid = New System.Windows.Forms.CheckBox()
        Me.chkIntry = New System.Windows.Forms.CheckBox()
        Me.chkReDo = New System.Windows.Forms.CheckBox()
        Me.chkFirst = New System.Windows.Forms.CheckBox()
        Me.chkFree = New System.Windows.Forms.CheckBox()
        Me.chkSum = New System.Windows.Forms.CheckBox()
        Me.chkCharge = New System.Windows.Forms.CheckBox()
        Me.chkUnFinished = New System.Windows.Forms.CheckBox()
        Me.chkFinished = New System.Windows.Forms.CheckBox()
        Me.chkAllSum = New System.Windows.Forms.CheckBox()
        Me.chkNormal = New System.Windows.Forms.CheckBox()
        Me.chkCancel = New System.Windows.Forms.CheckBox()
        Me.TabKind = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.tvCustom = New System.Windows.Forms.TreeView()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.tvSB = New System.Windows.Forms.TreeView()
        Me.cmdSearchAll = New System.Windows.Forms.Button()
        Me.cmdSearch = New System.Windows.Forms.Button()
        Me.grpTime = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtpStart = New System.Windows.Forms.DateTimePicker()
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker()
        Me.cboTimeKind = New System.Windows.Forms.ComboBox()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.pdoc = New System.Drawing.Printing.PrintDocument()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdChart = New System.Windows.Forms.Button()
        Me.cmdContrast = New System.Windows.Forms.Button()
        Me.tlpRemind = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdBoxsColor = New System.Windows.Forms.Button()
        Me.dgwDetail = New System.Windows.Forms.DataGridView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cboArea = New System.Windows.Forms.ComboBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.grpLeft.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlKind.SuspendLayout()
        Me.grpTry.SuspendLayout()
        Me.pnlTry.SuspendLayout()
        Me.TabKind.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.grpTime.SuspendLayout()
        CType(Me.dgwDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpLeft
        '
        Me.grpLeft.Controls.Add(Me.Panel3)
        Me.grpLeft.Controls.Add(Me.pnlKind)
        Me.grpLeft.Controls.Add(Me.TabKind)
        Me.grpLeft.Controls.Add(Me.cmdSearchAll)
        Me.grpLeft.Controls.Add(Me.cmdSearch)
        Me.grpLeft.Controls.Add(Me.grpTime)
        Me.grpLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.grpLeft.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpLeft.Location = New System.Drawing.Point(0, 0)
        Me.grpLeft.Name = "grpLeft"
        Me.grpLeft.Size = New System.Drawing.Size(246, 662)
        Me.grpLeft.TabIndex = 8
        Me.grpLeft.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cboArea)
        Me.Panel1.Controls.Add(Me.cboCity)
        Me.Panel1.Controls.Add(Me.cboCounty)
        Me.Panel1.Controls.Add(Me.cboArea1)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Location = New System.Drawing.Point(21, 66)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(192, 66)
        Me.Panel1.TabIndex = 135
        '
        'cboCity
        '
        Me.cboCity.FormattingEnabled = True
        Me.cboCity.Location = New System.Drawing.Point(107, 25)
        Me.cboCity.Name = "cboCity"
        Me.cboCity.Size = New System.Drawing.Size(80, 20)
        Me.cboCity.TabIndex = 130
        '
        'cboCounty
        '
        Me.cboCounty.FormattingEnabled = True
        Me.cboCounty.Location = New System.Drawing.Point(45, 45)
        Me.cboCounty.Name = "cboCounty"
        Me.cboCounty.Size = New System.Drawing.Size(142, 20)
        Me.cboCounty.TabIndex = 129
        '
        'cboArea1
        '
        Me.cboArea1.Location = New System.Drawing.Point(45, 25)
        Me.cboArea1.Name = "cboArea1"
        Me.cboArea1.Size = New System.Drawing.Size(62, 20)
        Me.cboArea1.TabIndex = 128
        Me.cboArea1.TabStop = False
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label7.Location = New System.Drawing.Point(11, 12)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(28, 29)
        Me.Label7.TabIndex = 127
        Me.Label7.Text = "地区"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(7, 29)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 12)
        Me.Label5.TabIndex = 134
        Me.Label5.Text = "试戴类型"
        '
        'cboMQuality
        '
        Me.cboMQuality.FormattingEnabled = True
        Me.cboMQuality.Location = New System.Drawing.Point(66, 25)
        Me.cboMQuality.Name = "cboMQuality"
        Me.cboMQuality.Size = New System.Drawing.Size(141, 20)
        Me.cboMQuality.TabIndex = 133
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 130
        Me.Label2.Text = "订单类型"
        '
        'cboFacKind
        '
        Me.cboFacKind.FormattingEnabled = True
        Me.cboFacKind.Location = New System.Drawing.Point(66, 3)
        Me.cboFacKind.Name = "cboFacKind"
        Me.cboFacKind.Size = New System.Drawing.Size(141, 20)
        Me.cboFacKind.TabIndex = 129
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 136)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 128
        Me.Label1.Text = "业务员"
        '
        'cboOperator
        '
        Me.cboOperator.FormattingEnabled = True
        Me.cboOperator.Location = New System.Drawing.Point(66, 133)
        Me.cboOperator.Name = "cboOperator"
        Me.cboOperator.Size = New System.Drawing.Size(141, 20)
        Me.cboOperator.TabIndex = 127
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(31, 52)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(29, 12)
        Me.Label10.TabIndex = 126
        Me.Label10.Text = "国家"
        '
        'cboCountry
        '
        Me.cboCountry.FormattingEnabled = True
        Me.cboCountry.Location = New System.Drawing.Point(66, 47)
        Me.cboCountry.Name = "cboCountry"
        Me.cboCountry.Size = New System.Drawing.Size(141, 20)
        Me.cboCountry.TabIndex = 125
        '
        'pnlKind
        '
        Me.pnlKind.Controls.Add(Me.cboReDoKind)
        Me.pnlKind.Controls.Add(Me.chkTry)
        Me.pnlKind.Controls.Add(Me.chkFirstTry)
        Me.pnlKind.Controls.Add(Me.grpTry)
        Me.pnlKind.Controls.Add(Me.chkIntry)
        Me.pnlKind.Controls.Add(Me.chkReDo)
        Me.pnlKind.Controls.Add(Me.chkFirst)
        Me.pnlKind.Controls.Add(Me.chkFree)
        Me.pnlKind.Controls.Add(Me.chkSum)
        Me.pnlKind.Controls.Add(Me.chkCharge)
        Me.pnlKind.Controls.Add(Me.chkUnFinished)
        Me.pnlKind.Controls.Add(Me.chkFinished)
        Me.pnlKind.Controls.Add(Me.chkAllSum)
        Me.pnlKind.Controls.Add(Me.chkNormal)
        Me.pnlKind.Controls.Add(Me.chkCancel)
        Me.pnlKind.Location = New System.Drawing.Point(5, 483)
        Me.pnlKind.Name = "pnlKind"
        Me.pnlKind.Size = New System.Drawing.Size(237, 173)
        Me.pnlKind.TabIndex = 17
        '
        'cboReDoKind
        '
        Me.cboReDoKind.FormattingEnabled = True
        Me.cboReDoKind.Items.AddRange(New Object() {"全部", "重做", "返修"})
        Me.cboReDoKind.Location = New System.Drawing.Point(77, 40)
        Me.cboReDoKind.Name = "cboReDoKind"
        Me.cboReDoKind.Size = New System.Drawing.Size(49, 20)
        Me.cboReDoKind.TabIndex = 18
        '
        'chkTry
        '
        Me.chkTry.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkTry.Location = New System.Drawing.Point(150, 115)
        Me.chkTry.Name = "chkTry"
        Me.chkTry.Size = New System.Drawing.Size(68, 19)
        Me.chkTry.TabIndex = 112
        Me.chkTry.Text = "再次试戴"
        '
        'chkFirstTry
        '
        Me.chkFirstTry.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFirstTry.Location = New System.Drawing.Point(10, 115)
        Me.chkFirstTry.Name = "chkFirstTry"
        Me.chkFirstTry.Size = New System.Drawing.Size(69, 18)
        Me.chkFirstTry.TabIndex = 111
        Me.chkFirstTry.Text = "首次试戴"
        '
        'grpTry
        '
        Me.grpTry.Controls.Add(Me.pnlTry)
        Me.grpTry.Location = New System.Drawing.Point(4, 114)
        Me.grpTry.Name = "grpTry"
        Me.grpTry.Size = New System.Drawing.Size(229, 53)
        Me.grpTry.TabIndex = 113
        Me.grpTry.TabStop = False
        '
        'pnlTry
        '
        Me.pnlTry.Controls.Add(Me.chkReturn)
        Me.pnlTry.Controls.Add(Me.chkBefore)
        Me.pnlTry.Controls.Add(Me.chkmid)
        Me.pnlTry.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTry.Enabled = False
        Me.pnlTry.Location = New System.Drawing.Point(3, 17)
        Me.pnlTry.Name = "pnlTry"
        Me.pnlTry.Size = New System.Drawing.Size(223, 33)
        Me.pnlTry.TabIndex = 106
        '
        'chkReturn
        '
        Me.chkReturn.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkReturn.Location = New System.Drawing.Point(117, 1)
        Me.chkReturn.Name = "chkReturn"
        Me.chkReturn.Size = New System.Drawing.Size(48, 12)
        Me.chkReturn.TabIndex = 12
        Me.chkReturn.Text = "返回"
        '
        'chkBefore
        '
        Me.chkBefore.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkBefore.Location = New System.Drawing.Point(21, 2)
        Me.chkBefore.Name = "chkBefore"
        Me.chkBefore.Size = New System.Drawing.Size(50, 12)
        Me.chkBefore.TabIndex = 11
        Me.chkBefore.Text = "前"
        '
        'chkmid
        '
        Me.chkmid.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkmid.Location = New System.Drawing.Point(76, 1)
        Me.chkmid.Name = "chkmid"
        Me.chkmid.Size = New System.Drawing.Size(35, 12)
        Me.chkmid.TabIndex = 10
        Me.chkmid.Text = "中"
        '
        'chkIntry
        '
        Me.chkIntry.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIntry.Location = New System.Drawing.Point(9, 1)
        Me.chkIntry.Name = "chkIntry"
        Me.chkIntry.Size = New System.Drawing.Size(167, 21)
        Me.chkIntry.TabIndex = 110
        Me.chkIntry.Text = "排除价格为0的试戴产品"
        '
        'chkReDo
        '
        Me.chkReDo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkReDo.Location = New System.Drawing.Point(10, 39)
        Me.chkReDo.Name = "chkReDo"
        Me.chkReDo.Size = New System.Drawing.Size(70, 19)
        Me.chkReDo.TabIndex = 14
        Me.chkReDo.Text = "外部返工"
        '
        'chkFirst
        '
        Me.chkFirst.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFirst.Location = New System.Drawing.Point(149, 40)
        Me.chkFirst.Name = "chkFirst"
        Me.chkFirst.Size = New System.Drawing.Size(73, 19)
        Me.chkFirst.TabIndex = 13
        Me.chkFirst.Text = "首次加工"
        '
        'chkFree
        '
        Me.chkFree.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFree.Location = New System.Drawing.Point(10, 96)
        Me.chkFree.Name = "chkFree"
        Me.chkFree.Size = New System.Drawing.Size(68, 19)
        Me.chkFree.TabIndex = 15
        Me.chkFree.Text = "免费"
        '
        'chkSum
        '
        Me.chkSum.Checked = True
        Me.chkSum.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSum.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkSum.Location = New System.Drawing.Point(10, 18)
        Me.chkSum.Name = "chkSum"
        Me.chkSum.Size = New System.Drawing.Size(74, 21)
        Me.chkSum.TabIndex = 7
        Me.chkSum.Text = "自动小计"
        '
        'chkCharge
        '
        Me.chkCharge.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCharge.Location = New System.Drawing.Point(149, 97)
        Me.chkCharge.Name = "chkCharge"
        Me.chkCharge.Size = New System.Drawing.Size(68, 19)
        Me.chkCharge.TabIndex = 16
        Me.chkCharge.Text = "收费"
        '
        'chkUnFinished
        '
        Me.chkUnFinished.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUnFinished.Location = New System.Drawing.Point(149, 78)
        Me.chkUnFinished.Name = "chkUnFinished"
        Me.chkUnFinished.Size = New System.Drawing.Size(68, 19)
        Me.chkUnFinished.TabIndex = 16
        Me.chkUnFinished.Text = "未出货"
        '
        'chkFinished
        '
        Me.chkFinished.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFinished.Location = New System.Drawing.Point(10, 77)
        Me.chkFinished.Name = "chkFinished"
        Me.chkFinished.Size = New System.Drawing.Size(68, 19)
        Me.chkFinished.TabIndex = 15
        Me.chkFinished.Text = "已出货"
        '
        'chkAllSum
        '
        Me.chkAllSum.Checked = True
        Me.chkAllSum.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAllSum.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAllSum.Location = New System.Drawing.Point(149, 17)
        Me.chkAllSum.Name = "chkAllSum"
        Me.chkAllSum.Size = New System.Drawing.Size(74, 23)
        Me.chkAllSum.TabIndex = 7
        Me.chkAllSum.Text = "自动总计"
        '
        'chkNormal
        '
        Me.chkNormal.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkNormal.Location = New System.Drawing.Point(149, 59)
        Me.chkNormal.Name = "chkNormal"
        Me.chkNormal.Size = New System.Drawing.Size(68, 19)
        Me.chkNormal.TabIndex = 16
        Me.chkNormal.Text = "无退货"
        '
        'chkCancel
        '
        Me.chkCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCancel.Location = New System.Drawing.Point(10, 58)
        Me.chkCancel.Name = "chkCancel"
        Me.chkCancel.Size = New System.Drawing.Size(68, 19)
        Me.chkCancel.TabIndex = 15
        Me.chkCancel.Text = "退货/模"
        '
        'TabKind
        '
        Me.TabKind.Controls.Add(Me.TabPage1)
        Me.TabKind.Controls.Add(Me.TabPage2)
        Me.TabKind.Location = New System.Drawing.Point(2, 248)
        Me.TabKind.Name = "TabKind"
        Me.TabKind.SelectedIndex = 0
        Me.TabKind.Size = New System.Drawing.Size(244, 236)
        Me.TabKind.TabIndex = 119
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.tvCustom)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(236, 210)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = " 按客户"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'tvCustom
        '
        Me.tvCustom.CheckBoxes = True
        Me.tvCustom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvCustom.Location = New System.Drawing.Point(3, 3)
        Me.tvCustom.Name = "tvCustom"
        Me.tvCustom.Size = New System.Drawing.Size(230, 204)
        Me.tvCustom.TabIndex = 13
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.tvSB)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(236, 210)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = " 按义齿"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'tvSB
        '
        Me.tvSB.CheckBoxes = True
        Me.tvSB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvSB.Location = New System.Drawing.Point(3, 3)
        Me.tvSB.Name = "tvSB"
        Me.tvSB.Size = New System.Drawing.Size(230, 204)
        Me.tvSB.TabIndex = 12
        '
        'cmdSearchAll
        '
        Me.cmdSearchAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSearchAll.Location = New System.Drawing.Point(126, 86)
        Me.cmdSearchAll.Name = "cmdSearchAll"
        Me.cmdSearchAll.Size = New System.Drawing.Size(81, 23)
        Me.cmdSearchAll.TabIndex = 3
        Me.cmdSearchAll.Text = "总量合算(&A)"
        '
        'cmdSearch
        '
        Me.cmdSearch.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSearch.Location = New System.Drawing.Point(33, 86)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(81, 23)
        Me.cmdSearch.TabIndex = 3
        Me.cmdSearch.Text = "合算(&D)"
        '
        'grpTime
        '
        Me.grpTime.Controls.Add(Me.Label3)
        Me.grpTime.Controls.Add(Me.dtpStart)
        Me.grpTime.Controls.Add(Me.dtpEnd)
        Me.grpTime.Controls.Add(Me.cboTimeKind)
        Me.grpTime.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpTime.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpTime.Location = New System.Drawing.Point(3, 17)
        Me.grpTime.Name = "grpTime"
        Me.grpTime.Size = New System.Drawing.Size(240, 66)
        Me.grpTime.TabIndex = 6
        Me.grpTime.TabStop = False
        Me.grpTime.Text = "业务量合算"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 12)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "时间标准"
        '
        'dtpStart
        '
        Me.dtpStart.CustomFormat = "yyyy-MM-dd HH:mm"
        Me.dtpStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStart.Location = New System.Drawing.Point(1, 42)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(114, 21)
        Me.dtpStart.TabIndex = 7
        '
        'dtpEnd
        '
        Me.dtpEnd.CustomFormat = "yyyy-MM-dd HH:mm"
        Me.dtpEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEnd.Location = New System.Drawing.Point(121, 42)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.Size = New System.Drawing.Size(114, 21)
        Me.dtpEnd.TabIndex = 8
        '
        'cboTimeKind
        '
        Me.cboTimeKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTimeKind.Items.AddRange(New Object() {"收模时间", "预交货时间", "制作完成时间", "实际发货时间"})
        Me.cboTimeKind.Location = New System.Drawing.Point(65, 16)
        Me.cboTimeKind.Name = "cboTimeKind"
        Me.cboTimeKind.Size = New System.Drawing.Size(140, 20)
        Me.cboTimeKind.TabIndex = 16
        '
        'cmdPrint
        '
        Me.cmdPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdPrint.Location = New System.Drawing.Point(424, 28)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(79, 25)
        Me.cmdPrint.TabIndex = 3
        Me.cmdPrint.Text = "打印(&P)"
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdClose.Location = New System.Drawing.Point(516, 28)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(79, 25)
        Me.cmdClose.TabIndex = 6
        Me.cmdClose.Text = "关闭(&Q)"
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Document = Me.pdoc
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSave.Location = New System.Drawing.Point(332, 28)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(79, 25)
        Me.cmdSave.TabIndex = 9
        Me.cmdSave.Text = "另存为(&S)…"
        '
        'cmdChart
        '
        Me.cmdChart.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdChart.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdChart.Location = New System.Drawing.Point(240, 28)
        Me.cmdChart.Name = "cmdChart"
        Me.cmdChart.Size = New System.Drawing.Size(79, 25)
        Me.cmdChart.TabIndex = 9
        Me.cmdChart.Text = "图表分析(&L)"
        '
        'cmdContrast
        '
        Me.cmdContrast.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdContrast.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdContrast.Location = New System.Drawing.Point(17, 25)
        Me.cmdContrast.Name = "cmdContrast"
        Me.cmdContrast.Size = New System.Drawing.Size(79, 25)
        Me.cmdContrast.TabIndex = 9
        Me.cmdContrast.Text = "对比分析(&C)"
        Me.cmdContrast.Visible = False
        '
        'cmdBoxsColor
        '
        Me.cmdBoxsColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdBoxsColor.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdBoxsColor.Location = New System.Drawing.Point(148, 28)
        Me.cmdBoxsColor.Name = "cmdBoxsColor"
        Me.cmdBoxsColor.Size = New System.Drawing.Size(79, 25)
        Me.cmdBoxsColor.TabIndex = 10
        Me.cmdBoxsColor.Text = "盒子颜色(&B)"
        Me.tlpRemind.SetToolTip(Me.cmdBoxsColor, "查询条件：时间、国家、地区、医院")
        '
        'dgwDetail
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgwDetail.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgwDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgwDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgwDetail.Location = New System.Drawing.Point(246, 0)
        Me.dgwDetail.Name = "dgwDetail"
        Me.dgwDetail.ReadOnly = True
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgwDetail.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgwDetail.RowHeadersVisible = False
        Me.dgwDetail.RowTemplate.Height = 23
        Me.dgwDetail.Size = New System.Drawing.Size(616, 586)
        Me.dgwDetail.TabIndex = 12
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmdBoxsColor)
        Me.GroupBox1.Controls.Add(Me.cmdContrast)
        Me.GroupBox1.Controls.Add(Me.cmdChart)
        Me.GroupBox1.Controls.Add(Me.cmdSave)
        Me.GroupBox1.Controls.Add(Me.cmdPrint)
        Me.GroupBox1.Controls.Add(Me.cmdClose)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.Location = New System.Drawing.Point(246, 586)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(616, 76)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'Panel2
        '
        Me.Panel2.AutoScroll = True
        Me.Panel2.Controls.Add(Me.cboFacKind)
        Me.Panel2.Controls.Add(Me.Panel1)
        Me.Panel2.Controls.Add(Me.cboCountry)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.cboMQuality)
        Me.Panel2.Controls.Add(Me.cboOperator)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(237, 133)
        Me.Panel2.TabIndex = 135
        '
        'cboArea
        '
        Me.cboArea.Location = New System.Drawing.Point(45, 3)
        Me.cboArea.Name = "cboArea"
        Me.cboArea.Size = New System.Drawing.Size(142, 20)
        Me.cboArea.TabIndex = 131
        Me.cboArea.TabStop = False
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Panel2)
        Me.Panel3.Location = New System.Drawing.Point(5, 110)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(237, 133)
        Me.Panel3.TabIndex = 137
        '
        'frmOperation
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(862, 662)
        Me.Controls.Add(Me.dgwDetail)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grpLeft)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmOperation"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "业务量合算"
        Me.grpLeft.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.pnlKind.ResumeLayout(False)
        Me.grpTry.ResumeLayout(False)
        Me.pnlTry.ResumeLayout(False)
        Me.TabKind.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.grpTime.ResumeLayout(False)
        Me.grpTime.PerformLayout()
        CType(Me.dgwDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
