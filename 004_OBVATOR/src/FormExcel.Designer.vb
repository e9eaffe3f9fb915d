Partial Class FormExcel
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormExcel))
        Me.dgvFormwork = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnName = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.ColumnKind = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.ColumnAtt = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Time = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CTSMdelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.CTSMInsert = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmChangeName = New System.Windows.Forms.ToolStripMenuItem()
        Me.TsmDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClosed = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.btnOpenFile = New System.Windows.Forms.Button()
        Me.tvName = New System.Windows.Forms.TreeView()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chbToothKindCount = New System.Windows.Forms.CheckBox()
        Me.chbToothCount = New System.Windows.Forms.CheckBox()
        Me.chbBottom = New System.Windows.Forms.CheckBox()
        Me.chbIsHaveLine = New System.Windows.Forms.CheckBox()
        Me.nudcolmW = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.rdbAuto = New System.Windows.Forms.RadioButton()
        Me.rdbGdcolm = New System.Windows.Forms.RadioButton()
        Me.lbchoosed = New System.Windows.Forms.ListBox()
        Me.lbColums = New System.Windows.Forms.ListBox()
        Me.txtMBname = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnDown = New System.Windows.Forms.Button()
        Me.btnUp = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tvNewName = New System.Windows.Forms.TreeView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chbToothKind = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkGroup = New System.Windows.Forms.CheckBox()
        Me.chkIsNotZero = New System.Windows.Forms.CheckBox()
        Me.chkPriceZero = New System.Windows.Forms.CheckBox()
        Me.chkMergeRow = New System.Windows.Forms.CheckBox()
        Me.chkBinmaterial = New System.Windows.Forms.CheckBox()
        Me.chkNotShowMaterial = New System.Windows.Forms.CheckBox()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.pbKind = New System.Windows.Forms.PictureBox()
        Me.chbWd = New System.Windows.Forms.CheckBox()
        Me.labGX = New System.Windows.Forms.Label()
        Me.ckbLostFee = New System.Windows.Forms.CheckBox()
        Me.ckbWDTooth = New System.Windows.Forms.CheckBox()
        Me.cmbTposKind = New System.Windows.Forms.ComboBox()
        Me.CkbToothKind = New System.Windows.Forms.CheckBox()
        Me.ckbIsUSA = New System.Windows.Forms.CheckBox()
        Me.cboTimeStyle = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ckbUL = New System.Windows.Forms.CheckBox()
        Me.chkHName = New System.Windows.Forms.CheckBox()
        Me.chkDoctor = New System.Windows.Forms.CheckBox()
        Me.chkNoSheet = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtCoTitlelRow = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        CType(Me.dgvFormwork, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.nudcolmW, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbKind, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        'dgvFormwork
        Me.dgvFormwork.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFormwork.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.ColumnName, Me.ColumnKind, Me.ColumnAtt, Me.Time})
        Me.dgvFormwork.ContextMenuStrip = Me.ContextMenuStrip2
        Me.dgvFormwork.Location = New System.Drawing.Point(151, 21)
        Me.dgvFormwork.Name = "dgvFormwork"
        Me.dgvFormwork.RowTemplate.Height = 23
        Me.dgvFormwork.Size = New System.Drawing.Size(507, 366)
        Me.dgvFormwork.TabIndex = 0
        'Column1
        Me.Column1.HeaderText = "行号"
        Me.Column1.Name = "Column1"
        Me.Column1.Width = 65
        'Column2
        Me.Column2.HeaderText = "列号"
        Me.Column2.Name = "Column2"
        Me.Column2.Width = 65
        'ColumnName
        Me.ColumnName.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.ColumnName.HeaderText = "字段内容"
        Me.ColumnName.Name = "ColumnName"
        Me.ColumnName.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColumnName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        'ColumnKind
        Me.ColumnKind.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.ColumnKind.HeaderText = "类型"
        Me.ColumnKind.Items.AddRange(New Object() {"列", "表头/表尾"})
        Me.ColumnKind.Name = "ColumnKind"
        Me.ColumnKind.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColumnKind.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        'ColumnAtt
        Me.ColumnAtt.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.ColumnAtt.HeaderText = "列属性"
        Me.ColumnAtt.Items.AddRange(New Object() {"只显示第一个", "显示全部"})
        Me.ColumnAtt.Name = "ColumnAtt"
        Me.ColumnAtt.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColumnAtt.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        'Time
        Me.Time.HeaderText = "Time"
        Me.Time.Name = "Time"
        Me.Time.Visible = False
        'ContextMenuStrip2
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CTSMdelete, Me.CTSMInsert})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(117, 48)
        'CTSMdelete
        Me.CTSMdelete.Name = "CTSMdelete"
        Me.CTSMdelete.Size = New System.Drawing.Size(116, 22)
        Me.CTSMdelete.Text = "删除(&C)"
        'CTSMInsert
        Me.CTSMInsert.Name = "CTSMInsert"
        Me.CTSMInsert.Size = New System.Drawing.Size(116, 22)
        Me.CTSMInsert.Text = "插入(I)"
        'ContextMenuStrip1
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmChangeName, Me.TsmDelete, Me.tsmCopy})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(117, 70)
        'tsmChangeName
        Me.tsmChangeName.Name = "tsmChangeName"
        Me.tsmChangeName.Size = New System.Drawing.Size(116, 22)
        Me.tsmChangeName.Text = "改名(&R)"
        'TsmDelete
        Me.TsmDelete.Name = "TsmDelete"
        Me.TsmDelete.Size = New System.Drawing.Size(116, 22)
        Me.TsmDelete.Text = "删除(&C)"
        'tsmCopy
        Me.tsmCopy.Name = "tsmCopy"
        Me.tsmCopy.Size = New System.Drawing.Size(116, 22)
        Me.tsmCopy.Text = "复制(P)"
        'btnSave
        Me.btnSave.Location = New System.Drawing.Point(702, 240)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(88, 49)
        Me.btnSave.TabIndex = 3
        Me.btnSave.Text = "保存(&S)"
        Me.btnSave.UseVisualStyleBackColor = True
        'btnClosed
        Me.btnClosed.Location = New System.Drawing.Point(702, 307)
        Me.btnClosed.Name = "btnClosed"
        Me.btnClosed.Size = New System.Drawing.Size(88, 49)
        Me.btnClosed.TabIndex = 4
        Me.btnClosed.Text = "关闭(&C)"
        Me.btnClosed.UseVisualStyleBackColor = True
        'TabControl1
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(672, 473)
        Me.TabControl1.TabIndex = 5
        'TabPage1
        Me.TabPage1.Controls.Add(Me.btnOpenFile)
        Me.TabPage1.Controls.Add(Me.tvName)
        Me.TabPage1.Controls.Add(Me.dgvFormwork)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(664, 447)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "已有模板设置"
        Me.TabPage1.UseVisualStyleBackColor = True
        'btnOpenFile
        Me.btnOpenFile.Location = New System.Drawing.Point(7, 393)
        Me.btnOpenFile.Name = "btnOpenFile"
        Me.btnOpenFile.Size = New System.Drawing.Size(137, 37)
        Me.btnOpenFile.TabIndex = 5
        Me.btnOpenFile.Text = "导入模板文件"
        Me.btnOpenFile.UseVisualStyleBackColor = True
        'tvName
        Me.tvName.ContextMenuStrip = Me.ContextMenuStrip1
        Me.tvName.FullRowSelect = True
        Me.tvName.HideSelection = False
        Me.tvName.Indent = 14
        Me.tvName.ItemHeight = 14
        Me.tvName.Location = New System.Drawing.Point(7, 21)
        Me.tvName.Name = "tvName"
        Me.tvName.Size = New System.Drawing.Size(139, 366)
        Me.tvName.TabIndex = 1
        'Label4
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(7, 6)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 12)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "选择模板："
        'TabPage2
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Controls.Add(Me.chbIsHaveLine)
        Me.TabPage2.Controls.Add(Me.nudcolmW)
        Me.TabPage2.Controls.Add(Me.Label7)
        Me.TabPage2.Controls.Add(Me.rdbAuto)
        Me.TabPage2.Controls.Add(Me.rdbGdcolm)
        Me.TabPage2.Controls.Add(Me.lbchoosed)
        Me.TabPage2.Controls.Add(Me.lbColums)
        Me.TabPage2.Controls.Add(Me.txtMBname)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.btnDown)
        Me.TabPage2.Controls.Add(Me.btnUp)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.tvNewName)
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(664, 447)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "新建模板设置"
        Me.TabPage2.UseVisualStyleBackColor = True
        'GroupBox2
        Me.GroupBox2.Controls.Add(Me.chbToothKindCount)
        Me.GroupBox2.Controls.Add(Me.chbToothCount)
        Me.GroupBox2.Controls.Add(Me.chbBottom)
        Me.GroupBox2.Location = New System.Drawing.Point(506, 358)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(117, 75)
        Me.GroupBox2.TabIndex = 18
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "导出表尾选项"
        'chbToothKindCount
        Me.chbToothKindCount.AutoSize = True
        Me.chbToothKindCount.Location = New System.Drawing.Point(7, 52)
        Me.chbToothKindCount.Name = "chbToothKindCount"
        Me.chbToothKindCount.Size = New System.Drawing.Size(96, 16)
        Me.chbToothKindCount.TabIndex = 18
        Me.chbToothKindCount.Text = "产品大类合计"
        Me.chbToothKindCount.UseVisualStyleBackColor = True
        'chbToothCount
        Me.chbToothCount.AutoSize = True
        Me.chbToothCount.Location = New System.Drawing.Point(7, 36)
        Me.chbToothCount.Name = "chbToothCount"
        Me.chbToothCount.Size = New System.Drawing.Size(72, 16)
        Me.chbToothCount.TabIndex = 17
        Me.chbToothCount.Text = "产品合计"
        Me.chbToothCount.UseVisualStyleBackColor = True
        'chbBottom
        Me.chbBottom.AutoSize = True
        Me.chbBottom.Location = New System.Drawing.Point(7, 20)
        Me.chbBottom.Name = "chbBottom"
        Me.chbBottom.Size = New System.Drawing.Size(72, 16)
        Me.chbBottom.TabIndex = 16
        Me.chbBottom.Text = "订单合计"
        Me.chbBottom.UseVisualStyleBackColor = True
        'chbIsHaveLine
        Me.chbIsHaveLine.AutoSize = True
        Me.chbIsHaveLine.Location = New System.Drawing.Point(513, 316)
        Me.chbIsHaveLine.Name = "chbIsHaveLine"
        Me.chbIsHaveLine.Size = New System.Drawing.Size(72, 16)
        Me.chbIsHaveLine.TabIndex = 17
        Me.chbIsHaveLine.Text = "显示边框"
        Me.chbIsHaveLine.UseVisualStyleBackColor = True
        'nudcolmW
        Me.nudcolmW.DecimalPlaces = 1
        Me.nudcolmW.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.nudcolmW.Location = New System.Drawing.Point(558, 258)
        Me.nudcolmW.Name = "nudcolmW"
        Me.nudcolmW.Size = New System.Drawing.Size(49, 21)
        Me.nudcolmW.TabIndex = 15
        Me.nudcolmW.Value = New Decimal(New Integer() {150, 0, 0, 65536})
        'Label7
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(514, 260)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(41, 12)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "列宽："
        'rdbAuto
        Me.rdbAuto.AutoSize = True
        Me.rdbAuto.Location = New System.Drawing.Point(511, 284)
        Me.rdbAuto.Name = "rdbAuto"
        Me.rdbAuto.Size = New System.Drawing.Size(83, 16)
        Me.rdbAuto.TabIndex = 12
        Me.rdbAuto.TabStop = True
        Me.rdbAuto.Text = "自适应列宽"
        Me.rdbAuto.UseVisualStyleBackColor = True
        'rdbGdcolm
        Me.rdbGdcolm.AutoSize = True
        Me.rdbGdcolm.Location = New System.Drawing.Point(511, 235)
        Me.rdbGdcolm.Name = "rdbGdcolm"
        Me.rdbGdcolm.Size = New System.Drawing.Size(71, 16)
        Me.rdbGdcolm.TabIndex = 11
        Me.rdbGdcolm.TabStop = True
        Me.rdbGdcolm.Text = "固定列宽"
        Me.rdbGdcolm.UseVisualStyleBackColor = True
        'lbchoosed
        Me.lbchoosed.AllowDrop = True
        Me.lbchoosed.FormattingEnabled = True
        Me.lbchoosed.ItemHeight = 12
        Me.lbchoosed.Location = New System.Drawing.Point(332, 21)
        Me.lbchoosed.Name = "lbchoosed"
        Me.lbchoosed.Size = New System.Drawing.Size(157, 412)
        Me.lbchoosed.TabIndex = 1
        'lbColums
        Me.lbColums.FormattingEnabled = True
        Me.lbColums.ItemHeight = 12
        Me.lbColums.Location = New System.Drawing.Point(164, 21)
        Me.lbColums.Name = "lbColums"
        Me.lbColums.Size = New System.Drawing.Size(157, 412)
        Me.lbColums.TabIndex = 0
        'txtMBname
        Me.txtMBname.Location = New System.Drawing.Point(8, 18)
        Me.txtMBname.MaxLength = 20
        Me.txtMBname.Name = "txtMBname"
        Me.txtMBname.ShortcutsEnabled = False
        Me.txtMBname.Size = New System.Drawing.Size(141, 21)
        Me.txtMBname.TabIndex = 9
        'Label6
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 3)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(65, 12)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "新建模板名"
        'btnDown
        Me.btnDown.Location = New System.Drawing.Point(513, 163)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(31, 52)
        Me.btnDown.TabIndex = 7
        Me.btnDown.Text = "下移"
        Me.btnDown.UseVisualStyleBackColor = True
        'btnUp
        Me.btnUp.Location = New System.Drawing.Point(513, 109)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(31, 48)
        Me.btnUp.TabIndex = 6
        Me.btnUp.Text = "上移"
        Me.btnUp.UseVisualStyleBackColor = True
        'Label3
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(333, 3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 12)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "已选内容："
        'Label2
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(164, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 12)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "字段内容："
        'tvNewName
        Me.tvNewName.ContextMenuStrip = Me.ContextMenuStrip1
        Me.tvNewName.HideSelection = False
        Me.tvNewName.Location = New System.Drawing.Point(8, 59)
        Me.tvNewName.Name = "tvNewName"
        Me.tvNewName.Size = New System.Drawing.Size(141, 374)
        Me.tvNewName.TabIndex = 3
        'Label1
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 12)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "选择模板："
        'chbToothKind
        Me.chbToothKind.AutoSize = True
        Me.chbToothKind.Location = New System.Drawing.Point(694, 392)
        Me.chbToothKind.Name = "chbToothKind"
        Me.chbToothKind.Size = New System.Drawing.Size(96, 16)
        Me.chbToothKind.TabIndex = 10
        Me.chbToothKind.Tag = "toothkind字段 值为1"
        Me.chbToothKind.Text = "产品分列导出"
        Me.ToolTip1.SetToolTip(Me.chbToothKind, "产品或产品别名，两个只导出其中一个")
        Me.chbToothKind.UseVisualStyleBackColor = True
        'Label5
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(14, 495)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 12)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "牙位格式"
        'OpenFileDialog1
        Me.OpenFileDialog1.Filter = "excel文件|*.xls"
        Me.OpenFileDialog1.Title = "选择模板文件.xls"
        'chkGroup
        Me.chkGroup.AutoSize = True
        Me.chkGroup.Location = New System.Drawing.Point(558, 487)
        Me.chkGroup.Name = "chkGroup"
        Me.chkGroup.Size = New System.Drawing.Size(72, 16)
        Me.chkGroup.TabIndex = 27
        Me.chkGroup.Text = "分组汇总"
        Me.ToolTip1.SetToolTip(Me.chkGroup, "分sheet时 汇总做为单独的表格显示")
        Me.chkGroup.UseVisualStyleBackColor = True
        'chkIsNotZero
        Me.chkIsNotZero.AutoSize = True
        Me.chkIsNotZero.Location = New System.Drawing.Point(461, 507)
        Me.chkIsNotZero.Name = "chkIsNotZero"
        Me.chkIsNotZero.Size = New System.Drawing.Size(102, 16)
        Me.chkIsNotZero.TabIndex = 28
        Me.chkIsNotZero.Text = "为0金额不显示"
        Me.ToolTip1.SetToolTip(Me.chkIsNotZero, "单价或金额为0时显示为空白")
        Me.chkIsNotZero.UseVisualStyleBackColor = True
        'chkPriceZero
        Me.chkPriceZero.AutoSize = True
        Me.chkPriceZero.Location = New System.Drawing.Point(461, 526)
        Me.chkPriceZero.Name = "chkPriceZero"
        Me.chkPriceZero.Size = New System.Drawing.Size(144, 16)
        Me.chkPriceZero.TabIndex = 29
        Me.chkPriceZero.Text = "金额为0，单价显示成0"
        Me.ToolTip1.SetToolTip(Me.chkPriceZero, "金额为0时，单价显示成0")
        Me.chkPriceZero.UseVisualStyleBackColor = True
        'chkMergeRow
        Me.chkMergeRow.AutoSize = True
        Me.chkMergeRow.Location = New System.Drawing.Point(461, 545)
        Me.chkMergeRow.Name = "chkMergeRow"
        Me.chkMergeRow.Size = New System.Drawing.Size(108, 16)
        Me.chkMergeRow.TabIndex = 30
        Me.chkMergeRow.Text = "相同订单合并行"
        Me.ToolTip1.SetToolTip(Me.chkMergeRow, "列属性为""只显示第一个""时合并订单号相同的行")
        Me.chkMergeRow.UseVisualStyleBackColor = True
        'chkBinmaterial
        Me.chkBinmaterial.AutoSize = True
        Me.chkBinmaterial.Location = New System.Drawing.Point(558, 507)
        Me.chkBinmaterial.Name = "chkBinmaterial"
        Me.chkBinmaterial.Size = New System.Drawing.Size(84, 16)
        Me.chkBinmaterial.TabIndex = 31
        Me.chkBinmaterial.Text = "贵金不重复"
        Me.ToolTip1.SetToolTip(Me.chkBinmaterial, "贵金行的内容不根据列属性重复显示")
        Me.chkBinmaterial.UseVisualStyleBackColor = True
        'chkNotShowMaterial
        Me.chkNotShowMaterial.AutoSize = True
        Me.chkNotShowMaterial.Location = New System.Drawing.Point(694, 370)
        Me.chkNotShowMaterial.Name = "chkNotShowMaterial"
        Me.chkNotShowMaterial.Size = New System.Drawing.Size(84, 16)
        Me.chkNotShowMaterial.TabIndex = 32
        Me.chkNotShowMaterial.Text = "贵金不显示"
        Me.ToolTip1.SetToolTip(Me.chkNotShowMaterial, "显示产品时贵金不跟产品一起显示")
        Me.chkNotShowMaterial.UseVisualStyleBackColor = True
        'ImageList1
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "格式一.jpg")
        Me.ImageList1.Images.SetKeyName(1, "格式二.jpg")
        Me.ImageList1.Images.SetKeyName(2, "格式三.jpg")
        Me.ImageList1.Images.SetKeyName(3, "格式四.jpg")
        Me.ImageList1.Images.SetKeyName(4, "外单格式.jpg")
        Me.ImageList1.Images.SetKeyName(5, "格式五.jpg")
        'pbKind
        Me.pbKind.Location = New System.Drawing.Point(311, 505)
        Me.pbKind.Name = "pbKind"
        Me.pbKind.Size = New System.Drawing.Size(146, 60)
        Me.pbKind.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbKind.TabIndex = 9
        Me.pbKind.TabStop = False
        Me.pbKind.Visible = False
        'chbWd
        Me.chbWd.AutoSize = True
        Me.chbWd.Location = New System.Drawing.Point(343, 509)
        Me.chbWd.Name = "chbWd"
        Me.chbWd.Size = New System.Drawing.Size(72, 16)
        Me.chbWd.TabIndex = 13
        Me.chbWd.Text = "外单牙位"
        Me.chbWd.UseVisualStyleBackColor = True
        Me.chbWd.Visible = False
        'labGX
        Me.labGX.AutoSize = True
        Me.labGX.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labGX.ForeColor = System.Drawing.Color.Blue
        Me.labGX.Location = New System.Drawing.Point(718, 207)
        Me.labGX.Name = "labGX"
        Me.labGX.Size = New System.Drawing.Size(53, 12)
        Me.labGX.TabIndex = 14
        Me.labGX.Text = "检查更新"
        'ckbLostFee
        Me.ckbLostFee.AutoSize = True
        Me.ckbLostFee.Location = New System.Drawing.Point(264, 487)
        Me.ckbLostFee.Name = "ckbLostFee"
        Me.ckbLostFee.Size = New System.Drawing.Size(72, 16)
        Me.ckbLostFee.TabIndex = 15
        Me.ckbLostFee.Text = "显示损耗"
        Me.ckbLostFee.UseVisualStyleBackColor = True
        'ckbWDTooth
        Me.ckbWDTooth.AutoSize = True
        Me.ckbWDTooth.Location = New System.Drawing.Point(189, 526)
        Me.ckbWDTooth.Name = "ckbWDTooth"
        Me.ckbWDTooth.Size = New System.Drawing.Size(120, 16)
        Me.ckbWDTooth.TabIndex = 16
        Me.ckbWDTooth.Text = "关联外单产品名称"
        Me.ckbWDTooth.UseVisualStyleBackColor = True
        'cmbTposKind
        Me.cmbTposKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTposKind.FormattingEnabled = True
        Me.cmbTposKind.Items.AddRange(New Object() {"格式一", "格式二", "格式三", "格式四", "外单牙位", "格式五"})
        Me.cmbTposKind.Location = New System.Drawing.Point(73, 492)
        Me.cmbTposKind.Name = "cmbTposKind"
        Me.cmbTposKind.Size = New System.Drawing.Size(103, 20)
        Me.cmbTposKind.TabIndex = 17
        'CkbToothKind
        Me.CkbToothKind.AutoSize = True
        Me.CkbToothKind.Location = New System.Drawing.Point(189, 543)
        Me.CkbToothKind.Name = "CkbToothKind"
        Me.CkbToothKind.Size = New System.Drawing.Size(108, 16)
        Me.CkbToothKind.TabIndex = 18
        Me.CkbToothKind.Tag = "保存到toothkind 字段 值为 2"
        Me.CkbToothKind.Text = "产品名只占一格"
        Me.CkbToothKind.UseVisualStyleBackColor = True
        'ckbIsUSA
        Me.ckbIsUSA.AutoSize = True
        Me.ckbIsUSA.Location = New System.Drawing.Point(189, 487)
        Me.ckbIsUSA.Name = "ckbIsUSA"
        Me.ckbIsUSA.Size = New System.Drawing.Size(72, 16)
        Me.ckbIsUSA.TabIndex = 19
        Me.ckbIsUSA.Text = "美式牙位"
        Me.ckbIsUSA.UseVisualStyleBackColor = True
        'cboTimeStyle
        Me.cboTimeStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTimeStyle.FormattingEnabled = True
        Me.cboTimeStyle.Items.AddRange(New Object() {"YYYY-MM-DD", "YYYY-MM-DD 0:00:00", "MM-DD-YYYY", "YYYY-MM", "MM-DD", "YYYY/MM/DD", "YYYY年MM月DD日", "MM/DD/YYYY", "DD-MM-YYYY", "DD/MM/YYYY", "YYYYMMDD", "YYMMDD", "DD-英文月份-YYYY", "DD/英文月份/YYYY", "英文月份-DD-YYYY", "英文月份/DD/YYYY"})
        Me.cboTimeStyle.Location = New System.Drawing.Point(8, 16)
        Me.cboTimeStyle.Name = "cboTimeStyle"
        Me.cboTimeStyle.Size = New System.Drawing.Size(160, 20)
        Me.cboTimeStyle.TabIndex = 21
        'GroupBox1
        Me.GroupBox1.Controls.Add(Me.cboTimeStyle)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 517)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(177, 42)
        Me.GroupBox1.TabIndex = 22
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "时间格式"
        'ckbUL
        Me.ckbUL.AutoSize = True
        Me.ckbUL.Location = New System.Drawing.Point(189, 508)
        Me.ckbUL.Name = "ckbUL"
        Me.ckbUL.Size = New System.Drawing.Size(114, 16)
        Me.ckbUL.TabIndex = 23
        Me.ckbUL.Text = "用U/L表示上下颌"
        Me.ckbUL.UseVisualStyleBackColor = True
        'chkHName
        Me.chkHName.AutoSize = True
        Me.chkHName.Location = New System.Drawing.Point(339, 487)
        Me.chkHName.Name = "chkHName"
        Me.chkHName.Size = New System.Drawing.Size(60, 16)
        Me.chkHName.TabIndex = 24
        Me.chkHName.Text = "分医院"
        Me.chkHName.UseVisualStyleBackColor = True
        'chkDoctor
        Me.chkDoctor.AutoSize = True
        Me.chkDoctor.Location = New System.Drawing.Point(402, 487)
        Me.chkDoctor.Name = "chkDoctor"
        Me.chkDoctor.Size = New System.Drawing.Size(60, 16)
        Me.chkDoctor.TabIndex = 25
        Me.chkDoctor.Text = "分医生"
        Me.chkDoctor.UseVisualStyleBackColor = True
        'chkNoSheet
        Me.chkNoSheet.AutoSize = True
        Me.chkNoSheet.Location = New System.Drawing.Point(461, 487)
        Me.chkNoSheet.Name = "chkNoSheet"
        Me.chkNoSheet.Size = New System.Drawing.Size(90, 16)
        Me.chkNoSheet.TabIndex = 26
        Me.chkNoSheet.Text = "不分Sheet表"
        Me.chkNoSheet.UseVisualStyleBackColor = True
        'Panel1
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.txtCoTitlelRow)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Location = New System.Drawing.Point(690, 412)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(119, 139)
        Me.Panel1.TabIndex = 33
        Me.Panel1.Visible = False
        'Label9
        Me.Label9.ForeColor = System.Drawing.Color.Red
        Me.Label9.Location = New System.Drawing.Point(3, 43)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(111, 94)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "注意：分列导出时，指定单元格无内容时自动填写,有内容时系统自动匹配,产品列暂时只能是最后一列，后续将进行完善"
        'txtCoTitlelRow
        Me.txtCoTitlelRow.Location = New System.Drawing.Point(15, 21)
        Me.txtCoTitlelRow.Name = "txtCoTitlelRow"
        Me.txtCoTitlelRow.Size = New System.Drawing.Size(75, 21)
        Me.txtCoTitlelRow.TabIndex = 1
        Me.txtCoTitlelRow.Text = "0"
        'Label8
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(7, 6)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(101, 12)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "产品列头在第几行"
        'FormExcel
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(810, 565)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.chkNotShowMaterial)
        Me.Controls.Add(Me.chkBinmaterial)
        Me.Controls.Add(Me.chkMergeRow)
        Me.Controls.Add(Me.chkPriceZero)
        Me.Controls.Add(Me.chkGroup)
        Me.Controls.Add(Me.chkNoSheet)
        Me.Controls.Add(Me.chbToothKind)
        Me.Controls.Add(Me.chkIsNotZero)
        Me.Controls.Add(Me.chkDoctor)
        Me.Controls.Add(Me.chkHName)
        Me.Controls.Add(Me.ckbLostFee)
        Me.Controls.Add(Me.ckbUL)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ckbIsUSA)
        Me.Controls.Add(Me.pbKind)
        Me.Controls.Add(Me.CkbToothKind)
        Me.Controls.Add(Me.chbWd)
        Me.Controls.Add(Me.cmbTposKind)
        Me.Controls.Add(Me.ckbWDTooth)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.labGX)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnClosed)
        Me.MaximizeBox = False
        Me.Name = "FormExcel"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "设置Excel模板"
        CType(Me.dgvFormwork, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.nudcolmW, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbKind, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
