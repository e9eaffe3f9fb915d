Partial Class frmDefDept
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDefDept))
        Me.lstDept = New System.Windows.Forms.ListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.DgvExTime = New DataGridViewEx.DgvEx()
        Me.收模时间 = New DataGridViewEx.DataGridViewComboEditBoxColumn()
        Me.时间点 = New DataGridViewEx.DataGridViewComboEditBoxColumn()
        Me.ChkQCDept = New System.Windows.Forms.CheckBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.rdbFacNum = New System.Windows.Forms.RadioButton()
        Me.rdbProduct = New System.Windows.Forms.RadioButton()
        Me.rdbModle = New System.Windows.Forms.RadioButton()
        Me.txtPercent = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.txtRemark = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtNum = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtDay = New System.Windows.Forms.TextBox()
        Me.txtHour = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtMin = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtFName = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lstProLine = New System.Windows.Forms.ListBox()
        Me.cboProLine = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cboNextDept = New System.Windows.Forms.ComboBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.ctmDept = New System.Windows.Forms.ContextMenu()
        Me.mnuDel = New System.Windows.Forms.MenuItem()
        Me.mnuModifyDName = New System.Windows.Forms.MenuItem()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtSearchAllPro = New System.Windows.Forms.TextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lstAllPro = New System.Windows.Forms.ListBox()
        Me.cboProKind = New System.Windows.Forms.ComboBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtSearchDeptPro = New System.Windows.Forms.TextBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.lstDeptPro = New System.Windows.Forms.ListBox()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.cmdDel = New System.Windows.Forms.Button()
        Me.cmdDelAll = New System.Windows.Forms.Button()
        Me.cmdAddAll = New System.Windows.Forms.Button()
        Me.cboProduce = New System.Windows.Forms.ComboBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.lstProduce = New System.Windows.Forms.ListBox()
        Me.ctmDProP = New System.Windows.Forms.ContextMenu()
        Me.mnuDPPDel = New System.Windows.Forms.MenuItem()
        Me.tlpRemind = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtPDay = New System.Windows.Forms.TextBox()
        Me.txtPHour = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtPMin = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmdCopyPro = New System.Windows.Forms.Button()
        Me.lblMCount = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        CType(Me.DgvExTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstDept
        '
        Me.lstDept.ItemHeight = 12
        Me.lstDept.Location = New System.Drawing.Point(4, 16)
        Me.lstDept.Name = "lstDept"
        Me.lstDept.Size = New System.Drawing.Size(161, 544)
        Me.lstDept.TabIndex = 0
        Me.lstDept.TabStop = False
        Me.tlpRemind.SetToolTip(Me.lstDept, "点击右键删除")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(49, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "名称"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox8)
        Me.GroupBox1.Controls.Add(Me.ChkQCDept)
        Me.GroupBox1.Controls.Add(Me.GroupBox7)
        Me.GroupBox1.Controls.Add(Me.txtPercent)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.txtName)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtRemark)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtNum)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtDay)
        Me.GroupBox1.Controls.Add(Me.txtHour)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtMin)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.txtFName)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(623, 7)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(242, 415)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "添加工序"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.DgvExTime)
        Me.GroupBox8.Location = New System.Drawing.Point(10, 289)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(224, 120)
        Me.GroupBox8.TabIndex = 14
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "最晚接收、清货、提醒时间设置"
        Me.GroupBox8.Visible = False
        '
        'DgvExTime
        '
        Me.DgvExTime.AllowUserToAddRows = False
        Me.DgvExTime.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvExTime.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.收模时间, Me.时间点})
        Me.DgvExTime.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DgvExTime.Location = New System.Drawing.Point(3, 17)
        Me.DgvExTime.Name = "DgvExTime"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.DgvExTime.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.DgvExTime.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToDisplayedHeaders
        Me.DgvExTime.RowTemplate.Height = 23
        Me.DgvExTime.Size = New System.Drawing.Size(218, 100)
        Me.DgvExTime.TabIndex = 54
        '
        '收模时间
        '
        Me.收模时间.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.收模时间.HeaderText = "收模时间"
        Me.收模时间.Name = "收模时间"
        Me.收模时间.Width = 70
        '
        '时间点
        '
        Me.时间点.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.时间点.HeaderText = "时间点"
        Me.时间点.Name = "时间点"
        Me.时间点.Width = 55
        '
        'ChkQCDept
        '
        Me.ChkQCDept.AutoSize = True
        Me.ChkQCDept.Location = New System.Drawing.Point(88, 128)
        Me.ChkQCDept.Name = "ChkQCDept"
        Me.ChkQCDept.Size = New System.Drawing.Size(72, 16)
        Me.ChkQCDept.TabIndex = 13
        Me.ChkQCDept.Text = "质检工序"
        Me.ChkQCDept.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.rdbFacNum)
        Me.GroupBox7.Controls.Add(Me.rdbProduct)
        Me.GroupBox7.Controls.Add(Me.rdbModle)
        Me.GroupBox7.Location = New System.Drawing.Point(9, 217)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(225, 66)
        Me.GroupBox7.TabIndex = 12
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "工作量计算方式"
        '
        'rdbFacNum
        '
        Me.rdbFacNum.AutoSize = True
        Me.rdbFacNum.Location = New System.Drawing.Point(30, 42)
        Me.rdbFacNum.Name = "rdbFacNum"
        Me.rdbFacNum.Size = New System.Drawing.Size(83, 16)
        Me.rdbFacNum.TabIndex = 12
        Me.rdbFacNum.Text = "按订单数量"
        Me.rdbFacNum.UseVisualStyleBackColor = True
        '
        'rdbProduct
        '
        Me.rdbProduct.AutoSize = True
        Me.rdbProduct.Checked = True
        Me.rdbProduct.Location = New System.Drawing.Point(30, 20)
        Me.rdbProduct.Name = "rdbProduct"
        Me.rdbProduct.Size = New System.Drawing.Size(83, 16)
        Me.rdbProduct.TabIndex = 10
        Me.rdbProduct.TabStop = True
        Me.rdbProduct.Text = "按产品数量"
        Me.rdbProduct.UseVisualStyleBackColor = True
        '
        'rdbModle
        '
        Me.rdbModle.AutoSize = True
        Me.rdbModle.Location = New System.Drawing.Point(119, 20)
        Me.rdbModle.Name = "rdbModle"
        Me.rdbModle.Size = New System.Drawing.Size(83, 16)
        Me.rdbModle.TabIndex = 11
        Me.rdbModle.Text = "按模型数量"
        Me.rdbModle.UseVisualStyleBackColor = True
        '
        'txtPercent
        '
        Me.txtPercent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPercent.Location = New System.Drawing.Point(150, 195)
        Me.txtPercent.Name = "txtPercent"
        Me.txtPercent.Size = New System.Drawing.Size(39, 21)
        Me.txtPercent.TabIndex = 8
        Me.txtPercent.Text = "0"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(190, 197)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(11, 12)
        Me.Label15.TabIndex = 1
        Me.Label15.Text = "%"
        '
        'txtName
        '
        Me.txtName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtName.Location = New System.Drawing.Point(87, 23)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(113, 21)
        Me.txtName.TabIndex = 0
        '
        'txtRemark
        '
        Me.txtRemark.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRemark.Location = New System.Drawing.Point(87, 100)
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.Size = New System.Drawing.Size(113, 21)
        Me.txtRemark.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(49, 102)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "备注"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(49, 75)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "编号"
        '
        'txtNum
        '
        Me.txtNum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNum.Location = New System.Drawing.Point(87, 73)
        Me.txtNum.Name = "txtNum"
        Me.txtNum.Size = New System.Drawing.Size(113, 21)
        Me.txtNum.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(49, 152)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(101, 12)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "工序计划加工用时"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(98, 173)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(17, 12)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "天"
        '
        'txtDay
        '
        Me.txtDay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDay.Location = New System.Drawing.Point(71, 171)
        Me.txtDay.Name = "txtDay"
        Me.txtDay.Size = New System.Drawing.Size(25, 21)
        Me.txtDay.TabIndex = 6
        Me.txtDay.Text = "0"
        '
        'txtHour
        '
        Me.txtHour.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHour.Location = New System.Drawing.Point(117, 171)
        Me.txtHour.Name = "txtHour"
        Me.txtHour.Size = New System.Drawing.Size(25, 21)
        Me.txtHour.TabIndex = 1
        Me.txtHour.Text = "0"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(144, 173)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(17, 12)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "时"
        '
        'txtMin
        '
        Me.txtMin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMin.Location = New System.Drawing.Point(163, 171)
        Me.txtMin.Name = "txtMin"
        Me.txtMin.Size = New System.Drawing.Size(25, 21)
        Me.txtMin.TabIndex = 8
        Me.txtMin.Text = "0"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(189, 173)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(17, 12)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "分"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(48, 50)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(29, 12)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "英文"
        '
        'txtFName
        '
        Me.txtFName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFName.Location = New System.Drawing.Point(87, 48)
        Me.txtFName.Name = "txtFName"
        Me.txtFName.Size = New System.Drawing.Size(113, 21)
        Me.txtFName.TabIndex = 1
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(48, 200)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(101, 12)
        Me.Label14.TabIndex = 1
        Me.Label14.Text = "工序计划用时比例"
        '
        'lstProLine
        '
        Me.lstProLine.ItemHeight = 12
        Me.lstProLine.Location = New System.Drawing.Point(667, 483)
        Me.lstProLine.Name = "lstProLine"
        Me.lstProLine.Size = New System.Drawing.Size(114, 64)
        Me.lstProLine.TabIndex = 9
        Me.tlpRemind.SetToolTip(Me.lstProLine, "双击查看生产线，右键删除。")
        Me.lstProLine.Visible = False
        '
        'cboProLine
        '
        Me.cboProLine.Location = New System.Drawing.Point(667, 462)
        Me.cboProLine.Name = "cboProLine"
        Me.cboProLine.Size = New System.Drawing.Size(113, 20)
        Me.cboProLine.TabIndex = 3
        Me.cboProLine.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(622, 467)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(41, 12)
        Me.Label12.TabIndex = 1
        Me.Label12.Text = "生产线"
        Me.Label12.Visible = False
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(629, 549)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(30, 27)
        Me.Label13.TabIndex = 1
        Me.Label13.Text = "下个工序"
        Me.Label13.Visible = False
        '
        'cboNextDept
        '
        Me.cboNextDept.Location = New System.Drawing.Point(668, 552)
        Me.cboNextDept.Name = "cboNextDept"
        Me.cboNextDept.Size = New System.Drawing.Size(113, 20)
        Me.cboNextDept.TabIndex = 4
        Me.tlpRemind.SetToolTip(Me.cboNextDept, "如果有生产线，请选择具体的生产线后再设置下个部门")
        Me.cboNextDept.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lstDept)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox2.Location = New System.Drawing.Point(456, 7)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(169, 567)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "工序列表"
        '
        'cmdSave
        '
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSave.Location = New System.Drawing.Point(663, 439)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(78, 31)
        Me.cmdSave.TabIndex = 1
        Me.cmdSave.Text = "保存(&S)"
        '
        'ctmDept
        '
        Me.ctmDept.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuDel, Me.mnuModifyDName})
        '
        'mnuDel
        '
        Me.mnuDel.Index = 0
        Me.mnuDel.Text = "删除"
        '
        'mnuModifyDName
        '
        Me.mnuModifyDName.Index = 1
        Me.mnuModifyDName.Text = "修改"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Panel1)
        Me.GroupBox3.Controls.Add(Me.lstAllPro)
        Me.GroupBox3.Controls.Add(Me.cboProKind)
        Me.GroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox3.Location = New System.Drawing.Point(2, 6)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(224, 567)
        Me.GroupBox3.TabIndex = 5
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "全部产品"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txtSearchAllPro)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(3, 532)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(218, 32)
        Me.Panel1.TabIndex = 13
        '
        'txtSearchAllPro
        '
        Me.txtSearchAllPro.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearchAllPro.Location = New System.Drawing.Point(45, 4)
        Me.txtSearchAllPro.Name = "txtSearchAllPro"
        Me.txtSearchAllPro.Size = New System.Drawing.Size(162, 21)
        Me.txtSearchAllPro.TabIndex = 11
        Me.tlpRemind.SetToolTip(Me.txtSearchAllPro, "请输入产品名称进行检索和定位")
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(11, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(28, 23)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 12
        Me.PictureBox1.TabStop = False
        '
        'lstAllPro
        '
        Me.lstAllPro.HorizontalScrollbar = True
        Me.lstAllPro.ItemHeight = 12
        Me.lstAllPro.Location = New System.Drawing.Point(4, 16)
        Me.lstAllPro.Name = "lstAllPro"
        Me.lstAllPro.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstAllPro.Size = New System.Drawing.Size(215, 484)
        Me.lstAllPro.TabIndex = 0
        Me.lstAllPro.TabStop = False
        Me.tlpRemind.SetToolTip(Me.lstAllPro, "双击添加工序产品")
        '
        'cboProKind
        '
        Me.cboProKind.Location = New System.Drawing.Point(3, 506)
        Me.cboProKind.Name = "cboProKind"
        Me.cboProKind.Size = New System.Drawing.Size(215, 20)
        Me.cboProKind.TabIndex = 10
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Panel2)
        Me.GroupBox4.Controls.Add(Me.lstDeptPro)
        Me.GroupBox4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox4.Location = New System.Drawing.Point(256, 7)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(203, 567)
        Me.GroupBox4.TabIndex = 4
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "工序产品"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.txtSearchDeptPro)
        Me.Panel2.Controls.Add(Me.PictureBox2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(3, 532)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(197, 32)
        Me.Panel2.TabIndex = 14
        '
        'txtSearchDeptPro
        '
        Me.txtSearchDeptPro.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearchDeptPro.Location = New System.Drawing.Point(37, 4)
        Me.txtSearchDeptPro.Name = "txtSearchDeptPro"
        Me.txtSearchDeptPro.Size = New System.Drawing.Size(149, 21)
        Me.txtSearchDeptPro.TabIndex = 11
        Me.tlpRemind.SetToolTip(Me.txtSearchDeptPro, "请输入产品名称进行检索和定位")
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(3, 4)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(28, 23)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 12
        Me.PictureBox2.TabStop = False
        '
        'lstDeptPro
        '
        Me.lstDeptPro.ItemHeight = 12
        Me.lstDeptPro.Location = New System.Drawing.Point(4, 16)
        Me.lstDeptPro.Name = "lstDeptPro"
        Me.lstDeptPro.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstDeptPro.Size = New System.Drawing.Size(194, 508)
        Me.lstDeptPro.TabIndex = 0
        Me.lstDeptPro.TabStop = False
        Me.tlpRemind.SetToolTip(Me.lstDeptPro, "双击删除工序产品")
        '
        'cmdAdd
        '
        Me.cmdAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdAdd.Location = New System.Drawing.Point(229, 66)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(25, 26)
        Me.cmdAdd.TabIndex = 6
        Me.cmdAdd.Text = ">>"
        Me.tlpRemind.SetToolTip(Me.cmdAdd, "添加")
        '
        'cmdDel
        '
        Me.cmdDel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdDel.Location = New System.Drawing.Point(229, 142)
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.Size = New System.Drawing.Size(25, 26)
        Me.cmdDel.TabIndex = 7
        Me.cmdDel.Text = "<< "
        Me.tlpRemind.SetToolTip(Me.cmdDel, "删除")
        '
        'cmdDelAll
        '
        Me.cmdDelAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdDelAll.Location = New System.Drawing.Point(229, 177)
        Me.cmdDelAll.Name = "cmdDelAll"
        Me.cmdDelAll.Size = New System.Drawing.Size(25, 26)
        Me.cmdDelAll.TabIndex = 7
        Me.cmdDelAll.Text = "|<"
        Me.tlpRemind.SetToolTip(Me.cmdDelAll, "删除全部")
        '
        'cmdAddAll
        '
        Me.cmdAddAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdAddAll.Location = New System.Drawing.Point(229, 31)
        Me.cmdAddAll.Name = "cmdAddAll"
        Me.cmdAddAll.Size = New System.Drawing.Size(25, 26)
        Me.cmdAddAll.TabIndex = 6
        Me.cmdAddAll.Text = ">|"
        Me.tlpRemind.SetToolTip(Me.cmdAddAll, "添加全部")
        '
        'cboProduce
        '
        Me.cboProduce.Location = New System.Drawing.Point(4, 18)
        Me.cboProduce.Name = "cboProduce"
        Me.cboProduce.Size = New System.Drawing.Size(162, 20)
        Me.cboProduce.TabIndex = 0
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.lstProduce)
        Me.GroupBox5.Controls.Add(Me.cboProduce)
        Me.GroupBox5.Location = New System.Drawing.Point(456, 370)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(170, 204)
        Me.GroupBox5.TabIndex = 6
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "制作工序"
        Me.GroupBox5.Visible = False
        '
        'lstProduce
        '
        Me.lstProduce.ContextMenu = Me.ctmDProP
        Me.lstProduce.ItemHeight = 12
        Me.lstProduce.Location = New System.Drawing.Point(4, 40)
        Me.lstProduce.Name = "lstProduce"
        Me.lstProduce.Size = New System.Drawing.Size(162, 160)
        Me.lstProduce.TabIndex = 1
        Me.tlpRemind.SetToolTip(Me.lstProduce, "点击右键删除，双击查看当前工序的产品。")
        '
        'ctmDProP
        '
        Me.ctmDProP.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuDPPDel})
        '
        'mnuDPPDel
        '
        Me.mnuDPPDel.Index = 0
        Me.mnuDPPDel.Text = "删除"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label8)
        Me.GroupBox6.Controls.Add(Me.txtPDay)
        Me.GroupBox6.Controls.Add(Me.txtPHour)
        Me.GroupBox6.Controls.Add(Me.Label9)
        Me.GroupBox6.Controls.Add(Me.txtPMin)
        Me.GroupBox6.Controls.Add(Me.Label10)
        Me.GroupBox6.Location = New System.Drawing.Point(623, 476)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(167, 62)
        Me.GroupBox6.TabIndex = 10
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "产品计划用时"
        Me.GroupBox6.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(34, 32)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(17, 12)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "天"
        '
        'txtPDay
        '
        Me.txtPDay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPDay.Location = New System.Drawing.Point(7, 30)
        Me.txtPDay.Name = "txtPDay"
        Me.txtPDay.Size = New System.Drawing.Size(25, 21)
        Me.txtPDay.TabIndex = 0
        Me.txtPDay.Text = "0"
        '
        'txtPHour
        '
        Me.txtPHour.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPHour.Location = New System.Drawing.Point(53, 30)
        Me.txtPHour.Name = "txtPHour"
        Me.txtPHour.Size = New System.Drawing.Size(25, 21)
        Me.txtPHour.TabIndex = 7
        Me.txtPHour.Text = "0"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(80, 32)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(17, 12)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "时"
        '
        'txtPMin
        '
        Me.txtPMin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPMin.Location = New System.Drawing.Point(99, 30)
        Me.txtPMin.Name = "txtPMin"
        Me.txtPMin.Size = New System.Drawing.Size(25, 21)
        Me.txtPMin.TabIndex = 3
        Me.txtPMin.Text = "0"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(125, 32)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(17, 12)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "分"
        '
        'cmdCopyPro
        '
        Me.cmdCopyPro.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCopyPro.Location = New System.Drawing.Point(642, 482)
        Me.cmdCopyPro.Name = "cmdCopyPro"
        Me.cmdCopyPro.Size = New System.Drawing.Size(129, 41)
        Me.cmdCopyPro.TabIndex = 2
        Me.cmdCopyPro.Text = "部门产品中所有产品都可以做当前工序(&D)"
        Me.cmdCopyPro.Visible = False
        '
        'lblMCount
        '
        Me.lblMCount.ForeColor = System.Drawing.Color.Red
        Me.lblMCount.Location = New System.Drawing.Point(61, 3)
        Me.lblMCount.Name = "lblMCount"
        Me.lblMCount.Size = New System.Drawing.Size(61, 17)
        Me.lblMCount.TabIndex = 53
        '
        'Label16
        '
        Me.Label16.ForeColor = System.Drawing.Color.Red
        Me.Label16.Location = New System.Drawing.Point(315, 5)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(83, 17)
        Me.Label16.TabIndex = 53
        Me.Label16.Text = "0份"
        '
        'btnClose
        '
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(758, 439)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(78, 31)
        Me.btnClose.TabIndex = 54
        Me.btnClose.Text = "关闭(&C)"
        '
        'frmDefDept
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(869, 575)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.lblMCount)
        Me.Controls.Add(Me.cmdCopyPro)
        Me.Controls.Add(Me.lstProLine)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.cboProLine)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.cmdDel)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.cmdDelAll)
        Me.Controls.Add(Me.cmdAddAll)
        Me.Controls.Add(Me.cboNextDept)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmDefDept"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "工序定义"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        CType(Me.DgvExTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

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
    Friend WithEvents lstDept As System.Windows.Forms.ListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents DgvExTime As DataGridViewEx.DgvEx
    Friend WithEvents 收模时间 As DataGridViewEx.DataGridViewComboEditBoxColumn
    Friend WithEvents 时间点 As DataGridViewEx.DataGridViewComboEditBoxColumn
    Friend WithEvents ChkQCDept As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents rdbFacNum As System.Windows.Forms.RadioButton
    Friend WithEvents rdbProduct As System.Windows.Forms.RadioButton
    Friend WithEvents rdbModle As System.Windows.Forms.RadioButton
    Friend WithEvents txtPercent As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtRemark As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtNum As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtDay As System.Windows.Forms.TextBox
    Friend WithEvents txtHour As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtMin As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtFName As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lstProLine As System.Windows.Forms.ListBox
    Friend WithEvents cboProLine As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cboNextDept As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents ctmDept As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuDel As System.Windows.Forms.MenuItem
    Friend WithEvents mnuModifyDName As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtSearchAllPro As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lstAllPro As System.Windows.Forms.ListBox
    Friend WithEvents cboProKind As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtSearchDeptPro As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents lstDeptPro As System.Windows.Forms.ListBox
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdDel As System.Windows.Forms.Button
    Friend WithEvents cmdDelAll As System.Windows.Forms.Button
    Friend WithEvents cmdAddAll As System.Windows.Forms.Button
    Friend WithEvents cboProduce As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents lstProduce As System.Windows.Forms.ListBox
    Friend WithEvents ctmDProP As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuDPPDel As System.Windows.Forms.MenuItem
    Friend WithEvents tlpRemind As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtPDay As System.Windows.Forms.TextBox
    Friend WithEvents txtPHour As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtPMin As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmdCopyPro As System.Windows.Forms.Button
    Friend WithEvents lblMCount As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
