<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmManagementProductMeterialCost
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("产品")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("小类", New System.Windows.Forms.TreeNode() {TreeNode1})
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("大类", New System.Windows.Forms.TreeNode() {TreeNode2})
        Me.groupBox1 = New System.Windows.Forms.GroupBox
        Me.tvProduct = New System.Windows.Forms.TreeView
        Me.panel3 = New System.Windows.Forms.Panel
        Me.chkOnlyCer = New System.Windows.Forms.CheckBox
        Me.panel1 = New System.Windows.Forms.Panel
        Me.btnAnalys = New System.Windows.Forms.Button
        Me.rdbProduct = New System.Windows.Forms.RadioButton
        Me.rdbKind = New System.Windows.Forms.RadioButton
        Me.rdbFirstKind = New System.Windows.Forms.RadioButton
        Me.label3 = New System.Windows.Forms.Label
        Me.label2 = New System.Windows.Forms.Label
        Me.label1 = New System.Windows.Forms.Label
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker
        Me.dtpStart = New System.Windows.Forms.DateTimePicker
        Me.groupBox2 = New System.Windows.Forms.GroupBox
        Me.dgvTotal = New System.Windows.Forms.DataGridView
        Me.大类 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.小类 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.义齿产品 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.产品数量 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.产品售价 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.材料成本 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.单位成本 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.明细 = New System.Windows.Forms.DataGridViewButtonColumn
        Me.tabControl1 = New System.Windows.Forms.TabControl
        Me.tabPage1 = New System.Windows.Forms.TabPage
        Me.dgvDetail = New System.Windows.Forms.DataGridView
        Me.材料名称 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.规格 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.批号 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.供货商 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.数量 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.定价 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.小计 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dgvFac = New System.Windows.Forms.DataGridView
        Me.订单号 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.收模时间 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.发货时间 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.toothKind = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.toothKindSub = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tabPage2 = New System.Windows.Forms.TabPage
        Me.label5 = New System.Windows.Forms.Label
        Me.label4 = New System.Windows.Forms.Label
        Me.panel2 = New System.Windows.Forms.Panel
        Me.radioButton6 = New System.Windows.Forms.RadioButton
        Me.radioButton5 = New System.Windows.Forms.RadioButton
        Me.radioButton4 = New System.Windows.Forms.RadioButton
        Me.tabPage3 = New System.Windows.Forms.TabPage
        Me.panel4 = New System.Windows.Forms.Panel
        Me.label6 = New System.Windows.Forms.Label
        Me.dataGridView3 = New System.Windows.Forms.DataGridView
        Me.dataGridViewTextBoxColumn18 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dataGridViewTextBoxColumn19 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column19 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column20 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column21 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.groupBox1.SuspendLayout()
        Me.panel3.SuspendLayout()
        Me.panel1.SuspendLayout()
        Me.groupBox2.SuspendLayout()
        CType(Me.dgvTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabControl1.SuspendLayout()
        Me.tabPage1.SuspendLayout()
        CType(Me.dgvDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvFac, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPage2.SuspendLayout()
        Me.panel2.SuspendLayout()
        Me.tabPage3.SuspendLayout()
        Me.panel4.SuspendLayout()
        CType(Me.dataGridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'groupBox1
        '
        Me.groupBox1.Controls.Add(Me.tvProduct)
        Me.groupBox1.Controls.Add(Me.panel3)
        Me.groupBox1.Controls.Add(Me.panel1)
        Me.groupBox1.Dock = System.Windows.Forms.DockStyle.Left
        Me.groupBox1.Location = New System.Drawing.Point(0, 0)
        Me.groupBox1.Name = "groupBox1"
        Me.groupBox1.Size = New System.Drawing.Size(241, 497)
        Me.groupBox1.TabIndex = 3
        Me.groupBox1.TabStop = False
        Me.groupBox1.Text = "条件"
        '
        'tvProduct
        '
        Me.tvProduct.CheckBoxes = True
        Me.tvProduct.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvProduct.Location = New System.Drawing.Point(3, 126)
        Me.tvProduct.Name = "tvProduct"
        TreeNode1.Name = "节点2"
        TreeNode1.Text = "产品"
        TreeNode2.Name = "节点1"
        TreeNode2.Text = "小类"
        TreeNode3.Name = "节点0"
        TreeNode3.Text = "大类"
        Me.tvProduct.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode3})
        Me.tvProduct.Size = New System.Drawing.Size(235, 334)
        Me.tvProduct.TabIndex = 1
        '
        'panel3
        '
        Me.panel3.Controls.Add(Me.chkOnlyCer)
        Me.panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panel3.Location = New System.Drawing.Point(3, 460)
        Me.panel3.Name = "panel3"
        Me.panel3.Size = New System.Drawing.Size(235, 34)
        Me.panel3.TabIndex = 3
        '
        'chkOnlyCer
        '
        Me.chkOnlyCer.AutoSize = True
        Me.chkOnlyCer.Location = New System.Drawing.Point(14, 9)
        Me.chkOnlyCer.Name = "chkOnlyCer"
        Me.chkOnlyCer.Size = New System.Drawing.Size(192, 16)
        Me.chkOnlyCer.TabIndex = 0
        Me.chkOnlyCer.Text = "只统计精确绑定到订单号的材料"
        Me.chkOnlyCer.UseVisualStyleBackColor = True
        '
        'panel1
        '
        Me.panel1.Controls.Add(Me.btnAnalys)
        Me.panel1.Controls.Add(Me.rdbProduct)
        Me.panel1.Controls.Add(Me.rdbKind)
        Me.panel1.Controls.Add(Me.rdbFirstKind)
        Me.panel1.Controls.Add(Me.label3)
        Me.panel1.Controls.Add(Me.label2)
        Me.panel1.Controls.Add(Me.label1)
        Me.panel1.Controls.Add(Me.dtpEnd)
        Me.panel1.Controls.Add(Me.dtpStart)
        Me.panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.panel1.Location = New System.Drawing.Point(3, 17)
        Me.panel1.Name = "panel1"
        Me.panel1.Size = New System.Drawing.Size(235, 109)
        Me.panel1.TabIndex = 0
        '
        'btnAnalys
        '
        Me.btnAnalys.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnAnalys.Location = New System.Drawing.Point(0, 80)
        Me.btnAnalys.Name = "btnAnalys"
        Me.btnAnalys.Size = New System.Drawing.Size(235, 29)
        Me.btnAnalys.TabIndex = 5
        Me.btnAnalys.Text = "分析"
        Me.btnAnalys.UseVisualStyleBackColor = True
        '
        'rdbProduct
        '
        Me.rdbProduct.AutoSize = True
        Me.rdbProduct.Checked = True
        Me.rdbProduct.Location = New System.Drawing.Point(180, 52)
        Me.rdbProduct.Name = "rdbProduct"
        Me.rdbProduct.Size = New System.Drawing.Size(47, 16)
        Me.rdbProduct.TabIndex = 4
        Me.rdbProduct.TabStop = True
        Me.rdbProduct.Text = "产品"
        Me.rdbProduct.UseVisualStyleBackColor = True
        '
        'rdbKind
        '
        Me.rdbKind.AutoSize = True
        Me.rdbKind.Location = New System.Drawing.Point(127, 52)
        Me.rdbKind.Name = "rdbKind"
        Me.rdbKind.Size = New System.Drawing.Size(47, 16)
        Me.rdbKind.TabIndex = 4
        Me.rdbKind.Text = "小类"
        Me.rdbKind.UseVisualStyleBackColor = True
        '
        'rdbFirstKind
        '
        Me.rdbFirstKind.AutoSize = True
        Me.rdbFirstKind.Location = New System.Drawing.Point(74, 52)
        Me.rdbFirstKind.Name = "rdbFirstKind"
        Me.rdbFirstKind.Size = New System.Drawing.Size(47, 16)
        Me.rdbFirstKind.TabIndex = 4
        Me.rdbFirstKind.Text = "大类"
        Me.rdbFirstKind.UseVisualStyleBackColor = True
        '
        'label3
        '
        Me.label3.AutoSize = True
        Me.label3.Location = New System.Drawing.Point(3, 54)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(65, 12)
        Me.label3.TabIndex = 3
        Me.label3.Text = "汇总方式："
        '
        'label2
        '
        Me.label2.AutoSize = True
        Me.label2.Location = New System.Drawing.Point(5, 2)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(53, 12)
        Me.label2.TabIndex = 2
        Me.label2.Text = "加工时间"
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(106, 26)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(17, 12)
        Me.label1.TabIndex = 1
        Me.label1.Text = "—"
        '
        'dtpEnd
        '
        Me.dtpEnd.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpEnd.Location = New System.Drawing.Point(129, 20)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.Size = New System.Drawing.Size(97, 21)
        Me.dtpEnd.TabIndex = 0
        '
        'dtpStart
        '
        Me.dtpStart.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpStart.Location = New System.Drawing.Point(3, 20)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(97, 21)
        Me.dtpStart.TabIndex = 0
        '
        'groupBox2
        '
        Me.groupBox2.Controls.Add(Me.dgvTotal)
        Me.groupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.groupBox2.Location = New System.Drawing.Point(241, 0)
        Me.groupBox2.Name = "groupBox2"
        Me.groupBox2.Size = New System.Drawing.Size(842, 335)
        Me.groupBox2.TabIndex = 2
        Me.groupBox2.TabStop = False
        Me.groupBox2.Text = "分析结果"
        '
        'dgvTotal
        '
        Me.dgvTotal.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTotal.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.大类, Me.小类, Me.义齿产品, Me.产品数量, Me.产品售价, Me.材料成本, Me.单位成本, Me.明细})
        Me.dgvTotal.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvTotal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvTotal.Location = New System.Drawing.Point(3, 17)
        Me.dgvTotal.Name = "dgvTotal"
        Me.dgvTotal.RowTemplate.Height = 23
        Me.dgvTotal.Size = New System.Drawing.Size(836, 315)
        Me.dgvTotal.TabIndex = 0
        '
        '大类
        '
        Me.大类.HeaderText = "大类"
        Me.大类.Name = "大类"
        Me.大类.ReadOnly = True
        '
        '小类
        '
        Me.小类.HeaderText = "小类"
        Me.小类.Name = "小类"
        Me.小类.ReadOnly = True
        '
        '义齿产品
        '
        Me.义齿产品.HeaderText = "义齿产品"
        Me.义齿产品.Name = "义齿产品"
        Me.义齿产品.ReadOnly = True
        '
        '产品数量
        '
        Me.产品数量.HeaderText = "产品数量"
        Me.产品数量.Name = "产品数量"
        Me.产品数量.ReadOnly = True
        '
        '产品售价
        '
        Me.产品售价.HeaderText = "产品售价"
        Me.产品售价.Name = "产品售价"
        '
        '材料成本
        '
        Me.材料成本.HeaderText = "材料成本"
        Me.材料成本.Name = "材料成本"
        Me.材料成本.ReadOnly = True
        '
        '单位成本
        '
        Me.单位成本.HeaderText = "单位成本"
        Me.单位成本.Name = "单位成本"
        Me.单位成本.ReadOnly = True
        '
        '明细
        '
        Me.明细.HeaderText = "查看明细"
        Me.明细.Name = "明细"
        '
        'tabControl1
        '
        Me.tabControl1.Controls.Add(Me.tabPage1)
        Me.tabControl1.Controls.Add(Me.tabPage2)
        Me.tabControl1.Controls.Add(Me.tabPage3)
        Me.tabControl1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tabControl1.Location = New System.Drawing.Point(241, 335)
        Me.tabControl1.Name = "tabControl1"
        Me.tabControl1.SelectedIndex = 0
        Me.tabControl1.Size = New System.Drawing.Size(842, 162)
        Me.tabControl1.TabIndex = 1
        '
        'tabPage1
        '
        Me.tabPage1.Controls.Add(Me.dgvDetail)
        Me.tabPage1.Controls.Add(Me.dgvFac)
        Me.tabPage1.Location = New System.Drawing.Point(4, 22)
        Me.tabPage1.Name = "tabPage1"
        Me.tabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPage1.Size = New System.Drawing.Size(834, 136)
        Me.tabPage1.TabIndex = 0
        Me.tabPage1.Text = "明细列表"
        Me.tabPage1.UseVisualStyleBackColor = True
        '
        'dgvDetail
        '
        Me.dgvDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDetail.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.材料名称, Me.规格, Me.批号, Me.供货商, Me.数量, Me.定价, Me.小计})
        Me.dgvDetail.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDetail.Location = New System.Drawing.Point(428, 3)
        Me.dgvDetail.Name = "dgvDetail"
        Me.dgvDetail.RowTemplate.Height = 23
        Me.dgvDetail.Size = New System.Drawing.Size(403, 130)
        Me.dgvDetail.TabIndex = 0
        '
        '材料名称
        '
        Me.材料名称.HeaderText = "材料名称"
        Me.材料名称.Name = "材料名称"
        Me.材料名称.ReadOnly = True
        Me.材料名称.Width = 78
        '
        '规格
        '
        Me.规格.HeaderText = "规格"
        Me.规格.Name = "规格"
        Me.规格.ReadOnly = True
        Me.规格.Width = 54
        '
        '批号
        '
        Me.批号.HeaderText = "批号"
        Me.批号.Name = "批号"
        Me.批号.ReadOnly = True
        Me.批号.Width = 54
        '
        '供货商
        '
        Me.供货商.HeaderText = "供货商"
        Me.供货商.Name = "供货商"
        Me.供货商.ReadOnly = True
        Me.供货商.Width = 66
        '
        '数量
        '
        Me.数量.HeaderText = "数量"
        Me.数量.Name = "数量"
        Me.数量.Width = 54
        '
        '定价
        '
        Me.定价.HeaderText = "定价"
        Me.定价.Name = "定价"
        Me.定价.Width = 54
        '
        '小计
        '
        Me.小计.HeaderText = "小计"
        Me.小计.Name = "小计"
        Me.小计.Width = 54
        '
        'dgvFac
        '
        Me.dgvFac.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFac.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.订单号, Me.收模时间, Me.发货时间, Me.toothKind, Me.toothKindSub})
        Me.dgvFac.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvFac.Dock = System.Windows.Forms.DockStyle.Left
        Me.dgvFac.Location = New System.Drawing.Point(3, 3)
        Me.dgvFac.Name = "dgvFac"
        Me.dgvFac.RowTemplate.Height = 23
        Me.dgvFac.Size = New System.Drawing.Size(425, 130)
        Me.dgvFac.TabIndex = 1
        '
        '订单号
        '
        Me.订单号.HeaderText = "订单号"
        Me.订单号.Name = "订单号"
        Me.订单号.ReadOnly = True
        Me.订单号.Width = 66
        '
        '收模时间
        '
        Me.收模时间.HeaderText = "收模时间"
        Me.收模时间.Name = "收模时间"
        Me.收模时间.Width = 78
        '
        '发货时间
        '
        Me.发货时间.HeaderText = "发货时间"
        Me.发货时间.Name = "发货时间"
        Me.发货时间.Width = 78
        '
        'toothKind
        '
        Me.toothKind.HeaderText = "义齿产品"
        Me.toothKind.Name = "toothKind"
        Me.toothKind.ReadOnly = True
        Me.toothKind.Width = 78
        '
        'toothKindSub
        '
        Me.toothKindSub.HeaderText = "产品小计"
        Me.toothKindSub.Name = "toothKindSub"
        Me.toothKindSub.ReadOnly = True
        Me.toothKindSub.Width = 78
        '
        'tabPage2
        '
        Me.tabPage2.Controls.Add(Me.label5)
        Me.tabPage2.Controls.Add(Me.label4)
        Me.tabPage2.Controls.Add(Me.panel2)
        Me.tabPage2.Location = New System.Drawing.Point(4, 22)
        Me.tabPage2.Name = "tabPage2"
        Me.tabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPage2.Size = New System.Drawing.Size(834, 136)
        Me.tabPage2.TabIndex = 1
        Me.tabPage2.Text = "变化趋势"
        Me.tabPage2.UseVisualStyleBackColor = True
        '
        'label5
        '
        Me.label5.AutoSize = True
        Me.label5.Location = New System.Drawing.Point(239, 58)
        Me.label5.Name = "label5"
        Me.label5.Size = New System.Drawing.Size(257, 12)
        Me.label5.TabIndex = 1
        Me.label5.Text = "横向坐标为：按照左侧周期条件显示的当前周期"
        '
        'label4
        '
        Me.label4.AutoSize = True
        Me.label4.Location = New System.Drawing.Point(94, 27)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(293, 12)
        Me.label4.TabIndex = 1
        Me.label4.Text = "纵向坐标单位为元，内容为当前周期内产品的平均成本"
        '
        'panel2
        '
        Me.panel2.Controls.Add(Me.radioButton6)
        Me.panel2.Controls.Add(Me.radioButton5)
        Me.panel2.Controls.Add(Me.radioButton4)
        Me.panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.panel2.Location = New System.Drawing.Point(3, 3)
        Me.panel2.Name = "panel2"
        Me.panel2.Size = New System.Drawing.Size(72, 131)
        Me.panel2.TabIndex = 0
        '
        'radioButton6
        '
        Me.radioButton6.AutoSize = True
        Me.radioButton6.Location = New System.Drawing.Point(21, 87)
        Me.radioButton6.Name = "radioButton6"
        Me.radioButton6.Size = New System.Drawing.Size(35, 16)
        Me.radioButton6.TabIndex = 2
        Me.radioButton6.TabStop = True
        Me.radioButton6.Text = "月"
        Me.radioButton6.UseVisualStyleBackColor = True
        '
        'radioButton5
        '
        Me.radioButton5.AutoSize = True
        Me.radioButton5.Location = New System.Drawing.Point(21, 51)
        Me.radioButton5.Name = "radioButton5"
        Me.radioButton5.Size = New System.Drawing.Size(35, 16)
        Me.radioButton5.TabIndex = 1
        Me.radioButton5.TabStop = True
        Me.radioButton5.Text = "周"
        Me.radioButton5.UseVisualStyleBackColor = True
        '
        'radioButton4
        '
        Me.radioButton4.AutoSize = True
        Me.radioButton4.Location = New System.Drawing.Point(21, 15)
        Me.radioButton4.Name = "radioButton4"
        Me.radioButton4.Size = New System.Drawing.Size(35, 16)
        Me.radioButton4.TabIndex = 0
        Me.radioButton4.TabStop = True
        Me.radioButton4.Text = "天"
        Me.radioButton4.UseVisualStyleBackColor = True
        '
        'tabPage3
        '
        Me.tabPage3.Controls.Add(Me.panel4)
        Me.tabPage3.Controls.Add(Me.dataGridView3)
        Me.tabPage3.Location = New System.Drawing.Point(4, 22)
        Me.tabPage3.Name = "tabPage3"
        Me.tabPage3.Size = New System.Drawing.Size(834, 136)
        Me.tabPage3.TabIndex = 2
        Me.tabPage3.Text = "成本构成"
        Me.tabPage3.UseVisualStyleBackColor = True
        '
        'panel4
        '
        Me.panel4.Controls.Add(Me.label6)
        Me.panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panel4.Location = New System.Drawing.Point(519, 0)
        Me.panel4.Name = "panel4"
        Me.panel4.Size = New System.Drawing.Size(315, 137)
        Me.panel4.TabIndex = 2
        '
        'label6
        '
        Me.label6.AutoSize = True
        Me.label6.Location = New System.Drawing.Point(42, 29)
        Me.label6.Name = "label6"
        Me.label6.Size = New System.Drawing.Size(185, 12)
        Me.label6.TabIndex = 0
        Me.label6.Text = "柱状图显示每个员工的材料成本。"
        '
        'dataGridView3
        '
        Me.dataGridView3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dataGridView3.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dataGridViewTextBoxColumn18, Me.dataGridViewTextBoxColumn19, Me.Column19, Me.Column20, Me.Column21})
        Me.dataGridView3.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dataGridView3.Dock = System.Windows.Forms.DockStyle.Left
        Me.dataGridView3.Location = New System.Drawing.Point(0, 0)
        Me.dataGridView3.Name = "dataGridView3"
        Me.dataGridView3.RowTemplate.Height = 23
        Me.dataGridView3.Size = New System.Drawing.Size(519, 137)
        Me.dataGridView3.TabIndex = 1
        '
        'dataGridViewTextBoxColumn18
        '
        Me.dataGridViewTextBoxColumn18.HeaderText = "序号"
        Me.dataGridViewTextBoxColumn18.Name = "dataGridViewTextBoxColumn18"
        Me.dataGridViewTextBoxColumn18.ReadOnly = True
        '
        'dataGridViewTextBoxColumn19
        '
        Me.dataGridViewTextBoxColumn19.HeaderText = "部门"
        Me.dataGridViewTextBoxColumn19.Name = "dataGridViewTextBoxColumn19"
        Me.dataGridViewTextBoxColumn19.ReadOnly = True
        '
        'Column19
        '
        Me.Column19.HeaderText = "员工"
        Me.Column19.Name = "Column19"
        Me.Column19.ReadOnly = True
        '
        'Column20
        '
        Me.Column20.HeaderText = "当前产品平均材料成本"
        Me.Column20.Name = "Column20"
        Me.Column20.ReadOnly = True
        '
        'Column21
        '
        Me.Column21.HeaderText = "占比"
        Me.Column21.Name = "Column21"
        Me.Column21.ReadOnly = True
        '
        'frmManagementProductMeterialCost
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1083, 497)
        Me.Controls.Add(Me.groupBox2)
        Me.Controls.Add(Me.tabControl1)
        Me.Controls.Add(Me.groupBox1)
        Me.Name = "frmManagementProductMeterialCost"
        Me.Text = "产品材料成本分析"
        Me.groupBox1.ResumeLayout(False)
        Me.panel3.ResumeLayout(False)
        Me.panel3.PerformLayout()
        Me.panel1.ResumeLayout(False)
        Me.panel1.PerformLayout()
        Me.groupBox2.ResumeLayout(False)
        CType(Me.dgvTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabControl1.ResumeLayout(False)
        Me.tabPage1.ResumeLayout(False)
        CType(Me.dgvDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvFac, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPage2.ResumeLayout(False)
        Me.tabPage2.PerformLayout()
        Me.panel2.ResumeLayout(False)
        Me.panel2.PerformLayout()
        Me.tabPage3.ResumeLayout(False)
        Me.panel4.ResumeLayout(False)
        Me.panel4.PerformLayout()
        CType(Me.dataGridView3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents groupBox1 As System.Windows.Forms.GroupBox
    Private WithEvents tvProduct As System.Windows.Forms.TreeView
    Private WithEvents panel3 As System.Windows.Forms.Panel
    Private WithEvents chkOnlyCer As System.Windows.Forms.CheckBox
    Private WithEvents panel1 As System.Windows.Forms.Panel
    Private WithEvents btnAnalys As System.Windows.Forms.Button
    Private WithEvents rdbProduct As System.Windows.Forms.RadioButton
    Private WithEvents rdbKind As System.Windows.Forms.RadioButton
    Private WithEvents rdbFirstKind As System.Windows.Forms.RadioButton
    Private WithEvents label3 As System.Windows.Forms.Label
    Private WithEvents label2 As System.Windows.Forms.Label
    Private WithEvents label1 As System.Windows.Forms.Label
    Private WithEvents dtpEnd As System.Windows.Forms.DateTimePicker
    Private WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Private WithEvents groupBox2 As System.Windows.Forms.GroupBox
    Private WithEvents dgvTotal As System.Windows.Forms.DataGridView
    Private WithEvents tabControl1 As System.Windows.Forms.TabControl
    Private WithEvents tabPage1 As System.Windows.Forms.TabPage
    Private WithEvents dgvDetail As System.Windows.Forms.DataGridView
    Private WithEvents tabPage2 As System.Windows.Forms.TabPage
    Private WithEvents label5 As System.Windows.Forms.Label
    Private WithEvents label4 As System.Windows.Forms.Label
    Private WithEvents panel2 As System.Windows.Forms.Panel
    Private WithEvents radioButton6 As System.Windows.Forms.RadioButton
    Private WithEvents radioButton5 As System.Windows.Forms.RadioButton
    Private WithEvents radioButton4 As System.Windows.Forms.RadioButton
    Private WithEvents tabPage3 As System.Windows.Forms.TabPage
    Private WithEvents panel4 As System.Windows.Forms.Panel
    Private WithEvents label6 As System.Windows.Forms.Label
    Private WithEvents dataGridView3 As System.Windows.Forms.DataGridView
    Private WithEvents dataGridViewTextBoxColumn18 As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents dataGridViewTextBoxColumn19 As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents Column19 As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents Column20 As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents Column21 As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgvFac As System.Windows.Forms.DataGridView
    Friend WithEvents 订单号 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 收模时间 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 发货时间 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents toothKind As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents toothKindSub As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 大类 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 小类 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 义齿产品 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 产品数量 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 产品售价 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 材料成本 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 单位成本 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 明细 As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents 材料名称 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 规格 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 批号 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 供货商 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 数量 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 定价 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 小计 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
