Partial Class frmNewProcess
    Inherits System.Windows.Forms.Form

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtOldID = New System.Windows.Forms.TextBox()
        Me.chklstProcess = New System.Windows.Forms.CheckedListBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.chkDown = New System.Windows.Forms.CheckBox()
        Me.chkUp = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.PicKey = New System.Windows.Forms.PictureBox()
        Me.picKeyboard = New System.Windows.Forms.PictureBox()
        Me.txtDept = New System.Windows.Forms.TextBox()
        Me.txtAssessorID = New System.Windows.Forms.TextBox()
        Me.txtEName = New System.Windows.Forms.TextBox()
        Me.txtEID = New System.Windows.Forms.TextBox()
        Me.txtFactureNO = New System.Windows.Forms.TextBox()
        Me.txtAssessorName = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ZGChart = New ZedGraph.ZedGraphControl()
        Me.lblCustomInfo = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.dgwDetail = New System.Windows.Forms.DataGridView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.par = New System.Windows.Forms.ProgressBar()
        Me.dgwOrder = New System.Windows.Forms.DataGridView()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.pnlLeftTop = New System.Windows.Forms.Panel()
        Me.pnlLeft = New System.Windows.Forms.Panel()
        Me.pnlRight = New System.Windows.Forms.Panel()
        Me.cmdClsAll = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdGetOk = New System.Windows.Forms.Button()
        Me.cmdPassOk = New System.Windows.Forms.Button()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.盒号 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.牙位 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.buttonColumn = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PicKey, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picKeyboard, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.dgwDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.dgwOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.pnlLeftTop.SuspendLayout()
        Me.pnlLeft.SuspendLayout()
        Me.pnlRight.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtOldID)
        Me.GroupBox2.Controls.Add(Me.chklstProcess)
        Me.GroupBox2.Controls.Add(Me.GroupBox5)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox2.Location = New System.Drawing.Point(399, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(266, 265)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "工序"
        '
        'txtOldID
        '
        Me.txtOldID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOldID.Location = New System.Drawing.Point(9, 0)
        Me.txtOldID.Name = "txtOldID"
        Me.txtOldID.Size = New System.Drawing.Size(97, 21)
        Me.txtOldID.TabIndex = 4
        Me.txtOldID.Visible = False
        '
        'chklstProcess
        '
        Me.chklstProcess.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.chklstProcess.CheckOnClick = True
        Me.chklstProcess.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chklstProcess.Font = New System.Drawing.Font("宋体", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.chklstProcess.FormattingEnabled = True
        Me.chklstProcess.Location = New System.Drawing.Point(3, 17)
        Me.chklstProcess.Name = "chklstProcess"
        Me.chklstProcess.Size = New System.Drawing.Size(260, 206)
        Me.chklstProcess.TabIndex = 0
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.chkDown)
        Me.GroupBox5.Controls.Add(Me.chkUp)
        Me.GroupBox5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox5.Location = New System.Drawing.Point(3, 223)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(260, 39)
        Me.GroupBox5.TabIndex = 161
        Me.GroupBox5.TabStop = False
        '
        'chkDown
        '
        Me.chkDown.AutoSize = True
        Me.chkDown.Checked = True
        Me.chkDown.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDown.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.chkDown.Location = New System.Drawing.Point(164, 12)
        Me.chkDown.Name = "chkDown"
        Me.chkDown.Size = New System.Drawing.Size(68, 23)
        Me.chkDown.TabIndex = 5
        Me.chkDown.Text = "下颌"
        Me.chkDown.UseVisualStyleBackColor = True
        '
        'chkUp
        '
        Me.chkUp.AutoSize = True
        Me.chkUp.Checked = True
        Me.chkUp.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUp.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.chkUp.Location = New System.Drawing.Point(47, 12)
        Me.chkUp.Name = "chkUp"
        Me.chkUp.Size = New System.Drawing.Size(68, 23)
        Me.chkUp.TabIndex = 4
        Me.chkUp.Text = "上颌"
        Me.chkUp.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PicKey)
        Me.GroupBox1.Controls.Add(Me.picKeyboard)
        Me.GroupBox1.Controls.Add(Me.txtDept)
        Me.GroupBox1.Controls.Add(Me.txtAssessorID)
        Me.GroupBox1.Controls.Add(Me.txtEName)
        Me.GroupBox1.Controls.Add(Me.txtEID)
        Me.GroupBox1.Controls.Add(Me.txtFactureNO)
        Me.GroupBox1.Controls.Add(Me.txtAssessorName)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(399, 265)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'PicKey
        '
        Me.PicKey.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicKey.Image = Global.OBVATOR.My.Resources.Resources.键盘
        Me.PicKey.Location = New System.Drawing.Point(348, 141)
        Me.PicKey.Name = "PicKey"
        Me.PicKey.Size = New System.Drawing.Size(36, 29)
        Me.PicKey.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicKey.TabIndex = 4
        Me.PicKey.TabStop = False
        '
        'picKeyboard
        '
        Me.picKeyboard.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picKeyboard.Image = Global.OBVATOR.My.Resources.Resources.键盘
        Me.picKeyboard.Location = New System.Drawing.Point(348, 225)
        Me.picKeyboard.Name = "picKeyboard"
        Me.picKeyboard.Size = New System.Drawing.Size(36, 29)
        Me.picKeyboard.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picKeyboard.TabIndex = 3
        Me.picKeyboard.TabStop = False
        '
        'txtDept
        '
        Me.txtDept.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDept.Font = New System.Drawing.Font("宋体", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtDept.Location = New System.Drawing.Point(6, 7)
        Me.txtDept.Name = "txtDept"
        Me.txtDept.ReadOnly = True
        Me.txtDept.Size = New System.Drawing.Size(387, 41)
        Me.txtDept.TabIndex = 1
        Me.txtDept.TabStop = False
        '
        'txtAssessorID
        '
        Me.txtAssessorID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAssessorID.Font = New System.Drawing.Font("宋体", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtAssessorID.Location = New System.Drawing.Point(150, 49)
        Me.txtAssessorID.Name = "txtAssessorID"
        Me.txtAssessorID.Size = New System.Drawing.Size(243, 41)
        Me.txtAssessorID.TabIndex = 0
        '
        'txtEName
        '
        Me.txtEName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEName.Font = New System.Drawing.Font("宋体", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtEName.Location = New System.Drawing.Point(150, 178)
        Me.txtEName.Name = "txtEName"
        Me.txtEName.ReadOnly = True
        Me.txtEName.Size = New System.Drawing.Size(243, 41)
        Me.txtEName.TabIndex = 1
        Me.txtEName.TabStop = False
        '
        'txtEID
        '
        Me.txtEID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEID.Font = New System.Drawing.Font("宋体", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtEID.Location = New System.Drawing.Point(150, 135)
        Me.txtEID.Name = "txtEID"
        Me.txtEID.Size = New System.Drawing.Size(243, 41)
        Me.txtEID.TabIndex = 1
        '
        'txtFactureNO
        '
        Me.txtFactureNO.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFactureNO.Font = New System.Drawing.Font("宋体", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtFactureNO.Location = New System.Drawing.Point(150, 221)
        Me.txtFactureNO.Name = "txtFactureNO"
        Me.txtFactureNO.Size = New System.Drawing.Size(243, 41)
        Me.txtFactureNO.TabIndex = 2
        '
        'txtAssessorName
        '
        Me.txtAssessorName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAssessorName.Font = New System.Drawing.Font("宋体", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtAssessorName.Location = New System.Drawing.Point(150, 92)
        Me.txtAssessorName.Name = "txtAssessorName"
        Me.txtAssessorName.ReadOnly = True
        Me.txtAssessorName.Size = New System.Drawing.Size(243, 41)
        Me.txtAssessorName.TabIndex = 1
        Me.txtAssessorName.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("宋体", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label4.Location = New System.Drawing.Point(14, 227)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(133, 29)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "订单号："
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("宋体", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label5.Location = New System.Drawing.Point(-1, 55)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(158, 29)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "审核人编号"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("宋体", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.Location = New System.Drawing.Point(-1, 141)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(163, 29)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "制作人编号"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("宋体", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label3.Location = New System.Drawing.Point(-1, 184)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(158, 29)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "制作人姓名"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("宋体", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label6.Location = New System.Drawing.Point(-1, 98)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(158, 29)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "审核人姓名"
        '
        'Label7
        '
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label7.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Red
        Me.Label7.Location = New System.Drawing.Point(3, 246)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 16)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "共几份订单"
        Me.Label7.Visible = False
        '
        'ZGChart
        '
        Me.ZGChart.Dock = System.Windows.Forms.DockStyle.Top
        Me.ZGChart.Enabled = False
        Me.ZGChart.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ZGChart.Location = New System.Drawing.Point(0, 0)
        Me.ZGChart.Name = "ZGChart"
        Me.ZGChart.ScrollGrace = 0R
        Me.ZGChart.ScrollMaxX = 0R
        Me.ZGChart.ScrollMaxY = 0R
        Me.ZGChart.ScrollMaxY2 = 0R
        Me.ZGChart.ScrollMinX = 0R
        Me.ZGChart.ScrollMinY = 0R
        Me.ZGChart.ScrollMinY2 = 0R
        Me.ZGChart.Size = New System.Drawing.Size(275, 219)
        Me.ZGChart.TabIndex = 157
        '
        'lblCustomInfo
        '
        Me.lblCustomInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCustomInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCustomInfo.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblCustomInfo.ForeColor = System.Drawing.Color.Black
        Me.lblCustomInfo.Location = New System.Drawing.Point(3, 17)
        Me.lblCustomInfo.Name = "lblCustomInfo"
        Me.lblCustomInfo.Size = New System.Drawing.Size(64, 229)
        Me.lblCustomInfo.TabIndex = 153
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.dgwDetail)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox3.Location = New System.Drawing.Point(0, 283)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(735, 320)
        Me.GroupBox3.TabIndex = 158
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "订单明细"
        '
        'dgwDetail
        '
        Me.dgwDetail.AllowUserToResizeRows = False
        Me.dgwDetail.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle13.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgwDetail.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.dgwDetail.ColumnHeadersHeight = 30
        Me.dgwDetail.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn4, Me.盒号, Me.DataGridViewTextBoxColumn5, Me.Column7, Me.DataGridViewTextBoxColumn6, Me.牙位, Me.DataGridViewTextBoxColumn8, Me.DataGridViewTextBoxColumn9, Me.MID, Me.buttonColumn})
        Me.dgwDetail.ContextMenuStrip = Me.ContextMenuStrip1
        Me.dgwDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgwDetail.Location = New System.Drawing.Point(3, 17)
        Me.dgwDetail.Name = "dgwDetail"
        Me.dgwDetail.ReadOnly = True
        Me.dgwDetail.RowHeadersVisible = False
        Me.dgwDetail.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgwDetail.RowTemplate.Height = 23
        Me.dgwDetail.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgwDetail.Size = New System.Drawing.Size(729, 300)
        Me.dgwDetail.TabIndex = 162
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiDelete})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(101, 26)
        '
        'tsmiDelete
        '
        Me.tsmiDelete.Name = "tsmiDelete"
        Me.tsmiDelete.Size = New System.Drawing.Size(100, 22)
        Me.tsmiDelete.Text = "删除"
        '
        'par
        '
        Me.par.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.par.Location = New System.Drawing.Point(0, 265)
        Me.par.Name = "par"
        Me.par.Size = New System.Drawing.Size(735, 18)
        Me.par.TabIndex = 163
        Me.par.Visible = False
        '
        'dgwOrder
        '
        Me.dgwOrder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgwOrder.Location = New System.Drawing.Point(0, 302)
        Me.dgwOrder.Name = "dgwOrder"
        Me.dgwOrder.ReadOnly = True
        Me.dgwOrder.RowHeadersVisible = False
        Me.dgwOrder.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToFirstHeader
        Me.dgwOrder.RowTemplate.Height = 23
        Me.dgwOrder.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgwOrder.Size = New System.Drawing.Size(275, 271)
        Me.dgwOrder.TabIndex = 159
        '
        'Timer1
        '
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.lblCustomInfo)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox4.Location = New System.Drawing.Point(665, 0)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(70, 265)
        Me.GroupBox4.TabIndex = 160
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "客户习惯"
        '
        'pnlLeftTop
        '
        Me.pnlLeftTop.Controls.Add(Me.GroupBox4)
        Me.pnlLeftTop.Controls.Add(Me.GroupBox2)
        Me.pnlLeftTop.Controls.Add(Me.GroupBox1)
        Me.pnlLeftTop.Controls.Add(Me.par)
        Me.pnlLeftTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlLeftTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlLeftTop.Name = "pnlLeftTop"
        Me.pnlLeftTop.Size = New System.Drawing.Size(735, 283)
        Me.pnlLeftTop.TabIndex = 164
        '
        'pnlLeft
        '
        Me.pnlLeft.Controls.Add(Me.GroupBox3)
        Me.pnlLeft.Controls.Add(Me.pnlLeftTop)
        Me.pnlLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlLeft.Location = New System.Drawing.Point(0, 0)
        Me.pnlLeft.Name = "pnlLeft"
        Me.pnlLeft.Size = New System.Drawing.Size(735, 603)
        Me.pnlLeft.TabIndex = 165
        '
        'pnlRight
        '
        Me.pnlRight.Controls.Add(Me.dgwOrder)
        Me.pnlRight.Controls.Add(Me.cmdClsAll)
        Me.pnlRight.Controls.Add(Me.Panel1)
        Me.pnlRight.Controls.Add(Me.ZGChart)
        Me.pnlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlRight.Location = New System.Drawing.Point(735, 0)
        Me.pnlRight.Name = "pnlRight"
        Me.pnlRight.Size = New System.Drawing.Size(275, 603)
        Me.pnlRight.TabIndex = 166
        '
        'cmdClsAll
        '
        Me.cmdClsAll.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.cmdClsAll.Font = New System.Drawing.Font("宋体", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmdClsAll.Location = New System.Drawing.Point(0, 573)
        Me.cmdClsAll.Name = "cmdClsAll"
        Me.cmdClsAll.Size = New System.Drawing.Size(275, 30)
        Me.cmdClsAll.TabIndex = 169
        Me.cmdClsAll.Text = "清空(&L)"
        Me.cmdClsAll.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cmdGetOk)
        Me.Panel1.Controls.Add(Me.cmdPassOk)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 219)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(275, 83)
        Me.Panel1.TabIndex = 170
        '
        'cmdGetOk
        '
        Me.cmdGetOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdGetOk.Font = New System.Drawing.Font("宋体", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmdGetOk.Location = New System.Drawing.Point(0, 2)
        Me.cmdGetOk.Name = "cmdGetOk"
        Me.cmdGetOk.Size = New System.Drawing.Size(140, 78)
        Me.cmdGetOk.TabIndex = 167
        Me.cmdGetOk.Text = "接收(&G)"
        Me.cmdGetOk.UseVisualStyleBackColor = False
        '
        'cmdPassOk
        '
        Me.cmdPassOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdPassOk.Font = New System.Drawing.Font("宋体", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmdPassOk.Location = New System.Drawing.Point(139, 2)
        Me.cmdPassOk.Name = "cmdPassOk"
        Me.cmdPassOk.Size = New System.Drawing.Size(134, 78)
        Me.cmdPassOk.TabIndex = 168
        Me.cmdPassOk.Text = "完成(&F)"
        Me.cmdPassOk.UseVisualStyleBackColor = False
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.FillWeight = 106.6634!
        Me.DataGridViewTextBoxColumn4.HeaderText = "订单编号"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        '
        '盒号
        '
        Me.盒号.FillWeight = 66.64482!
        Me.盒号.HeaderText = "盒号"
        Me.盒号.Name = "盒号"
        Me.盒号.ReadOnly = True
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.FillWeight = 101.0934!
        Me.DataGridViewTextBoxColumn5.HeaderText = "医院名称"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        '
        'Column7
        '
        Me.Column7.FillWeight = 63.82821!
        Me.Column7.HeaderText = "医生"
        Me.Column7.Name = "Column7"
        Me.Column7.ReadOnly = True
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.FillWeight = 105.6173!
        Me.DataGridViewTextBoxColumn6.HeaderText = "义齿类型"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        '
        '牙位
        '
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle14.NullValue = "Null"
        Me.牙位.DefaultCellStyle = DataGridViewCellStyle14
        Me.牙位.FillWeight = 156.0383!
        Me.牙位.HeaderText = "牙位"
        Me.牙位.Name = "牙位"
        Me.牙位.ReadOnly = True
        Me.牙位.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.牙位.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.FillWeight = 47.08556!
        Me.DataGridViewTextBoxColumn8.HeaderText = "牙色"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.FillWeight = 50.33435!
        Me.DataGridViewTextBoxColumn9.HeaderText = "数量"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        '
        'MID
        '
        Me.MID.HeaderText = "MID"
        Me.MID.Name = "MID"
        Me.MID.ReadOnly = True
        Me.MID.Visible = False
        '
        'buttonColumn
        '
        Me.buttonColumn.FillWeight = 57.47022!
        Me.buttonColumn.HeaderText = ""
        Me.buttonColumn.Name = "buttonColumn"
        Me.buttonColumn.ReadOnly = True
        Me.buttonColumn.Text = "删除"
        '
        'frmNewProcess
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1010, 603)
        Me.Controls.Add(Me.pnlLeft)
        Me.Controls.Add(Me.pnlRight)
        Me.Name = "frmNewProcess"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "流程"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PicKey, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picKeyboard, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.dgwDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.dgwOrder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.pnlLeftTop.ResumeLayout(False)
        Me.pnlLeft.ResumeLayout(False)
        Me.pnlRight.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
