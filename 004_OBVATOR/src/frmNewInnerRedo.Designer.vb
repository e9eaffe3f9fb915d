Partial Class frmNewInnerRedo
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNewInnerRedo))
        DataGridViewCellStyle3 = New System.Windows.Forms.DataGridViewCellStyle
        Me.lstRedoContent = New System.Windows.Forms.ListBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.dgwDetail = New System.Windows.Forms.DataGridView
        Me.订单编号 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.医院名称 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.医生 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.义齿类型 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.牙位 = New System.Windows.Forms.DataGridViewImageColumn
        Me.颜色 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.数量 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.内返次数 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TPosition = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.MID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.strMDID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.mnuDetailDelAndAdd = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuDDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDAdd = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtDept = New System.Windows.Forms.TextBox
        Me.txtEName = New System.Windows.Forms.TextBox
        Me.txtEID = New System.Windows.Forms.TextBox
        Me.txtFactureNO = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.tvReason = New System.Windows.Forms.TreeView
        Me.lstResponP = New System.Windows.Forms.ListBox
        Me.lstRProcedure = New System.Windows.Forms.ListBox
        Me.dgwRedo = New System.Windows.Forms.DataGridView
        Me.工序 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.原因 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.责任人 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ReasonID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuDeleteRedo = New System.Windows.Forms.ToolStripMenuItem
        Me.dgwOrder = New System.Windows.Forms.DataGridView
        Me.lstProcedure = New System.Windows.Forms.ListBox
        Me.lstReceivePerson = New System.Windows.Forms.ListBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnClose = New System.Windows.Forms.Button
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Label5 = New System.Windows.Forms.Label
        Me.btnPrint = New System.Windows.Forms.Button
        Me.PrintOne = New System.Drawing.Printing.PrintDocument
        Me.PrintPreTest = New System.Windows.Forms.PrintPreviewDialog
        Me.Label8 = New System.Windows.Forms.Label
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.pnlRight = New System.Windows.Forms.Panel
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.GroupBox5.SuspendLayout()
        CType(Me.dgwDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuDetailDelAndAdd.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.dgwRedo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.dgwOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMain.SuspendLayout()
        Me.pnlRight.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstRedoContent
        '
        Me.lstRedoContent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstRedoContent.Font = New System.Drawing.Font("宋体", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lstRedoContent.ForeColor = System.Drawing.Color.Navy
        Me.lstRedoContent.ItemHeight = 33
        Me.lstRedoContent.Items.AddRange(New Object() {"返修", "重做", "不良"})
        Me.lstRedoContent.Location = New System.Drawing.Point(5, 10)
        Me.lstRedoContent.Name = "lstRedoContent"
        Me.lstRedoContent.Size = New System.Drawing.Size(89, 101)
        Me.lstRedoContent.TabIndex = 131
        '
        'cmdOK
        '
        Me.cmdOK.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmdOK.Location = New System.Drawing.Point(5, 10)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(139, 66)
        Me.cmdOK.TabIndex = 128
        Me.cmdOK.Text = "确定(&O)"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.dgwDetail)
        Me.GroupBox5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox5.Font = New System.Drawing.Font("宋体", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(726, 420)
        Me.GroupBox5.TabIndex = 109
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "订单列表"
        '
        'dgwDetail
        '
        Me.dgwDetail.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgwDetail.ColumnHeadersHeight = 26
        Me.dgwDetail.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.订单编号, Me.医院名称, Me.医生, Me.义齿类型, Me.牙位, Me.颜色, Me.数量, Me.内返次数, Me.TPosition, Me.MID, Me.strMDID})
        Me.dgwDetail.ContextMenuStrip = Me.mnuDetailDelAndAdd
        Me.dgwDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgwDetail.Location = New System.Drawing.Point(3, 26)
        Me.dgwDetail.Name = "dgwDetail"
        Me.dgwDetail.ReadOnly = True
        Me.dgwDetail.RowHeadersVisible = False
        Me.dgwDetail.RowHeadersWidth = 50
        Me.dgwDetail.RowTemplate.Height = 23
        Me.dgwDetail.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgwDetail.Size = New System.Drawing.Size(720, 391)
        Me.dgwDetail.TabIndex = 161
        '
        '订单编号
        '
        Me.订单编号.FillWeight = 90.0!
        Me.订单编号.HeaderText = "单号"
        Me.订单编号.Name = "订单编号"
        Me.订单编号.ReadOnly = True
        '
        '医院名称
        '
        Me.医院名称.FillWeight = 89.0!
        Me.医院名称.HeaderText = "医院名称"
        Me.医院名称.Name = "医院名称"
        Me.医院名称.ReadOnly = True
        '
        '医生
        '
        Me.医生.FillWeight = 60.0!
        Me.医生.HeaderText = "医生"
        Me.医生.Name = "医生"
        Me.医生.ReadOnly = True
        '
        '义齿类型
        '
        Me.义齿类型.HeaderText = "义齿产品"
        Me.义齿类型.Name = "义齿类型"
        Me.义齿类型.ReadOnly = True
        '
        '牙位
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.NullValue = resources.GetObject("DataGridViewCellStyle3.NullValue")
        Me.牙位.DefaultCellStyle = DataGridViewCellStyle1
        Me.牙位.HeaderText = "牙位"
        Me.牙位.Name = "牙位"
        Me.牙位.ReadOnly = True
        Me.牙位.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.牙位.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        '颜色
        '
        Me.颜色.FillWeight = 60.0!
        Me.颜色.HeaderText = "牙色"
        Me.颜色.Name = "颜色"
        Me.颜色.ReadOnly = True
        '
        '数量
        '
        Me.数量.FillWeight = 60.0!
        Me.数量.HeaderText = "数量"
        Me.数量.Name = "数量"
        Me.数量.ReadOnly = True
        '
        '内返次数
        '
        Me.内返次数.FillWeight = 60.0!
        Me.内返次数.HeaderText = "内返次数"
        Me.内返次数.Name = "内返次数"
        Me.内返次数.ReadOnly = True
        '
        'TPosition
        '
        Me.TPosition.HeaderText = "TPosition"
        Me.TPosition.Name = "TPosition"
        Me.TPosition.ReadOnly = True
        Me.TPosition.Visible = False
        '
        'MID
        '
        Me.MID.HeaderText = "MID"
        Me.MID.Name = "MID"
        Me.MID.ReadOnly = True
        Me.MID.Visible = False
        '
        'strMDID
        '
        Me.strMDID.HeaderText = "strMDID"
        Me.strMDID.Name = "strMDID"
        Me.strMDID.ReadOnly = True
        Me.strMDID.Visible = False
        '
        'mnuDetailDelAndAdd
        '
        Me.mnuDetailDelAndAdd.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDDelete, Me.mnuDAdd})
        Me.mnuDetailDelAndAdd.Name = "ContextMenuStrip1"
        Me.mnuDetailDelAndAdd.Size = New System.Drawing.Size(118, 48)
        '
        'mnuDDelete
        '
        Me.mnuDDelete.Name = "mnuDDelete"
        Me.mnuDDelete.Size = New System.Drawing.Size(152, 22)
        Me.mnuDDelete.Text = "删除(&D)"
        '
        'mnuDAdd
        '
        Me.mnuDAdd.Name = "mnuDAdd"
        Me.mnuDAdd.Size = New System.Drawing.Size(152, 22)
        Me.mnuDAdd.Text = "增加(&A)"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtDept)
        Me.GroupBox1.Controls.Add(Me.txtEName)
        Me.GroupBox1.Controls.Add(Me.txtEID)
        Me.GroupBox1.Controls.Add(Me.txtFactureNO)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(201, 263)
        Me.GroupBox1.TabIndex = 108
        Me.GroupBox1.TabStop = False
        '
        'txtDept
        '
        Me.txtDept.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDept.Font = New System.Drawing.Font("宋体", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtDept.Location = New System.Drawing.Point(3, 40)
        Me.txtDept.Name = "txtDept"
        Me.txtDept.ReadOnly = True
        Me.txtDept.Size = New System.Drawing.Size(196, 41)
        Me.txtDept.TabIndex = 1
        Me.txtDept.TabStop = False
        '
        'txtEName
        '
        Me.txtEName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEName.Font = New System.Drawing.Font("宋体", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtEName.Location = New System.Drawing.Point(46, 151)
        Me.txtEName.Name = "txtEName"
        Me.txtEName.ReadOnly = True
        Me.txtEName.Size = New System.Drawing.Size(153, 41)
        Me.txtEName.TabIndex = 1
        Me.txtEName.TabStop = False
        '
        'txtEID
        '
        Me.txtEID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEID.Font = New System.Drawing.Font("宋体", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtEID.Location = New System.Drawing.Point(46, 101)
        Me.txtEID.Name = "txtEID"
        Me.txtEID.Size = New System.Drawing.Size(153, 41)
        Me.txtEID.TabIndex = 1
        '
        'txtFactureNO
        '
        Me.txtFactureNO.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFactureNO.Font = New System.Drawing.Font("宋体", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtFactureNO.Location = New System.Drawing.Point(46, 204)
        Me.txtFactureNO.Name = "txtFactureNO"
        Me.txtFactureNO.Size = New System.Drawing.Size(153, 41)
        Me.txtFactureNO.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.Location = New System.Drawing.Point(0, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 19)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "部门"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label4.Location = New System.Drawing.Point(2, 213)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(49, 19)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "单号"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.Location = New System.Drawing.Point(2, 113)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(49, 19)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "工号"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label3.Location = New System.Drawing.Point(2, 161)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(49, 19)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "姓名"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label19.Location = New System.Drawing.Point(324, 11)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(69, 19)
        Me.Label19.TabIndex = 126
        Me.Label19.Text = "接收人"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label18.Location = New System.Drawing.Point(159, 11)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(89, 19)
        Me.Label18.TabIndex = 106
        Me.Label18.Text = "接收工序"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.tvReason)
        Me.GroupBox4.Controls.Add(Me.lstResponP)
        Me.GroupBox4.Controls.Add(Me.lstRProcedure)
        Me.GroupBox4.Controls.Add(Me.dgwRedo)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox4.Location = New System.Drawing.Point(606, 0)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(402, 263)
        Me.GroupBox4.TabIndex = 107
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "内返原因"
        '
        'tvReason
        '
        Me.tvReason.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tvReason.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvReason.Location = New System.Drawing.Point(101, 109)
        Me.tvReason.Name = "tvReason"
        Me.tvReason.Size = New System.Drawing.Size(200, 151)
        Me.tvReason.TabIndex = 165
        '
        'lstResponP
        '
        Me.lstResponP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstResponP.Dock = System.Windows.Forms.DockStyle.Right
        Me.lstResponP.ItemHeight = 12
        Me.lstResponP.Location = New System.Drawing.Point(301, 109)
        Me.lstResponP.Name = "lstResponP"
        Me.lstResponP.Size = New System.Drawing.Size(98, 151)
        Me.lstResponP.TabIndex = 164
        Me.ToolTip1.SetToolTip(Me.lstResponP, "双击写入上面表格")
        '
        'lstRProcedure
        '
        Me.lstRProcedure.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstRProcedure.Dock = System.Windows.Forms.DockStyle.Left
        Me.lstRProcedure.ItemHeight = 12
        Me.lstRProcedure.Location = New System.Drawing.Point(3, 109)
        Me.lstRProcedure.Name = "lstRProcedure"
        Me.lstRProcedure.Size = New System.Drawing.Size(98, 151)
        Me.lstRProcedure.TabIndex = 162
        '
        'dgwRedo
        '
        Me.dgwRedo.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgwRedo.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.工序, Me.原因, Me.责任人, Me.ReasonID})
        Me.dgwRedo.ContextMenuStrip = Me.ContextMenuStrip1
        Me.dgwRedo.Dock = System.Windows.Forms.DockStyle.Top
        Me.dgwRedo.Location = New System.Drawing.Point(3, 17)
        Me.dgwRedo.Name = "dgwRedo"
        Me.dgwRedo.ReadOnly = True
        Me.dgwRedo.RowHeadersVisible = False
        Me.dgwRedo.RowTemplate.Height = 23
        Me.dgwRedo.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgwRedo.Size = New System.Drawing.Size(396, 92)
        Me.dgwRedo.TabIndex = 161
        '
        '工序
        '
        Me.工序.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.工序.FillWeight = 50.0!
        Me.工序.HeaderText = "工序"
        Me.工序.Name = "工序"
        Me.工序.ReadOnly = True
        '
        '原因
        '
        Me.原因.HeaderText = "原因"
        Me.原因.Name = "原因"
        Me.原因.ReadOnly = True
        '
        '责任人
        '
        Me.责任人.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.责任人.FillWeight = 50.0!
        Me.责任人.HeaderText = "责任人"
        Me.责任人.Name = "责任人"
        Me.责任人.ReadOnly = True
        '
        'ReasonID
        '
        Me.ReasonID.HeaderText = "ReasonID"
        Me.ReasonID.Name = "ReasonID"
        Me.ReasonID.ReadOnly = True
        Me.ReasonID.Visible = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDeleteRedo})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(118, 26)
        '
        'mnuDeleteRedo
        '
        Me.mnuDeleteRedo.Name = "mnuDeleteRedo"
        Me.mnuDeleteRedo.Size = New System.Drawing.Size(117, 22)
        Me.mnuDeleteRedo.Text = "删除(&D)"
        '
        'dgwOrder
        '
        Me.dgwOrder.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("宋体", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgwOrder.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgwOrder.ColumnHeadersHeight = 30
        Me.dgwOrder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgwOrder.Location = New System.Drawing.Point(0, 78)
        Me.dgwOrder.Name = "dgwOrder"
        Me.dgwOrder.ReadOnly = True
        Me.dgwOrder.RowHeadersVisible = False
        Me.dgwOrder.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToFirstHeader
        Me.dgwOrder.RowTemplate.Height = 23
        Me.dgwOrder.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgwOrder.Size = New System.Drawing.Size(282, 342)
        Me.dgwOrder.TabIndex = 160
        '
        'lstProcedure
        '
        Me.lstProcedure.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstProcedure.Font = New System.Drawing.Font("宋体", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lstProcedure.ItemHeight = 21
        Me.lstProcedure.Location = New System.Drawing.Point(104, 31)
        Me.lstProcedure.Name = "lstProcedure"
        Me.lstProcedure.Size = New System.Drawing.Size(192, 170)
        Me.lstProcedure.TabIndex = 165
        '
        'lstReceivePerson
        '
        Me.lstReceivePerson.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstReceivePerson.Font = New System.Drawing.Font("宋体", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lstReceivePerson.ItemHeight = 21
        Me.lstReceivePerson.Location = New System.Drawing.Point(306, 31)
        Me.lstReceivePerson.Name = "lstReceivePerson"
        Me.lstReceivePerson.Size = New System.Drawing.Size(96, 170)
        Me.lstReceivePerson.TabIndex = 166
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(91, 98)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(17, 12)
        Me.Label6.TabIndex = 168
        Me.Label6.Text = "→"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(294, 100)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(17, 12)
        Me.Label7.TabIndex = 169
        Me.Label7.Text = "→"
        '
        'btnClose
        '
        Me.btnClose.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnClose.Location = New System.Drawing.Point(151, 42)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(124, 33)
        Me.btnClose.TabIndex = 170
        Me.btnClose.Text = "关闭(&C)"
        '
        'Label5
        '
        Me.Label5.ForeColor = System.Drawing.Color.Red
        Me.Label5.Location = New System.Drawing.Point(0, 113)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(103, 89)
        Me.Label5.TabIndex = 171
        '
        'btnPrint
        '
        Me.btnPrint.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnPrint.Location = New System.Drawing.Point(151, 10)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(124, 33)
        Me.btnPrint.TabIndex = 172
        Me.btnPrint.Text = "打印(&P)"
        '
        'PrintPreTest
        '
        Me.PrintPreTest.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreTest.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreTest.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreTest.Document = Me.PrintOne
        Me.PrintPreTest.Enabled = True
        Me.PrintPreTest.Icon = CType(resources.GetObject("PrintPreTest.Icon"), System.Drawing.Icon)
        Me.PrintPreTest.Name = "PrintPreTest"
        Me.PrintPreTest.Visible = False
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Red
        Me.Label8.Location = New System.Drawing.Point(0, 205)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(382, 36)
        Me.Label8.TabIndex = 173
        Me.Label8.Text = "注意：若选择返修,责任工序应和接收工序相同。若选择重做,责任工序应选择接收工序或接收工序" & _
            "以下的工序。"
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.GroupBox5)
        Me.pnlMain.Controls.Add(Me.pnlRight)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 263)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(1008, 420)
        Me.pnlMain.TabIndex = 174
        '
        'pnlRight
        '
        Me.pnlRight.Controls.Add(Me.dgwOrder)
        Me.pnlRight.Controls.Add(Me.GroupBox3)
        Me.pnlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlRight.Location = New System.Drawing.Point(726, 0)
        Me.pnlRight.Name = "pnlRight"
        Me.pnlRight.Size = New System.Drawing.Size(282, 420)
        Me.pnlRight.TabIndex = 110
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cmdOK)
        Me.GroupBox3.Controls.Add(Me.btnClose)
        Me.GroupBox3.Controls.Add(Me.btnPrint)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox3.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(282, 78)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.GroupBox4)
        Me.pnlTop.Controls.Add(Me.GroupBox2)
        Me.pnlTop.Controls.Add(Me.GroupBox1)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(1008, 263)
        Me.pnlTop.TabIndex = 175
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.lstRedoContent)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.lstProcedure)
        Me.GroupBox2.Controls.Add(Me.lstReceivePerson)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox2.Location = New System.Drawing.Point(201, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(405, 263)
        Me.GroupBox2.TabIndex = 109
        Me.GroupBox2.TabStop = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.Location = New System.Drawing.Point(2, 242)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(401, 12)
        Me.Label9.TabIndex = 174
        Me.Label9.Text = "批量内返时,内返原因应相同,责任人系统自动写入责任工序最后一次制作人" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn1.FillWeight = 50.0!
        Me.DataGridViewTextBoxColumn1.HeaderText = "工序"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "原因"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Width = 201
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn3.FillWeight = 50.0!
        Me.DataGridViewTextBoxColumn3.HeaderText = "责任人"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "ReasonID"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Visible = False
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.FillWeight = 90.0!
        Me.DataGridViewTextBoxColumn5.HeaderText = "单号"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.Width = 104
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.FillWeight = 89.0!
        Me.DataGridViewTextBoxColumn6.HeaderText = "医院名称"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.Width = 103
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.FillWeight = 60.0!
        Me.DataGridViewTextBoxColumn7.HeaderText = "医生"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.Width = 70
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.HeaderText = "义齿产品"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.Width = 116
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.FillWeight = 60.0!
        Me.DataGridViewTextBoxColumn9.HeaderText = "牙色"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.Width = 69
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.FillWeight = 60.0!
        Me.DataGridViewTextBoxColumn10.HeaderText = "数量"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.Width = 70
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.FillWeight = 60.0!
        Me.DataGridViewTextBoxColumn11.HeaderText = "内返次数"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.Width = 69
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.HeaderText = "TPosition"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.Visible = False
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.HeaderText = "MID"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.Visible = False
        '
        'DataGridViewTextBoxColumn14
        '
        Me.DataGridViewTextBoxColumn14.HeaderText = "strMDID"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.Visible = False
        '
        'frmNewInnerRedo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 683)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.pnlTop)
        Me.Name = "frmNewInnerRedo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "内返"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.dgwDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuDetailDelAndAdd.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.dgwRedo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.dgwOrder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMain.ResumeLayout(False)
        Me.pnlRight.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
