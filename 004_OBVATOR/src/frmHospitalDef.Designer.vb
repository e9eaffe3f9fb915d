Partial Class frmHospitalDef
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("医院2")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("医院1")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("县区", New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2})
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("市", New System.Windows.Forms.TreeNode() {TreeNode3})
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("省", New System.Windows.Forms.TreeNode() {TreeNode4})
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("其他")
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("医院")
        Dim TreeNode8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("业务员", New System.Windows.Forms.TreeNode() {TreeNode7})
        Dim TreeNode9 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("小类")
        Dim TreeNode10 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("大类1", New System.Windows.Forms.TreeNode() {TreeNode9})
        Dim TreeNode11 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("大类2")
        Dim TreeNode12 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("当前医院产品", New System.Windows.Forms.TreeNode() {TreeNode10, TreeNode11})
        Dim TreeNode13 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("可添加产品")
        Me.grbLeft = New System.Windows.Forms.GroupBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.trvHosList = New System.Windows.Forms.TreeView()
        Me.cmsMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiModify = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.tvSalesMan = New System.Windows.Forms.TreeView()
        Me.txtHosSearch = New System.Windows.Forms.TextBox()
        Me.grbHosInfo = New System.Windows.Forms.GroupBox()
        Me.txtHRemark = New System.Windows.Forms.TextBox()
        Me.pnlItems = New System.Windows.Forms.Panel()
        Me.txtArea = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtAreaCode = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblItem01 = New System.Windows.Forms.Label()
        Me.cboDealer = New System.Windows.Forms.ComboBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.cboIsAlive = New System.Windows.Forms.ComboBox()
        Me.txtLostPercent = New System.Windows.Forms.TextBox()
        Me.cboBusinessLevel = New System.Windows.Forms.ComboBox()
        Me.cboCusKind = New System.Windows.Forms.ComboBox()
        Me.cboSalesMan = New System.Windows.Forms.ComboBox()
        Me.cboHospitalGrade = New System.Windows.Forms.ComboBox()
        Me.cboProvince = New System.Windows.Forms.ComboBox()
        Me.cboCity = New System.Windows.Forms.ComboBox()
        Me.cboIsDealer = New System.Windows.Forms.ComboBox()
        Me.cboCounty = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cboPayKind = New System.Windows.Forms.ComboBox()
        Me.txtNameCode = New System.Windows.Forms.TextBox()
        Me.chkVip = New System.Windows.Forms.CheckBox()
        Me.txtAddress = New System.Windows.Forms.TextBox()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.label54 = New System.Windows.Forms.Label()
        Me.label11 = New System.Windows.Forms.Label()
        Me.label10 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtMonthMoney = New System.Windows.Forms.TextBox()
        Me.txtMonthCount = New System.Windows.Forms.TextBox()
        Me.txtRateMoney = New System.Windows.Forms.TextBox()
        Me.txtRateCount = New System.Windows.Forms.TextBox()
        Me.txtWechat = New System.Windows.Forms.TextBox()
        Me.txtEmployNum = New System.Windows.Forms.TextBox()
        Me.txtHFax = New System.Windows.Forms.TextBox()
        Me.label28 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtWebSite = New System.Windows.Forms.TextBox()
        Me.txtHTel = New System.Windows.Forms.TextBox()
        Me.cboCountry = New System.Windows.Forms.ComboBox()
        Me.label34 = New System.Windows.Forms.Label()
        Me.label33 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.label57 = New System.Windows.Forms.Label()
        Me.label20 = New System.Windows.Forms.Label()
        Me.label25 = New System.Windows.Forms.Label()
        Me.label56 = New System.Windows.Forms.Label()
        Me.label55 = New System.Windows.Forms.Label()
        Me.label19 = New System.Windows.Forms.Label()
        Me.label18 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.pnlContent = New System.Windows.Forms.Panel()
        Me.tbcList = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.dgvDoctor = New System.Windows.Forms.DataGridView()
        Me.colDoctorNm = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSex = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.colBirthDay = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colWechat = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colQQ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMobile = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFixedCustom = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRemovableCustom = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colIsLinkman = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colDelete = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.txtRemovableCustom = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtFixedCustom = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.chkAll = New System.Windows.Forms.CheckBox()
        Me.dgvPrice = New System.Windows.Forms.DataGridView()
        Me.chk = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Product = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OtherName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Price = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Operate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.minNum2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.minPrice2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.maxNum2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.maxPrice2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Foreign = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RPrice1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.minRNum12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.minRPrice12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.maxRNum12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.maxRPrice12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Kind = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IsMaterial = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IsHospitalP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EidtCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.labRangePrice = New System.Windows.Forms.Label()
        Me.pnlPriceList = New System.Windows.Forms.Panel()
        Me.trvProList = New System.Windows.Forms.TreeView()
        Me.pnlProBottom = New System.Windows.Forms.Panel()
        Me.txtSearCh = New System.Windows.Forms.TextBox()
        Me.btnChangePrice = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnPDelete = New System.Windows.Forms.Button()
        Me.chkShowPriceRange = New System.Windows.Forms.CheckBox()
        Me.btnCopyTo = New System.Windows.Forms.Button()
        Me.chkShowRPrice = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.dgvTotal = New System.Windows.Forms.DataGridView()
        Me.月份 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.dgvDetail = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pnlControl = New System.Windows.Forms.Panel()
        Me.cmdAddSaler = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnDefine = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn19 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn22 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn23 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn24 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn25 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn26 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn27 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn28 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn29 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn30 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn31 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn32 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn33 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn34 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn35 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn36 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn37 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.grbLeft.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.cmsMenu.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.grbHosInfo.SuspendLayout()
        Me.pnlItems.SuspendLayout()
        Me.pnlContent.SuspendLayout()
        Me.tbcList.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.dgvDoctor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBottom.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.dgvPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPriceList.SuspendLayout()
        Me.pnlProBottom.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgvTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.dgvDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlControl.SuspendLayout()
        Me.SuspendLayout()
        '
        'grbLeft
        '
        Me.grbLeft.Controls.Add(Me.TabControl1)
        Me.grbLeft.Controls.Add(Me.txtHosSearch)
        Me.grbLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.grbLeft.Location = New System.Drawing.Point(0, 0)
        Me.grbLeft.Name = "grbLeft"
        Me.grbLeft.Size = New System.Drawing.Size(193, 608)
        Me.grbLeft.TabIndex = 0
        Me.grbLeft.TabStop = False
        Me.grbLeft.Text = "医院列表"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(3, 40)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(187, 565)
        Me.TabControl1.TabIndex = 2
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.trvHosList)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(179, 539)
        Me.TabPage4.TabIndex = 0
        Me.TabPage4.Text = "地区"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'trvHosList
        '
        Me.trvHosList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.trvHosList.ContextMenuStrip = Me.cmsMenu
        Me.trvHosList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trvHosList.HideSelection = False
        Me.trvHosList.Location = New System.Drawing.Point(3, 3)
        Me.trvHosList.Name = "trvHosList"
        TreeNode1.Name = "节点4"
        TreeNode1.Text = "医院2"
        TreeNode2.Name = "节点1"
        TreeNode2.Text = "医院1"
        TreeNode3.Name = "节点1"
        TreeNode3.Text = "县区"
        TreeNode4.Name = "节点0"
        TreeNode4.Text = "市"
        TreeNode5.Name = "节点0"
        TreeNode5.Text = "省"
        TreeNode6.Name = "节点3"
        TreeNode6.Text = "其他"
        Me.trvHosList.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode5, TreeNode6})
        Me.trvHosList.Size = New System.Drawing.Size(173, 533)
        Me.trvHosList.TabIndex = 1
        '
        'cmsMenu
        '
        Me.cmsMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiModify})
        Me.cmsMenu.Name = "ContextMenuStrip1"
        Me.cmsMenu.Size = New System.Drawing.Size(125, 26)
        '
        'tsmiModify
        '
        Me.tsmiModify.Name = "tsmiModify"
        Me.tsmiModify.Size = New System.Drawing.Size(124, 22)
        Me.tsmiModify.Text = "修改地区"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.tvSalesMan)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(179, 539)
        Me.TabPage5.TabIndex = 1
        Me.TabPage5.Text = "业务员"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'tvSalesMan
        '
        Me.tvSalesMan.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tvSalesMan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvSalesMan.HideSelection = False
        Me.tvSalesMan.Location = New System.Drawing.Point(3, 3)
        Me.tvSalesMan.Name = "tvSalesMan"
        TreeNode7.Name = "节点0"
        TreeNode7.Text = "医院"
        TreeNode8.Name = "节点3"
        TreeNode8.Text = "业务员"
        Me.tvSalesMan.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode8})
        Me.tvSalesMan.Size = New System.Drawing.Size(173, 533)
        Me.tvSalesMan.TabIndex = 2
        '
        'txtHosSearch
        '
        Me.txtHosSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHosSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtHosSearch.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtHosSearch.Location = New System.Drawing.Point(3, 17)
        Me.txtHosSearch.Name = "txtHosSearch"
        Me.txtHosSearch.Size = New System.Drawing.Size(187, 23)
        Me.txtHosSearch.TabIndex = 0
        '
        'grbHosInfo
        '
        Me.grbHosInfo.Controls.Add(Me.txtHRemark)
        Me.grbHosInfo.Controls.Add(Me.pnlItems)
        Me.grbHosInfo.Dock = System.Windows.Forms.DockStyle.Left
        Me.grbHosInfo.Location = New System.Drawing.Point(0, 0)
        Me.grbHosInfo.Name = "grbHosInfo"
        Me.grbHosInfo.Size = New System.Drawing.Size(303, 572)
        Me.grbHosInfo.TabIndex = 1
        Me.grbHosInfo.TabStop = False
        Me.grbHosInfo.Text = "医院信息"
        '
        'txtHRemark
        '
        Me.txtHRemark.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHRemark.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtHRemark.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtHRemark.Location = New System.Drawing.Point(3, 477)
        Me.txtHRemark.Multiline = True
        Me.txtHRemark.Name = "txtHRemark"
        Me.txtHRemark.Size = New System.Drawing.Size(297, 92)
        Me.txtHRemark.TabIndex = 47
        '
        'pnlItems
        '
        Me.pnlItems.Controls.Add(Me.txtArea)
        Me.pnlItems.Controls.Add(Me.Label2)
        Me.pnlItems.Controls.Add(Me.txtAreaCode)
        Me.pnlItems.Controls.Add(Me.Label1)
        Me.pnlItems.Controls.Add(Me.lblItem01)
        Me.pnlItems.Controls.Add(Me.cboDealer)
        Me.pnlItems.Controls.Add(Me.Label32)
        Me.pnlItems.Controls.Add(Me.cboIsAlive)
        Me.pnlItems.Controls.Add(Me.txtLostPercent)
        Me.pnlItems.Controls.Add(Me.cboBusinessLevel)
        Me.pnlItems.Controls.Add(Me.cboCusKind)
        Me.pnlItems.Controls.Add(Me.cboSalesMan)
        Me.pnlItems.Controls.Add(Me.cboHospitalGrade)
        Me.pnlItems.Controls.Add(Me.cboProvince)
        Me.pnlItems.Controls.Add(Me.cboCity)
        Me.pnlItems.Controls.Add(Me.cboIsDealer)
        Me.pnlItems.Controls.Add(Me.cboCounty)
        Me.pnlItems.Controls.Add(Me.Label17)
        Me.pnlItems.Controls.Add(Me.cboPayKind)
        Me.pnlItems.Controls.Add(Me.txtNameCode)
        Me.pnlItems.Controls.Add(Me.chkVip)
        Me.pnlItems.Controls.Add(Me.txtAddress)
        Me.pnlItems.Controls.Add(Me.txtName)
        Me.pnlItems.Controls.Add(Me.Label24)
        Me.pnlItems.Controls.Add(Me.label54)
        Me.pnlItems.Controls.Add(Me.label11)
        Me.pnlItems.Controls.Add(Me.label10)
        Me.pnlItems.Controls.Add(Me.Label23)
        Me.pnlItems.Controls.Add(Me.Label8)
        Me.pnlItems.Controls.Add(Me.txtMonthMoney)
        Me.pnlItems.Controls.Add(Me.txtMonthCount)
        Me.pnlItems.Controls.Add(Me.txtRateMoney)
        Me.pnlItems.Controls.Add(Me.txtRateCount)
        Me.pnlItems.Controls.Add(Me.txtWechat)
        Me.pnlItems.Controls.Add(Me.txtEmployNum)
        Me.pnlItems.Controls.Add(Me.txtHFax)
        Me.pnlItems.Controls.Add(Me.label28)
        Me.pnlItems.Controls.Add(Me.Label22)
        Me.pnlItems.Controls.Add(Me.Label21)
        Me.pnlItems.Controls.Add(Me.txtWebSite)
        Me.pnlItems.Controls.Add(Me.txtHTel)
        Me.pnlItems.Controls.Add(Me.cboCountry)
        Me.pnlItems.Controls.Add(Me.label34)
        Me.pnlItems.Controls.Add(Me.label33)
        Me.pnlItems.Controls.Add(Me.Label30)
        Me.pnlItems.Controls.Add(Me.label57)
        Me.pnlItems.Controls.Add(Me.label20)
        Me.pnlItems.Controls.Add(Me.label25)
        Me.pnlItems.Controls.Add(Me.label56)
        Me.pnlItems.Controls.Add(Me.label55)
        Me.pnlItems.Controls.Add(Me.label19)
        Me.pnlItems.Controls.Add(Me.label18)
        Me.pnlItems.Controls.Add(Me.Label27)
        Me.pnlItems.Controls.Add(Me.Label31)
        Me.pnlItems.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlItems.Location = New System.Drawing.Point(3, 17)
        Me.pnlItems.Name = "pnlItems"
        Me.pnlItems.Size = New System.Drawing.Size(297, 460)
        Me.pnlItems.TabIndex = 74
        '
        'txtArea
        '
        Me.txtArea.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtArea.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtArea.Location = New System.Drawing.Point(34, 216)
        Me.txtArea.Name = "txtArea"
        Me.txtArea.Size = New System.Drawing.Size(106, 21)
        Me.txtArea.TabIndex = 75
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 214)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 26)
        Me.Label2.TabIndex = 74
        Me.Label2.Text = "地区"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtAreaCode
        '
        Me.txtAreaCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAreaCode.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtAreaCode.Location = New System.Drawing.Point(178, 216)
        Me.txtAreaCode.Name = "txtAreaCode"
        Me.txtAreaCode.Size = New System.Drawing.Size(106, 21)
        Me.txtAreaCode.TabIndex = 73
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.Location = New System.Drawing.Point(150, 214)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 26)
        Me.Label1.TabIndex = 72
        Me.Label1.Text = "地区编码"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblItem01
        '
        Me.lblItem01.AutoSize = True
        Me.lblItem01.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblItem01.Location = New System.Drawing.Point(6, 6)
        Me.lblItem01.Name = "lblItem01"
        Me.lblItem01.Size = New System.Drawing.Size(29, 12)
        Me.lblItem01.TabIndex = 45
        Me.lblItem01.Text = "名称"
        Me.lblItem01.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboDealer
        '
        Me.cboDealer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDealer.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cboDealer.Location = New System.Drawing.Point(34, 345)
        Me.cboDealer.Name = "cboDealer"
        Me.cboDealer.Size = New System.Drawing.Size(106, 20)
        Me.cboDealer.TabIndex = 20
        '
        'Label32
        '
        Me.Label32.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label32.Location = New System.Drawing.Point(274, 345)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(17, 12)
        Me.Label32.TabIndex = 54
        Me.Label32.Text = "％"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboIsAlive
        '
        Me.cboIsAlive.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIsAlive.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cboIsAlive.Location = New System.Drawing.Point(179, 281)
        Me.cboIsAlive.Name = "cboIsAlive"
        Me.cboIsAlive.Size = New System.Drawing.Size(105, 20)
        Me.cboIsAlive.TabIndex = 17
        '
        'txtLostPercent
        '
        Me.txtLostPercent.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtLostPercent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLostPercent.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtLostPercent.Location = New System.Drawing.Point(230, 341)
        Me.txtLostPercent.Name = "txtLostPercent"
        Me.txtLostPercent.Size = New System.Drawing.Size(41, 21)
        Me.txtLostPercent.TabIndex = 25
        '
        'cboBusinessLevel
        '
        Me.cboBusinessLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBusinessLevel.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cboBusinessLevel.Items.AddRange(New Object() {"直接客户", "代理客户"})
        Me.cboBusinessLevel.Location = New System.Drawing.Point(179, 249)
        Me.cboBusinessLevel.Name = "cboBusinessLevel"
        Me.cboBusinessLevel.Size = New System.Drawing.Size(105, 20)
        Me.cboBusinessLevel.TabIndex = 15
        '
        'cboCusKind
        '
        Me.cboCusKind.BackColor = System.Drawing.SystemColors.Window
        Me.cboCusKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCusKind.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cboCusKind.Location = New System.Drawing.Point(35, 249)
        Me.cboCusKind.Name = "cboCusKind"
        Me.cboCusKind.Size = New System.Drawing.Size(104, 20)
        Me.cboCusKind.TabIndex = 14
        '
        'cboSalesMan
        '
        Me.cboSalesMan.Location = New System.Drawing.Point(39, 31)
        Me.cboSalesMan.Name = "cboSalesMan"
        Me.cboSalesMan.Size = New System.Drawing.Size(106, 20)
        Me.cboSalesMan.TabIndex = 2
        '
        'cboHospitalGrade
        '
        Me.cboHospitalGrade.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHospitalGrade.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cboHospitalGrade.Items.AddRange(New Object() {"私营", "公立"})
        Me.cboHospitalGrade.Location = New System.Drawing.Point(179, 313)
        Me.cboHospitalGrade.Name = "cboHospitalGrade"
        Me.cboHospitalGrade.Size = New System.Drawing.Size(105, 20)
        Me.cboHospitalGrade.TabIndex = 19
        '
        'cboProvince
        '
        Me.cboProvince.Location = New System.Drawing.Point(8, 146)
        Me.cboProvince.Name = "cboProvince"
        Me.cboProvince.Size = New System.Drawing.Size(95, 20)
        Me.cboProvince.TabIndex = 10
        '
        'cboCity
        '
        Me.cboCity.Location = New System.Drawing.Point(103, 146)
        Me.cboCity.Name = "cboCity"
        Me.cboCity.Size = New System.Drawing.Size(95, 20)
        Me.cboCity.TabIndex = 11
        '
        'cboIsDealer
        '
        Me.cboIsDealer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIsDealer.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cboIsDealer.Items.AddRange(New Object() {"正式客户", "意向客户", "休眠客户"})
        Me.cboIsDealer.Location = New System.Drawing.Point(35, 313)
        Me.cboIsDealer.Name = "cboIsDealer"
        Me.cboIsDealer.Size = New System.Drawing.Size(105, 20)
        Me.cboIsDealer.TabIndex = 18
        '
        'cboCounty
        '
        Me.cboCounty.Location = New System.Drawing.Point(198, 146)
        Me.cboCounty.Name = "cboCounty"
        Me.cboCounty.Size = New System.Drawing.Size(95, 20)
        Me.cboCounty.TabIndex = 12
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label17.Location = New System.Drawing.Point(6, 63)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(29, 12)
        Me.Label17.TabIndex = 55
        Me.Label17.Text = "编码"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboPayKind
        '
        Me.cboPayKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPayKind.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cboPayKind.Items.AddRange(New Object() {"现金", "月结"})
        Me.cboPayKind.Location = New System.Drawing.Point(35, 281)
        Me.cboPayKind.Name = "cboPayKind"
        Me.cboPayKind.Size = New System.Drawing.Size(105, 20)
        Me.cboPayKind.TabIndex = 16
        '
        'txtNameCode
        '
        Me.txtNameCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNameCode.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtNameCode.Location = New System.Drawing.Point(39, 59)
        Me.txtNameCode.Name = "txtNameCode"
        Me.txtNameCode.Size = New System.Drawing.Size(106, 21)
        Me.txtNameCode.TabIndex = 4
        '
        'chkVip
        '
        Me.chkVip.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkVip.Location = New System.Drawing.Point(252, 4)
        Me.chkVip.Name = "chkVip"
        Me.chkVip.Size = New System.Drawing.Size(48, 18)
        Me.chkVip.TabIndex = 1
        Me.chkVip.Text = "会员"
        '
        'txtAddress
        '
        Me.txtAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAddress.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtAddress.Location = New System.Drawing.Point(8, 167)
        Me.txtAddress.Multiline = True
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(286, 39)
        Me.txtAddress.TabIndex = 13
        '
        'txtName
        '
        Me.txtName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtName.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtName.Location = New System.Drawing.Point(39, 2)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(210, 21)
        Me.txtName.TabIndex = 0
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label24.Location = New System.Drawing.Point(6, 35)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(29, 12)
        Me.Label24.TabIndex = 64
        Me.Label24.Text = "业务"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'label54
        '
        Me.label54.AutoSize = True
        Me.label54.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.label54.Location = New System.Drawing.Point(151, 121)
        Me.label54.Name = "label54"
        Me.label54.Size = New System.Drawing.Size(29, 12)
        Me.label54.TabIndex = 65
        Me.label54.Text = "微信"
        Me.label54.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'label11
        '
        Me.label11.AutoSize = True
        Me.label11.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.label11.Location = New System.Drawing.Point(271, 63)
        Me.label11.Name = "label11"
        Me.label11.Size = New System.Drawing.Size(17, 12)
        Me.label11.TabIndex = 65
        Me.label11.Text = "人"
        Me.label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'label10
        '
        Me.label10.AutoSize = True
        Me.label10.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.label10.Location = New System.Drawing.Point(151, 63)
        Me.label10.Name = "label10"
        Me.label10.Size = New System.Drawing.Size(29, 12)
        Me.label10.TabIndex = 65
        Me.label10.Text = "规模"
        Me.label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label23.Location = New System.Drawing.Point(151, 92)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(29, 12)
        Me.Label23.TabIndex = 65
        Me.Label23.Text = "传真"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label8.Location = New System.Drawing.Point(5, 442)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(41, 12)
        Me.Label8.TabIndex = 61
        Me.Label8.Text = "备注↓"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtMonthMoney
        '
        Me.txtMonthMoney.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMonthMoney.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtMonthMoney.Location = New System.Drawing.Point(179, 410)
        Me.txtMonthMoney.Name = "txtMonthMoney"
        Me.txtMonthMoney.ReadOnly = True
        Me.txtMonthMoney.Size = New System.Drawing.Size(106, 21)
        Me.txtMonthMoney.TabIndex = 24
        '
        'txtMonthCount
        '
        Me.txtMonthCount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMonthCount.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtMonthCount.Location = New System.Drawing.Point(35, 410)
        Me.txtMonthCount.Name = "txtMonthCount"
        Me.txtMonthCount.ReadOnly = True
        Me.txtMonthCount.Size = New System.Drawing.Size(106, 21)
        Me.txtMonthCount.TabIndex = 23
        '
        'txtRateMoney
        '
        Me.txtRateMoney.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRateMoney.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtRateMoney.Location = New System.Drawing.Point(179, 377)
        Me.txtRateMoney.Name = "txtRateMoney"
        Me.txtRateMoney.Size = New System.Drawing.Size(106, 21)
        Me.txtRateMoney.TabIndex = 22
        '
        'txtRateCount
        '
        Me.txtRateCount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRateCount.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtRateCount.Location = New System.Drawing.Point(35, 377)
        Me.txtRateCount.Name = "txtRateCount"
        Me.txtRateCount.Size = New System.Drawing.Size(106, 21)
        Me.txtRateCount.TabIndex = 21
        '
        'txtWechat
        '
        Me.txtWechat.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtWechat.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtWechat.Location = New System.Drawing.Point(184, 117)
        Me.txtWechat.Name = "txtWechat"
        Me.txtWechat.Size = New System.Drawing.Size(106, 21)
        Me.txtWechat.TabIndex = 9
        '
        'txtEmployNum
        '
        Me.txtEmployNum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEmployNum.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtEmployNum.Location = New System.Drawing.Point(184, 59)
        Me.txtEmployNum.Name = "txtEmployNum"
        Me.txtEmployNum.Size = New System.Drawing.Size(87, 21)
        Me.txtEmployNum.TabIndex = 5
        '
        'txtHFax
        '
        Me.txtHFax.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHFax.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtHFax.Location = New System.Drawing.Point(184, 88)
        Me.txtHFax.Name = "txtHFax"
        Me.txtHFax.Size = New System.Drawing.Size(106, 21)
        Me.txtHFax.TabIndex = 7
        '
        'label28
        '
        Me.label28.AutoSize = True
        Me.label28.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.label28.Location = New System.Drawing.Point(6, 121)
        Me.label28.Name = "label28"
        Me.label28.Size = New System.Drawing.Size(29, 12)
        Me.label28.TabIndex = 53
        Me.label28.Text = "网站"
        Me.label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label22.Location = New System.Drawing.Point(6, 92)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(29, 12)
        Me.Label22.TabIndex = 53
        Me.Label22.Text = "电话"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label21.Location = New System.Drawing.Point(151, 35)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(29, 12)
        Me.Label21.TabIndex = 52
        Me.Label21.Text = "国家"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtWebSite
        '
        Me.txtWebSite.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtWebSite.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtWebSite.Location = New System.Drawing.Point(39, 117)
        Me.txtWebSite.Name = "txtWebSite"
        Me.txtWebSite.Size = New System.Drawing.Size(106, 21)
        Me.txtWebSite.TabIndex = 8
        '
        'txtHTel
        '
        Me.txtHTel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHTel.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtHTel.Location = New System.Drawing.Point(39, 88)
        Me.txtHTel.Name = "txtHTel"
        Me.txtHTel.Size = New System.Drawing.Size(106, 21)
        Me.txtHTel.TabIndex = 6
        '
        'cboCountry
        '
        Me.cboCountry.Location = New System.Drawing.Point(184, 31)
        Me.cboCountry.Name = "cboCountry"
        Me.cboCountry.Size = New System.Drawing.Size(106, 20)
        Me.cboCountry.TabIndex = 3
        '
        'label34
        '
        Me.label34.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.label34.Location = New System.Drawing.Point(6, 345)
        Me.label34.Name = "label34"
        Me.label34.Size = New System.Drawing.Size(29, 26)
        Me.label34.TabIndex = 69
        Me.label34.Text = "代理单位"
        Me.label34.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'label33
        '
        Me.label33.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.label33.Location = New System.Drawing.Point(151, 278)
        Me.label33.Name = "label33"
        Me.label33.Size = New System.Drawing.Size(29, 26)
        Me.label33.TabIndex = 69
        Me.label33.Text = "活跃等级"
        Me.label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label30
        '
        Me.Label30.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label30.Location = New System.Drawing.Point(7, 247)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(29, 26)
        Me.Label30.TabIndex = 70
        Me.Label30.Text = "客户类型"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'label57
        '
        Me.label57.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.label57.Location = New System.Drawing.Point(151, 410)
        Me.label57.Name = "label57"
        Me.label57.Size = New System.Drawing.Size(29, 26)
        Me.label57.TabIndex = 69
        Me.label57.Text = "本月消费"
        Me.label57.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'label20
        '
        Me.label20.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.label20.Location = New System.Drawing.Point(151, 247)
        Me.label20.Name = "label20"
        Me.label20.Size = New System.Drawing.Size(29, 26)
        Me.label20.TabIndex = 69
        Me.label20.Text = "业务等级"
        Me.label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'label25
        '
        Me.label25.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.label25.Location = New System.Drawing.Point(7, 410)
        Me.label25.Name = "label25"
        Me.label25.Size = New System.Drawing.Size(29, 26)
        Me.label25.TabIndex = 69
        Me.label25.Text = "本月单量"
        Me.label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'label56
        '
        Me.label56.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.label56.Location = New System.Drawing.Point(151, 374)
        Me.label56.Name = "label56"
        Me.label56.Size = New System.Drawing.Size(29, 26)
        Me.label56.TabIndex = 69
        Me.label56.Text = "额定消费"
        Me.label56.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'label55
        '
        Me.label55.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.label55.Location = New System.Drawing.Point(7, 374)
        Me.label55.Name = "label55"
        Me.label55.Size = New System.Drawing.Size(29, 26)
        Me.label55.TabIndex = 69
        Me.label55.Text = "额定单量"
        Me.label55.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'label19
        '
        Me.label19.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.label19.Location = New System.Drawing.Point(151, 310)
        Me.label19.Name = "label19"
        Me.label19.Size = New System.Drawing.Size(29, 26)
        Me.label19.TabIndex = 69
        Me.label19.Text = "单位性质"
        Me.label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'label18
        '
        Me.label18.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.label18.Location = New System.Drawing.Point(7, 310)
        Me.label18.Name = "label18"
        Me.label18.Size = New System.Drawing.Size(29, 26)
        Me.label18.TabIndex = 69
        Me.label18.Text = "所属类型"
        Me.label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label27.Location = New System.Drawing.Point(7, 278)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(29, 26)
        Me.Label27.TabIndex = 69
        Me.Label27.Text = "结算类型"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label31
        '
        Me.Label31.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label31.Location = New System.Drawing.Point(152, 349)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(77, 12)
        Me.Label31.TabIndex = 56
        Me.Label31.Text = "贵金属损耗率"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlContent
        '
        Me.pnlContent.Controls.Add(Me.tbcList)
        Me.pnlContent.Controls.Add(Me.grbHosInfo)
        Me.pnlContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlContent.Location = New System.Drawing.Point(193, 0)
        Me.pnlContent.Name = "pnlContent"
        Me.pnlContent.Size = New System.Drawing.Size(1019, 572)
        Me.pnlContent.TabIndex = 2
        '
        'tbcList
        '
        Me.tbcList.Controls.Add(Me.TabPage1)
        Me.tbcList.Controls.Add(Me.TabPage2)
        Me.tbcList.Controls.Add(Me.TabPage3)
        Me.tbcList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbcList.Location = New System.Drawing.Point(303, 0)
        Me.tbcList.Name = "tbcList"
        Me.tbcList.SelectedIndex = 0
        Me.tbcList.Size = New System.Drawing.Size(716, 572)
        Me.tbcList.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.dgvDoctor)
        Me.TabPage1.Controls.Add(Me.pnlBottom)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(708, 546)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "医生列表"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'dgvDoctor
        '
        Me.dgvDoctor.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDoctor.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colDoctorNm, Me.DID, Me.colSex, Me.colBirthDay, Me.colWechat, Me.colQQ, Me.colTel, Me.colMobile, Me.colFixedCustom, Me.colRemovableCustom, Me.colIsLinkman, Me.colDelete})
        Me.dgvDoctor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDoctor.Location = New System.Drawing.Point(3, 3)
        Me.dgvDoctor.Name = "dgvDoctor"
        Me.dgvDoctor.RowTemplate.Height = 23
        Me.dgvDoctor.Size = New System.Drawing.Size(702, 367)
        Me.dgvDoctor.TabIndex = 30
        '
        'colDoctorNm
        '
        Me.colDoctorNm.Frozen = True
        Me.colDoctorNm.HeaderText = "姓名"
        Me.colDoctorNm.Name = "colDoctorNm"
        Me.colDoctorNm.Width = 76
        '
        'DID
        '
        Me.DID.HeaderText = "DID"
        Me.DID.Name = "DID"
        Me.DID.Visible = False
        '
        'colSex
        '
        Me.colSex.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.colSex.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.colSex.HeaderText = "性别"
        Me.colSex.Items.AddRange(New Object() {"男", "女"})
        Me.colSex.Name = "colSex"
        Me.colSex.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colSex.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colSex.Width = 35
        '
        'colBirthDay
        '
        Me.colBirthDay.HeaderText = "出生日期"
        Me.colBirthDay.Name = "colBirthDay"
        Me.colBirthDay.ToolTipText = "请输入这种格式 1988-09-02"
        '
        'colWechat
        '
        Me.colWechat.HeaderText = "微信"
        Me.colWechat.Name = "colWechat"
        '
        'colQQ
        '
        Me.colQQ.HeaderText = "qq"
        Me.colQQ.Name = "colQQ"
        '
        'colTel
        '
        Me.colTel.HeaderText = "电话"
        Me.colTel.Name = "colTel"
        Me.colTel.Width = 77
        '
        'colMobile
        '
        Me.colMobile.HeaderText = "手机"
        Me.colMobile.Name = "colMobile"
        Me.colMobile.Width = 76
        '
        'colFixedCustom
        '
        Me.colFixedCustom.HeaderText = "固定习惯"
        Me.colFixedCustom.Name = "colFixedCustom"
        Me.colFixedCustom.ReadOnly = True
        Me.colFixedCustom.Width = 77
        '
        'colRemovableCustom
        '
        Me.colRemovableCustom.HeaderText = "活动习惯"
        Me.colRemovableCustom.Name = "colRemovableCustom"
        Me.colRemovableCustom.ReadOnly = True
        Me.colRemovableCustom.Width = 76
        '
        'colIsLinkman
        '
        Me.colIsLinkman.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.colIsLinkman.FalseValue = "0"
        Me.colIsLinkman.HeaderText = "联系人"
        Me.colIsLinkman.IndeterminateValue = "0"
        Me.colIsLinkman.Name = "colIsLinkman"
        Me.colIsLinkman.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colIsLinkman.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colIsLinkman.TrueValue = "1"
        Me.colIsLinkman.Width = 35
        '
        'colDelete
        '
        Me.colDelete.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.colDelete.HeaderText = "删除"
        Me.colDelete.Name = "colDelete"
        Me.colDelete.Text = "删除"
        Me.colDelete.ToolTipText = "删除"
        Me.colDelete.Width = 35
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.GroupBox3)
        Me.pnlBottom.Controls.Add(Me.GroupBox2)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(3, 370)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(702, 173)
        Me.pnlBottom.TabIndex = 1
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtRemovableCustom)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox3.Location = New System.Drawing.Point(403, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(299, 173)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "活动习惯"
        '
        'txtRemovableCustom
        '
        Me.txtRemovableCustom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtRemovableCustom.Location = New System.Drawing.Point(3, 17)
        Me.txtRemovableCustom.Multiline = True
        Me.txtRemovableCustom.Name = "txtRemovableCustom"
        Me.txtRemovableCustom.Size = New System.Drawing.Size(293, 153)
        Me.txtRemovableCustom.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtFixedCustom)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(403, 173)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "固定习惯"
        '
        'txtFixedCustom
        '
        Me.txtFixedCustom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtFixedCustom.Location = New System.Drawing.Point(3, 17)
        Me.txtFixedCustom.Multiline = True
        Me.txtFixedCustom.Name = "txtFixedCustom"
        Me.txtFixedCustom.Size = New System.Drawing.Size(397, 153)
        Me.txtFixedCustom.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.chkAll)
        Me.TabPage2.Controls.Add(Me.dgvPrice)
        Me.TabPage2.Controls.Add(Me.labRangePrice)
        Me.TabPage2.Controls.Add(Me.pnlPriceList)
        Me.TabPage2.Controls.Add(Me.ProgressBar1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(708, 546)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "产品列表"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'chkAll
        '
        Me.chkAll.AutoSize = True
        Me.chkAll.Location = New System.Drawing.Point(199, 19)
        Me.chkAll.Name = "chkAll"
        Me.chkAll.Size = New System.Drawing.Size(15, 14)
        Me.chkAll.TabIndex = 4
        Me.chkAll.UseVisualStyleBackColor = True
        '
        'dgvPrice
        '
        Me.dgvPrice.AllowUserToResizeRows = False
        Me.dgvPrice.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPrice.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.chk, Me.Product, Me.PID, Me.OtherName, Me.Price, Me.Operate, Me.minNum2, Me.minPrice2, Me.maxNum2, Me.maxPrice2, Me.Foreign, Me.RPrice1, Me.minRNum12, Me.minRPrice12, Me.maxRNum12, Me.maxRPrice12, Me.Kind, Me.IsMaterial, Me.IsHospitalP, Me.EidtCol})
        Me.dgvPrice.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvPrice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvPrice.Location = New System.Drawing.Point(180, 3)
        Me.dgvPrice.Name = "dgvPrice"
        Me.dgvPrice.RowHeadersVisible = False
        Me.dgvPrice.RowTemplate.Height = 23
        Me.dgvPrice.Size = New System.Drawing.Size(525, 526)
        Me.dgvPrice.TabIndex = 1
        '
        'chk
        '
        Me.chk.FalseValue = "False"
        Me.chk.Frozen = True
        Me.chk.HeaderText = "选择"
        Me.chk.IndeterminateValue = ""
        Me.chk.Name = "chk"
        Me.chk.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.chk.TrueValue = "True"
        Me.chk.Width = 32
        '
        'Product
        '
        Me.Product.Frozen = True
        Me.Product.HeaderText = "产品名称"
        Me.Product.Name = "Product"
        Me.Product.ReadOnly = True
        Me.Product.Width = 61
        '
        'PID
        '
        Me.PID.HeaderText = "PID"
        Me.PID.Name = "PID"
        Me.PID.Visible = False
        Me.PID.Width = 48
        '
        'OtherName
        '
        Me.OtherName.HeaderText = "客户产品别名"
        Me.OtherName.Name = "OtherName"
        Me.OtherName.Width = 72
        '
        'Price
        '
        Me.Price.HeaderText = "实价"
        Me.Price.Name = "Price"
        Me.Price.Width = 51
        '
        'Operate
        '
        DataGridViewCellStyle3.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Operate.DefaultCellStyle = DataGridViewCellStyle3
        Me.Operate.HeaderText = "操作"
        Me.Operate.Name = "Operate"
        Me.Operate.ReadOnly = True
        Me.Operate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Operate.Width = 51
        '
        'minNum2
        '
        Me.minNum2.HeaderText = "起始数量"
        Me.minNum2.Name = "minNum2"
        Me.minNum2.Width = 61
        '
        'minPrice2
        '
        Me.minPrice2.HeaderText = "起始价格"
        Me.minPrice2.Name = "minPrice2"
        Me.minPrice2.Width = 61
        '
        'maxNum2
        '
        Me.maxNum2.HeaderText = "上限数量"
        Me.maxNum2.Name = "maxNum2"
        Me.maxNum2.Width = 61
        '
        'maxPrice2
        '
        Me.maxPrice2.HeaderText = "上限价格"
        Me.maxPrice2.Name = "maxPrice2"
        Me.maxPrice2.Width = 61
        '
        'Foreign
        '
        Me.Foreign.HeaderText = "外文名称"
        Me.Foreign.Name = "Foreign"
        Me.Foreign.ReadOnly = True
        Me.Foreign.Width = 61
        '
        'RPrice1
        '
        Me.RPrice1.HeaderText = "报价"
        Me.RPrice1.Name = "RPrice1"
        Me.RPrice1.Width = 51
        '
        'minRNum12
        '
        Me.minRNum12.HeaderText = "报价起始数量"
        Me.minRNum12.Name = "minRNum12"
        Me.minRNum12.Width = 72
        '
        'minRPrice12
        '
        Me.minRPrice12.HeaderText = "报价起始价格"
        Me.minRPrice12.Name = "minRPrice12"
        Me.minRPrice12.Width = 72
        '
        'maxRNum12
        '
        Me.maxRNum12.HeaderText = "报价上限数量"
        Me.maxRNum12.Name = "maxRNum12"
        Me.maxRNum12.Width = 72
        '
        'maxRPrice12
        '
        Me.maxRPrice12.HeaderText = "报价上限价格"
        Me.maxRPrice12.Name = "maxRPrice12"
        Me.maxRPrice12.Width = 72
        '
        'Kind
        '
        Me.Kind.HeaderText = "Kind"
        Me.Kind.Name = "Kind"
        Me.Kind.Visible = False
        Me.Kind.Width = 54
        '
        'IsMaterial
        '
        Me.IsMaterial.HeaderText = "IsMaterial"
        Me.IsMaterial.Name = "IsMaterial"
        Me.IsMaterial.Visible = False
        Me.IsMaterial.Width = 90
        '
        'IsHospitalP
        '
        Me.IsHospitalP.HeaderText = "IsHospitalP"
        Me.IsHospitalP.Name = "IsHospitalP"
        Me.IsHospitalP.Visible = False
        Me.IsHospitalP.Width = 96
        '
        'EidtCol
        '
        Me.EidtCol.HeaderText = "EidtCol"
        Me.EidtCol.Name = "EidtCol"
        Me.EidtCol.Visible = False
        Me.EidtCol.Width = 72
        '
        'labRangePrice
        '
        Me.labRangePrice.AutoSize = True
        Me.labRangePrice.BackColor = System.Drawing.Color.White
        Me.labRangePrice.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.labRangePrice.Location = New System.Drawing.Point(237, 313)
        Me.labRangePrice.Name = "labRangePrice"
        Me.labRangePrice.Size = New System.Drawing.Size(341, 36)
        Me.labRangePrice.TabIndex = 4
        Me.labRangePrice.Text = "提示：关于价格区间，如果客户只写了部门，系统会自动补全。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "如果没有下限，下限就是1和单价;" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "如果没有上限，上限就是16，上限价格就是16颗牙的价格。"
        Me.labRangePrice.Visible = False
        '
        'pnlPriceList
        '
        Me.pnlPriceList.Controls.Add(Me.trvProList)
        Me.pnlPriceList.Controls.Add(Me.pnlProBottom)
        Me.pnlPriceList.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlPriceList.Location = New System.Drawing.Point(3, 3)
        Me.pnlPriceList.Name = "pnlPriceList"
        Me.pnlPriceList.Size = New System.Drawing.Size(177, 526)
        Me.pnlPriceList.TabIndex = 3
        '
        'trvProList
        '
        Me.trvProList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.trvProList.CheckBoxes = True
        Me.trvProList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trvProList.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.trvProList.Location = New System.Drawing.Point(0, 0)
        Me.trvProList.Name = "trvProList"
        TreeNode9.Name = "节点0"
        TreeNode9.Text = "小类"
        TreeNode10.Name = "节点1"
        TreeNode10.Text = "大类1"
        TreeNode11.Name = "节点4"
        TreeNode11.Text = "大类2"
        TreeNode12.Name = "节点0"
        TreeNode12.Text = "当前医院产品"
        TreeNode13.Name = "节点3"
        TreeNode13.Text = "可添加产品"
        Me.trvProList.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode12, TreeNode13})
        Me.trvProList.Size = New System.Drawing.Size(177, 357)
        Me.trvProList.TabIndex = 2
        '
        'pnlProBottom
        '
        Me.pnlProBottom.Controls.Add(Me.txtSearCh)
        Me.pnlProBottom.Controls.Add(Me.btnChangePrice)
        Me.pnlProBottom.Controls.Add(Me.btnAdd)
        Me.pnlProBottom.Controls.Add(Me.btnPDelete)
        Me.pnlProBottom.Controls.Add(Me.chkShowPriceRange)
        Me.pnlProBottom.Controls.Add(Me.btnCopyTo)
        Me.pnlProBottom.Controls.Add(Me.chkShowRPrice)
        Me.pnlProBottom.Controls.Add(Me.Label7)
        Me.pnlProBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlProBottom.Location = New System.Drawing.Point(0, 357)
        Me.pnlProBottom.Name = "pnlProBottom"
        Me.pnlProBottom.Size = New System.Drawing.Size(177, 169)
        Me.pnlProBottom.TabIndex = 3
        '
        'txtSearCh
        '
        Me.txtSearCh.Location = New System.Drawing.Point(36, 32)
        Me.txtSearCh.Name = "txtSearCh"
        Me.txtSearCh.Size = New System.Drawing.Size(135, 21)
        Me.txtSearCh.TabIndex = 5
        '
        'btnChangePrice
        '
        Me.btnChangePrice.Location = New System.Drawing.Point(3, 142)
        Me.btnChangePrice.Name = "btnChangePrice"
        Me.btnChangePrice.Size = New System.Drawing.Size(171, 23)
        Me.btnChangePrice.TabIndex = 4
        Me.btnChangePrice.Text = "调整订单价格(&T)"
        Me.btnChangePrice.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(3, 56)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(171, 25)
        Me.btnAdd.TabIndex = 3
        Me.btnAdd.Text = "批量添加(&A)"
        Me.ToolTip1.SetToolTip(Me.btnAdd, "把选定的产品添加到医院中")
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'btnPDelete
        '
        Me.btnPDelete.Location = New System.Drawing.Point(3, 85)
        Me.btnPDelete.Name = "btnPDelete"
        Me.btnPDelete.Size = New System.Drawing.Size(171, 25)
        Me.btnPDelete.TabIndex = 2
        Me.btnPDelete.Text = "批量删除(&D)"
        Me.ToolTip1.SetToolTip(Me.btnPDelete, "把选定的产品从医院中删除")
        Me.btnPDelete.UseVisualStyleBackColor = True
        '
        'chkShowPriceRange
        '
        Me.chkShowPriceRange.AutoSize = True
        Me.chkShowPriceRange.Location = New System.Drawing.Point(73, 11)
        Me.chkShowPriceRange.Name = "chkShowPriceRange"
        Me.chkShowPriceRange.Size = New System.Drawing.Size(96, 16)
        Me.chkShowPriceRange.TabIndex = 1
        Me.chkShowPriceRange.Text = "显示区间价格"
        Me.chkShowPriceRange.UseVisualStyleBackColor = True
        '
        'btnCopyTo
        '
        Me.btnCopyTo.Location = New System.Drawing.Point(3, 113)
        Me.btnCopyTo.Name = "btnCopyTo"
        Me.btnCopyTo.Size = New System.Drawing.Size(171, 25)
        Me.btnCopyTo.TabIndex = 0
        Me.btnCopyTo.Text = "复制价格列表到…(&L)"
        Me.ToolTip1.SetToolTip(Me.btnCopyTo, "复制表格中选中产品的价格到指定的医院")
        Me.btnCopyTo.UseVisualStyleBackColor = True
        '
        'chkShowRPrice
        '
        Me.chkShowRPrice.AutoSize = True
        Me.chkShowRPrice.Location = New System.Drawing.Point(3, 11)
        Me.chkShowRPrice.Name = "chkShowRPrice"
        Me.chkShowRPrice.Size = New System.Drawing.Size(72, 16)
        Me.chkShowRPrice.TabIndex = 0
        Me.chkShowRPrice.Text = "显示报价"
        Me.chkShowRPrice.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(5, 37)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(41, 12)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "查找："
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ProgressBar1.Location = New System.Drawing.Point(3, 529)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(702, 14)
        Me.ProgressBar1.TabIndex = 4
        Me.ProgressBar1.Visible = False
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.GroupBox1)
        Me.TabPage3.Controls.Add(Me.GroupBox4)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(708, 546)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "合作记录"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.dgvTotal)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(708, 313)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "月合作记录"
        '
        'dgvTotal
        '
        Me.dgvTotal.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTotal.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.月份, Me.Column2, Me.Column3, Me.Column4, Me.Column5})
        Me.dgvTotal.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvTotal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvTotal.Location = New System.Drawing.Point(3, 17)
        Me.dgvTotal.Name = "dgvTotal"
        Me.dgvTotal.RowTemplate.Height = 23
        Me.dgvTotal.Size = New System.Drawing.Size(702, 293)
        Me.dgvTotal.TabIndex = 2
        '
        '月份
        '
        Me.月份.HeaderText = "月份"
        Me.月份.Name = "月份"
        Me.月份.ReadOnly = True
        Me.月份.Width = 54
        '
        'Column2
        '
        Me.Column2.HeaderText = "合作时间"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Width = 78
        '
        'Column3
        '
        Me.Column3.HeaderText = "订单份数"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.Width = 78
        '
        'Column4
        '
        Me.Column4.HeaderText = "金额"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        Me.Column4.Width = 54
        '
        'Column5
        '
        Me.Column5.HeaderText = "外返单数"
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        Me.Column5.Width = 78
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.dgvDetail)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox4.Location = New System.Drawing.Point(0, 313)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(708, 233)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "日合作记录"
        '
        'dgvDetail
        '
        Me.dgvDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDetail.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6, Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn13})
        Me.dgvDetail.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDetail.Location = New System.Drawing.Point(3, 17)
        Me.dgvDetail.Name = "dgvDetail"
        Me.dgvDetail.RowTemplate.Height = 23
        Me.dgvDetail.Size = New System.Drawing.Size(702, 213)
        Me.dgvDetail.TabIndex = 2
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "天"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.Width = 42
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "合作时间"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.Width = 78
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.HeaderText = "订单份数"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.Width = 78
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.HeaderText = "金额"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.DataGridViewTextBoxColumn7.Width = 54
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.HeaderText = "外返单数"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.ReadOnly = True
        Me.DataGridViewTextBoxColumn13.Width = 78
        '
        'pnlControl
        '
        Me.pnlControl.BackColor = System.Drawing.Color.LightBlue
        Me.pnlControl.Controls.Add(Me.cmdAddSaler)
        Me.pnlControl.Controls.Add(Me.Label6)
        Me.pnlControl.Controls.Add(Me.Label5)
        Me.pnlControl.Controls.Add(Me.Label4)
        Me.pnlControl.Controls.Add(Me.btnDefine)
        Me.pnlControl.Controls.Add(Me.Label3)
        Me.pnlControl.Controls.Add(Me.btnClose)
        Me.pnlControl.Controls.Add(Me.btnSave)
        Me.pnlControl.Controls.Add(Me.btnNew)
        Me.pnlControl.Controls.Add(Me.btnDelete)
        Me.pnlControl.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlControl.Location = New System.Drawing.Point(193, 572)
        Me.pnlControl.Name = "pnlControl"
        Me.pnlControl.Size = New System.Drawing.Size(1019, 36)
        Me.pnlControl.TabIndex = 1
        '
        'cmdAddSaler
        '
        Me.cmdAddSaler.Location = New System.Drawing.Point(156, 6)
        Me.cmdAddSaler.Name = "cmdAddSaler"
        Me.cmdAddSaler.Size = New System.Drawing.Size(118, 23)
        Me.cmdAddSaler.TabIndex = 7
        Me.cmdAddSaler.Text = "添加新业务员"
        Me.cmdAddSaler.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Aqua
        Me.Label6.Location = New System.Drawing.Point(581, 12)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(29, 12)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "修改"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.HotPink
        Me.Label5.Location = New System.Drawing.Point(510, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(65, 12)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "删除的产品"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.PaleGreen
        Me.Label4.Location = New System.Drawing.Point(433, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 12)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "添加的产品"
        '
        'btnDefine
        '
        Me.btnDefine.Location = New System.Drawing.Point(6, 6)
        Me.btnDefine.Name = "btnDefine"
        Me.btnDefine.Size = New System.Drawing.Size(124, 23)
        Me.btnDefine.TabIndex = 3
        Me.btnDefine.Text = "定义各种分类信息"
        Me.btnDefine.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.LightBlue
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(308, 11)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(89, 12)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "新旧程序初始化"
        Me.Label3.Visible = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(929, 6)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(79, 25)
        Me.btnClose.TabIndex = 0
        Me.btnClose.Text = "关闭(&C)"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Location = New System.Drawing.Point(833, 6)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(79, 25)
        Me.btnSave.TabIndex = 0
        Me.btnSave.Text = "保存(&S)"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnNew
        '
        Me.btnNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNew.Location = New System.Drawing.Point(737, 6)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(79, 25)
        Me.btnNew.TabIndex = 0
        Me.btnNew.Text = "新建(&N)"
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.Location = New System.Drawing.Point(641, 6)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(79, 25)
        Me.btnDelete.TabIndex = 0
        Me.btnDelete.Text = "删除(&D)"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.Frozen = True
        Me.DataGridViewTextBoxColumn1.HeaderText = "姓名"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Width = 76
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "DID"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Visible = False
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "出生日期"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ToolTipText = "请输入这种格式 1988-09-02"
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.HeaderText = "固定习惯"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        Me.DataGridViewTextBoxColumn8.Width = 77
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.HeaderText = "活动习惯"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        Me.DataGridViewTextBoxColumn9.Width = 76
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.Frozen = True
        Me.DataGridViewTextBoxColumn10.HeaderText = "产品名称"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.ReadOnly = True
        Me.DataGridViewTextBoxColumn10.Width = 78
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.HeaderText = "PID"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.Visible = False
        Me.DataGridViewTextBoxColumn11.Width = 48
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.HeaderText = "客户产品别名"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.Width = 72
        '
        'DataGridViewTextBoxColumn14
        '
        Me.DataGridViewTextBoxColumn14.HeaderText = "操作"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.ReadOnly = True
        Me.DataGridViewTextBoxColumn14.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn14.Width = 51
        '
        'DataGridViewTextBoxColumn15
        '
        Me.DataGridViewTextBoxColumn15.HeaderText = "起始数量"
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.Width = 61
        '
        'DataGridViewTextBoxColumn16
        '
        Me.DataGridViewTextBoxColumn16.HeaderText = "起始价格"
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.Width = 61
        '
        'DataGridViewTextBoxColumn17
        '
        Me.DataGridViewTextBoxColumn17.HeaderText = "上限数量"
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.Width = 61
        '
        'DataGridViewTextBoxColumn18
        '
        Me.DataGridViewTextBoxColumn18.HeaderText = "上限价格"
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn18.Width = 61
        '
        'DataGridViewTextBoxColumn19
        '
        Me.DataGridViewTextBoxColumn19.HeaderText = "外文名称"
        Me.DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        Me.DataGridViewTextBoxColumn19.ReadOnly = True
        Me.DataGridViewTextBoxColumn19.Width = 61
        '
        'DataGridViewTextBoxColumn20
        '
        Me.DataGridViewTextBoxColumn20.HeaderText = "报价"
        Me.DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        Me.DataGridViewTextBoxColumn20.Width = 51
        '
        'DataGridViewTextBoxColumn21
        '
        Me.DataGridViewTextBoxColumn21.HeaderText = "报价起始数量"
        Me.DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        Me.DataGridViewTextBoxColumn21.Width = 72
        '
        'DataGridViewTextBoxColumn22
        '
        Me.DataGridViewTextBoxColumn22.HeaderText = "报价起始价格"
        Me.DataGridViewTextBoxColumn22.Name = "DataGridViewTextBoxColumn22"
        Me.DataGridViewTextBoxColumn22.Width = 72
        '
        'DataGridViewTextBoxColumn23
        '
        Me.DataGridViewTextBoxColumn23.HeaderText = "报价上限数量"
        Me.DataGridViewTextBoxColumn23.Name = "DataGridViewTextBoxColumn23"
        Me.DataGridViewTextBoxColumn23.Width = 72
        '
        'DataGridViewTextBoxColumn24
        '
        Me.DataGridViewTextBoxColumn24.HeaderText = "报价上限价格"
        Me.DataGridViewTextBoxColumn24.Name = "DataGridViewTextBoxColumn24"
        Me.DataGridViewTextBoxColumn24.Width = 72
        '
        'DataGridViewTextBoxColumn25
        '
        Me.DataGridViewTextBoxColumn25.HeaderText = "Kind"
        Me.DataGridViewTextBoxColumn25.Name = "DataGridViewTextBoxColumn25"
        Me.DataGridViewTextBoxColumn25.Visible = False
        Me.DataGridViewTextBoxColumn25.Width = 54
        '
        'DataGridViewTextBoxColumn26
        '
        Me.DataGridViewTextBoxColumn26.HeaderText = "IsMaterial"
        Me.DataGridViewTextBoxColumn26.Name = "DataGridViewTextBoxColumn26"
        Me.DataGridViewTextBoxColumn26.Visible = False
        Me.DataGridViewTextBoxColumn26.Width = 90
        '
        'DataGridViewTextBoxColumn27
        '
        Me.DataGridViewTextBoxColumn27.HeaderText = "IsHospitalP"
        Me.DataGridViewTextBoxColumn27.Name = "DataGridViewTextBoxColumn27"
        Me.DataGridViewTextBoxColumn27.Visible = False
        Me.DataGridViewTextBoxColumn27.Width = 96
        '
        'DataGridViewTextBoxColumn28
        '
        Me.DataGridViewTextBoxColumn28.HeaderText = "月份"
        Me.DataGridViewTextBoxColumn28.Name = "DataGridViewTextBoxColumn28"
        Me.DataGridViewTextBoxColumn28.ReadOnly = True
        Me.DataGridViewTextBoxColumn28.Width = 54
        '
        'DataGridViewTextBoxColumn29
        '
        Me.DataGridViewTextBoxColumn29.HeaderText = "合作时间"
        Me.DataGridViewTextBoxColumn29.Name = "DataGridViewTextBoxColumn29"
        Me.DataGridViewTextBoxColumn29.ReadOnly = True
        Me.DataGridViewTextBoxColumn29.Width = 78
        '
        'DataGridViewTextBoxColumn30
        '
        Me.DataGridViewTextBoxColumn30.HeaderText = "订单份数"
        Me.DataGridViewTextBoxColumn30.Name = "DataGridViewTextBoxColumn30"
        Me.DataGridViewTextBoxColumn30.ReadOnly = True
        Me.DataGridViewTextBoxColumn30.Width = 78
        '
        'DataGridViewTextBoxColumn31
        '
        Me.DataGridViewTextBoxColumn31.HeaderText = "金额"
        Me.DataGridViewTextBoxColumn31.Name = "DataGridViewTextBoxColumn31"
        Me.DataGridViewTextBoxColumn31.ReadOnly = True
        Me.DataGridViewTextBoxColumn31.Width = 54
        '
        'DataGridViewTextBoxColumn32
        '
        Me.DataGridViewTextBoxColumn32.HeaderText = "外返单数"
        Me.DataGridViewTextBoxColumn32.Name = "DataGridViewTextBoxColumn32"
        Me.DataGridViewTextBoxColumn32.ReadOnly = True
        Me.DataGridViewTextBoxColumn32.Width = 78
        '
        'DataGridViewTextBoxColumn33
        '
        Me.DataGridViewTextBoxColumn33.HeaderText = "天"
        Me.DataGridViewTextBoxColumn33.Name = "DataGridViewTextBoxColumn33"
        Me.DataGridViewTextBoxColumn33.ReadOnly = True
        Me.DataGridViewTextBoxColumn33.Width = 42
        '
        'DataGridViewTextBoxColumn34
        '
        Me.DataGridViewTextBoxColumn34.HeaderText = "合作时间"
        Me.DataGridViewTextBoxColumn34.Name = "DataGridViewTextBoxColumn34"
        Me.DataGridViewTextBoxColumn34.ReadOnly = True
        Me.DataGridViewTextBoxColumn34.Width = 78
        '
        'DataGridViewTextBoxColumn35
        '
        Me.DataGridViewTextBoxColumn35.HeaderText = "订单份数"
        Me.DataGridViewTextBoxColumn35.Name = "DataGridViewTextBoxColumn35"
        Me.DataGridViewTextBoxColumn35.ReadOnly = True
        Me.DataGridViewTextBoxColumn35.Width = 78
        '
        'DataGridViewTextBoxColumn36
        '
        Me.DataGridViewTextBoxColumn36.HeaderText = "金额"
        Me.DataGridViewTextBoxColumn36.Name = "DataGridViewTextBoxColumn36"
        Me.DataGridViewTextBoxColumn36.ReadOnly = True
        Me.DataGridViewTextBoxColumn36.Width = 54
        '
        'DataGridViewTextBoxColumn37
        '
        Me.DataGridViewTextBoxColumn37.HeaderText = "外返单数"
        Me.DataGridViewTextBoxColumn37.Name = "DataGridViewTextBoxColumn37"
        Me.DataGridViewTextBoxColumn37.ReadOnly = True
        Me.DataGridViewTextBoxColumn37.Width = 78
        '
        'frmHospitalDef
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1212, 608)
        Me.Controls.Add(Me.pnlContent)
        Me.Controls.Add(Me.pnlControl)
        Me.Controls.Add(Me.grbLeft)
        Me.Name = "frmHospitalDef"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "医院信息录入"
        Me.grbLeft.ResumeLayout(False)
        Me.grbLeft.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.cmsMenu.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.grbHosInfo.ResumeLayout(False)
        Me.grbHosInfo.PerformLayout()
        Me.pnlItems.ResumeLayout(False)
        Me.pnlItems.PerformLayout()
        Me.pnlContent.ResumeLayout(False)
        Me.tbcList.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.dgvDoctor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBottom.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.dgvPrice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPriceList.ResumeLayout(False)
        Me.pnlProBottom.ResumeLayout(False)
        Me.pnlProBottom.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.dgvTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.dgvDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlControl.ResumeLayout(False)
        Me.pnlControl.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
