Partial Class frmReportSet
    Inherits System.Windows.Forms.Form

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"订单号"}, 0, System.Drawing.Color.Empty, System.Drawing.Color.Empty, New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte)))
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("医院名称", 0)
        Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("医生姓名", 0)
        Dim ListViewItem4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("收模时间", 0)
        Dim ListViewItem5 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("义齿产品", 0)
        Dim ListViewItem6 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("产品牙位", 0)
        Dim ListViewItem7 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("产品实价", 0)
        Dim ListViewItem8 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("产品报价", 0)
        Dim ListViewItem9 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("产品数量", 0)
        Dim ListViewItem10 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("产品实价小计", 0)
        Dim ListViewItem11 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("产品报价小计", 0)
        Dim ListViewItem12 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("订单备注", 0)
        Dim ListViewItem13 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("患者姓名", 0)
        Dim ListViewItem14 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("患者性别", 0)
        Dim ListViewItem15 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("患者年龄", 0)
        Dim ListViewItem16 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("地区", 0)
        Dim ListViewItem17 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("盒号", 0)
        Dim ListViewItem18 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("计划交货时间", 0)
        Dim ListViewItem19 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("制作完成时间", 0)
        Dim ListViewItem20 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("发货时间", 0)
        Dim ListViewItem21 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("客户单号", 0)
        Dim ListViewItem22 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("订单总金额", 0)
        Dim ListViewItem23 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("盒子颜色", 0)
        Dim ListViewItem24 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("业务员", 0)
        Dim ListViewItem25 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("产品别名", 0)
        Dim ListViewItem26 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("产品颜色", 0)
        Dim ListViewItem27 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("产品注册证号", 0)
        Dim ListViewItem28 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("产品代码", 0)
        Dim ListViewItem29 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("订单类型", 0)
        Dim ListViewItem30 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("付款方式", 0)
        Dim ListViewItem31 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("试戴类型", 0)
        Dim ListViewItem32 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("返工", 0)
        Dim ListViewItem33 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("当前工序", 0)
        Dim ListViewItem34 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("订单状态", 0)
        Dim ListViewItem35 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("设计要求", 0)
        Dim ListViewItem36 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("取模人", 0)
        Dim ListViewItem37 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("城市", 0)
        Dim ListViewItem38 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("订单报价合计", 0)
        Dim ListViewItem39 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("医院产品别名", 0)
        Dim ListViewItem40 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("患者卡号", 0)
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReportSet))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkProOrBack = New System.Windows.Forms.CheckBox
        Me.btnSave = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox13 = New System.Windows.Forms.GroupBox
        Me.rdbGroup = New System.Windows.Forms.RadioButton
        Me.rdbEvery = New System.Windows.Forms.RadioButton
        Me.rdbEnd = New System.Windows.Forms.RadioButton
        Me.btnD = New System.Windows.Forms.Button
        Me.rdbRight = New System.Windows.Forms.RadioButton
        Me.rdbLeft = New System.Windows.Forms.RadioButton
        Me.rdbCenter = New System.Windows.Forms.RadioButton
        Me.pnlTime = New System.Windows.Forms.Panel
        Me.cboTime = New System.Windows.Forms.ComboBox
        Me.chkShowTimeDetail = New System.Windows.Forms.CheckBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.cboSP = New System.Windows.Forms.ComboBox
        Me.txtFName = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtY = New System.Windows.Forms.TextBox
        Me.txtX = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.chkIsBold = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cboFontName = New System.Windows.Forms.ComboBox
        Me.cboFontSize = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnDelete = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboPrintName = New System.Windows.Forms.ComboBox
        Me.tabAllDesign = New System.Windows.Forms.TabControl
        Me.tpDetailDesign = New System.Windows.Forms.TabPage
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.picTableTail = New System.Windows.Forms.PictureBox
        Me.cmsTail = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TSMLCompanyName = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMLCompanyAddress = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMLCompanyWeb = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMLCompanyTelephone = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMLCompanyFax = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMLCompanyPropaganda = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMLHName = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMLDName = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMLPName = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMLArea = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMLSalesman = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMLPrintTime = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMLPrintTimes = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMLOperator = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMLCompanyRegisterLicense = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMLCompanyMedicalRegisterNum = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMLCompanyAllowLicense = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMLCompanyPicture = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMLPageNo = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMLTotalSum = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMLHospitalSum = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMLAllSum = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMLRPrice = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMLChineseMoney = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMLTotalProduct = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMLTotalKind = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMLPayKind = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMLTotalCount = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMLReserveA = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMLReserveB = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMLReserveC = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.chkISMerger = New System.Windows.Forms.CheckBox
        Me.pnlColTime = New System.Windows.Forms.Panel
        Me.cboColTime = New System.Windows.Forms.ComboBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.cboColSp = New System.Windows.Forms.ComboBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.chkShowColTimeDetail = New System.Windows.Forms.CheckBox
        Me.chkColumIsBold = New System.Windows.Forms.CheckBox
        Me.txtDisplayName = New System.Windows.Forms.TextBox
        Me.cboColumsTitleSize = New System.Windows.Forms.ComboBox
        Me.cboColumsTitleFont = New System.Windows.Forms.ComboBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtKind = New System.Windows.Forms.TextBox
        Me.txtFieldName = New System.Windows.Forms.TextBox
        Me.txtTablename = New System.Windows.Forms.TextBox
        Me.txtIstooth = New System.Windows.Forms.TextBox
        Me.chkFiledIsBold = New System.Windows.Forms.CheckBox
        Me.txtName = New System.Windows.Forms.TextBox
        Me.txtWeight = New System.Windows.Forms.TextBox
        Me.cboColumsSize = New System.Windows.Forms.ComboBox
        Me.cboColumsFont = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.lsvCurrent = New System.Windows.Forms.ListView
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnDown = New System.Windows.Forms.Button
        Me.btnUp = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.lsvAll = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.picTableTitle = New System.Windows.Forms.PictureBox
        Me.cmsTitle = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TSMCompanyName = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMCompanyAddress = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMCompanyWeb = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMCompanyTelephone = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMCompanyFax = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMCompanyPropaganda = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMHName = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMDName = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMPName = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMArea = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMSalesman = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMCity = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMPrintTime = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMPrintTimes = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMOperator = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMCompanyRegisterLicense = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMCompanyMedicalRegisterNum = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMCompanyAllowLicense = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMCompanyPicture = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMPageNo = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMTotalPages = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMTotalProduct = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMSendNo = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMPayKind = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMReserveA = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMReserveB = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMReserveC = New System.Windows.Forms.ToolStripMenuItem
        Me.tpAllSet = New System.Windows.Forms.TabPage
        Me.GroupBox12 = New System.Windows.Forms.GroupBox
        Me.chkNoBinmaterial = New System.Windows.Forms.CheckBox
        Me.chkIsFormStyle = New System.Windows.Forms.CheckBox
        Me.chkShowSumPrice = New System.Windows.Forms.CheckBox
        Me.chkDefinePrice = New System.Windows.Forms.CheckBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.chkShowBorder = New System.Windows.Forms.CheckBox
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.txtEndHeigth = New System.Windows.Forms.TextBox
        Me.txtFooter = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtTitleHeight = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtTailHeight = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.chkStopEnd = New System.Windows.Forms.CheckBox
        Me.cboPaperSize = New System.Windows.Forms.ComboBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.rdbFrontBack = New System.Windows.Forms.RadioButton
        Me.Label22 = New System.Windows.Forms.Label
        Me.rdbLeftRight = New System.Windows.Forms.RadioButton
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.txtColumnHeight = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.txtRowHeight = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.TxtLeftMargin = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.TxtTopMargin = New System.Windows.Forms.TextBox
        Me.TxtRightMargin = New System.Windows.Forms.TextBox
        Me.TxtBottomMargin = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.addBold = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TSMLAllTotalProduct = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.pnlTime.SuspendLayout()
        Me.tabAllDesign.SuspendLayout()
        Me.tpDetailDesign.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.picTableTail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsTail.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.pnlColTime.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.picTableTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsTitle.SuspendLayout()
        Me.tpAllSet.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkProOrBack)
        Me.GroupBox1.Controls.Add(Me.btnSave)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.btnDelete)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cboPrintName)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(842, 122)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'chkProOrBack
        '
        Me.chkProOrBack.AutoSize = True
        Me.chkProOrBack.Checked = True
        Me.chkProOrBack.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkProOrBack.Location = New System.Drawing.Point(612, 55)
        Me.chkProOrBack.Name = "chkProOrBack"
        Me.chkProOrBack.Size = New System.Drawing.Size(36, 16)
        Me.chkProOrBack.TabIndex = 30
        Me.chkProOrBack.Text = "后"
        Me.chkProOrBack.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(265, 12)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(51, 23)
        Me.btnSave.TabIndex = 6
        Me.btnSave.Text = "存(&S)"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.GroupBox13)
        Me.GroupBox2.Controls.Add(Me.btnD)
        Me.GroupBox2.Controls.Add(Me.rdbRight)
        Me.GroupBox2.Controls.Add(Me.rdbLeft)
        Me.GroupBox2.Controls.Add(Me.rdbCenter)
        Me.GroupBox2.Controls.Add(Me.pnlTime)
        Me.GroupBox2.Controls.Add(Me.txtFName)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.txtY)
        Me.GroupBox2.Controls.Add(Me.txtX)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.chkIsBold)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.cboFontName)
        Me.GroupBox2.Controls.Add(Me.cboFontSize)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Location = New System.Drawing.Point(5, 35)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(832, 87)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "标签属性"
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.rdbGroup)
        Me.GroupBox13.Controls.Add(Me.rdbEvery)
        Me.GroupBox13.Controls.Add(Me.rdbEnd)
        Me.GroupBox13.Location = New System.Drawing.Point(365, 39)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(263, 46)
        Me.GroupBox13.TabIndex = 45
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "表尾属性"
        '
        'rdbGroup
        '
        Me.rdbGroup.AutoSize = True
        Me.rdbGroup.Location = New System.Drawing.Point(170, 20)
        Me.rdbGroup.Name = "rdbGroup"
        Me.rdbGroup.Size = New System.Drawing.Size(83, 16)
        Me.rdbGroup.TabIndex = 35
        Me.rdbGroup.TabStop = True
        Me.rdbGroup.Text = "分组尾显示"
        Me.rdbGroup.UseVisualStyleBackColor = True
        '
        'rdbEvery
        '
        Me.rdbEvery.AutoSize = True
        Me.rdbEvery.Location = New System.Drawing.Point(16, 20)
        Me.rdbEvery.Name = "rdbEvery"
        Me.rdbEvery.Size = New System.Drawing.Size(71, 16)
        Me.rdbEvery.TabIndex = 34
        Me.rdbEvery.TabStop = True
        Me.rdbEvery.Text = "每页显示"
        Me.rdbEvery.UseVisualStyleBackColor = True
        '
        'rdbEnd
        '
        Me.rdbEnd.AutoSize = True
        Me.rdbEnd.Location = New System.Drawing.Point(93, 20)
        Me.rdbEnd.Name = "rdbEnd"
        Me.rdbEnd.Size = New System.Drawing.Size(71, 16)
        Me.rdbEnd.TabIndex = 33
        Me.rdbEnd.TabStop = True
        Me.rdbEnd.Text = "末页显示"
        Me.rdbEnd.UseVisualStyleBackColor = True
        '
        'btnD
        '
        Me.btnD.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnD.Location = New System.Drawing.Point(812, 17)
        Me.btnD.Name = "btnD"
        Me.btnD.Size = New System.Drawing.Size(15, 23)
        Me.btnD.TabIndex = 44
        Me.btnD.Text = "×"
        Me.btnD.UseVisualStyleBackColor = True
        '
        'rdbRight
        '
        Me.rdbRight.AutoSize = True
        Me.rdbRight.Location = New System.Drawing.Point(753, 21)
        Me.rdbRight.Name = "rdbRight"
        Me.rdbRight.Size = New System.Drawing.Size(59, 16)
        Me.rdbRight.TabIndex = 43
        Me.rdbRight.TabStop = True
        Me.rdbRight.Text = "右对齐"
        Me.rdbRight.UseVisualStyleBackColor = True
        '
        'rdbLeft
        '
        Me.rdbLeft.AutoSize = True
        Me.rdbLeft.Location = New System.Drawing.Point(647, 21)
        Me.rdbLeft.Name = "rdbLeft"
        Me.rdbLeft.Size = New System.Drawing.Size(59, 16)
        Me.rdbLeft.TabIndex = 42
        Me.rdbLeft.TabStop = True
        Me.rdbLeft.Text = "左对齐"
        Me.rdbLeft.UseVisualStyleBackColor = True
        '
        'rdbCenter
        '
        Me.rdbCenter.AutoSize = True
        Me.rdbCenter.Location = New System.Drawing.Point(706, 21)
        Me.rdbCenter.Name = "rdbCenter"
        Me.rdbCenter.Size = New System.Drawing.Size(47, 16)
        Me.rdbCenter.TabIndex = 41
        Me.rdbCenter.TabStop = True
        Me.rdbCenter.Text = "居中"
        Me.rdbCenter.UseVisualStyleBackColor = True
        '
        'pnlTime
        '
        Me.pnlTime.Controls.Add(Me.cboTime)
        Me.pnlTime.Controls.Add(Me.chkShowTimeDetail)
        Me.pnlTime.Controls.Add(Me.Label17)
        Me.pnlTime.Controls.Add(Me.Label18)
        Me.pnlTime.Controls.Add(Me.cboSP)
        Me.pnlTime.Enabled = False
        Me.pnlTime.Location = New System.Drawing.Point(2, 49)
        Me.pnlTime.Name = "pnlTime"
        Me.pnlTime.Size = New System.Drawing.Size(356, 32)
        Me.pnlTime.TabIndex = 38
        '
        'cboTime
        '
        Me.cboTime.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTime.FormattingEnabled = True
        Me.cboTime.Items.AddRange(New Object() {"YYYY-MM-DD", "YY-MM-DD", "MM-DD", "YYYY-MM"})
        Me.cboTime.Location = New System.Drawing.Point(62, 9)
        Me.cboTime.Name = "cboTime"
        Me.cboTime.Size = New System.Drawing.Size(114, 20)
        Me.cboTime.TabIndex = 33
        '
        'chkShowTimeDetail
        '
        Me.chkShowTimeDetail.AutoSize = True
        Me.chkShowTimeDetail.Location = New System.Drawing.Point(269, 9)
        Me.chkShowTimeDetail.Name = "chkShowTimeDetail"
        Me.chkShowTimeDetail.Size = New System.Drawing.Size(84, 16)
        Me.chkShowTimeDetail.TabIndex = 37
        Me.chkShowTimeDetail.Text = "显示时：分"
        Me.chkShowTimeDetail.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(6, 11)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(53, 12)
        Me.Label17.TabIndex = 34
        Me.Label17.Text = "时间格式"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(177, 12)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(41, 12)
        Me.Label18.TabIndex = 36
        Me.Label18.Text = "分隔符"
        '
        'cboSP
        '
        Me.cboSP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSP.FormattingEnabled = True
        Me.cboSP.Items.AddRange(New Object() {"-", "汉字"})
        Me.cboSP.Location = New System.Drawing.Point(218, 8)
        Me.cboSP.Name = "cboSP"
        Me.cboSP.Size = New System.Drawing.Size(46, 20)
        Me.cboSP.TabIndex = 35
        '
        'txtFName
        '
        Me.txtFName.Location = New System.Drawing.Point(505, 17)
        Me.txtFName.Name = "txtFName"
        Me.txtFName.Size = New System.Drawing.Size(97, 21)
        Me.txtFName.TabIndex = 28
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(441, 21)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(65, 12)
        Me.Label6.TabIndex = 29
        Me.Label6.Text = "自定义项目"
        '
        'txtY
        '
        Me.txtY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtY.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtY.Location = New System.Drawing.Point(391, 18)
        Me.txtY.Name = "txtY"
        Me.txtY.ReadOnly = True
        Me.txtY.Size = New System.Drawing.Size(46, 21)
        Me.txtY.TabIndex = 27
        Me.txtY.Text = "0"
        '
        'txtX
        '
        Me.txtX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtX.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtX.Location = New System.Drawing.Point(333, 18)
        Me.txtX.Name = "txtX"
        Me.txtX.ReadOnly = True
        Me.txtX.Size = New System.Drawing.Size(46, 21)
        Me.txtX.TabIndex = 26
        Me.txtX.Text = "0"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(380, 22)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(11, 12)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "Y"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(319, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(11, 12)
        Me.Label2.TabIndex = 24
        Me.Label2.Text = "X"
        '
        'chkIsBold
        '
        Me.chkIsBold.AutoSize = True
        Me.chkIsBold.Location = New System.Drawing.Point(271, 20)
        Me.chkIsBold.Name = "chkIsBold"
        Me.chkIsBold.Size = New System.Drawing.Size(48, 16)
        Me.chkIsBold.TabIndex = 23
        Me.chkIsBold.Text = "加粗"
        Me.chkIsBold.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(185, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 12)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "字号"
        '
        'cboFontName
        '
        Me.cboFontName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFontName.FormattingEnabled = True
        Me.cboFontName.Location = New System.Drawing.Point(64, 18)
        Me.cboFontName.Name = "cboFontName"
        Me.cboFontName.Size = New System.Drawing.Size(114, 20)
        Me.cboFontName.TabIndex = 2
        '
        'cboFontSize
        '
        Me.cboFontSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFontSize.FormattingEnabled = True
        Me.cboFontSize.Items.AddRange(New Object() {"5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "18", "20", "22", "24", "26", "28", "36", "48", "72"})
        Me.cboFontSize.Location = New System.Drawing.Point(220, 18)
        Me.cboFontSize.Name = "cboFontSize"
        Me.cboFontSize.Size = New System.Drawing.Size(46, 20)
        Me.cboFontSize.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(31, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "字体"
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(199, 12)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(51, 23)
        Me.btnDelete.TabIndex = 3
        Me.btnDelete.Text = "删(&D)"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "模版名称"
        '
        'cboPrintName
        '
        Me.cboPrintName.FormattingEnabled = True
        Me.cboPrintName.Location = New System.Drawing.Point(68, 12)
        Me.cboPrintName.Name = "cboPrintName"
        Me.cboPrintName.Size = New System.Drawing.Size(114, 20)
        Me.cboPrintName.TabIndex = 0
        '
        'tabAllDesign
        '
        Me.tabAllDesign.Controls.Add(Me.tpDetailDesign)
        Me.tabAllDesign.Controls.Add(Me.tpAllSet)
        Me.tabAllDesign.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabAllDesign.Location = New System.Drawing.Point(0, 122)
        Me.tabAllDesign.Name = "tabAllDesign"
        Me.tabAllDesign.SelectedIndex = 0
        Me.tabAllDesign.Size = New System.Drawing.Size(842, 493)
        Me.tabAllDesign.TabIndex = 1
        '
        'tpDetailDesign
        '
        Me.tpDetailDesign.Controls.Add(Me.GroupBox5)
        Me.tpDetailDesign.Controls.Add(Me.GroupBox4)
        Me.tpDetailDesign.Controls.Add(Me.GroupBox3)
        Me.tpDetailDesign.Location = New System.Drawing.Point(4, 22)
        Me.tpDetailDesign.Name = "tpDetailDesign"
        Me.tpDetailDesign.Padding = New System.Windows.Forms.Padding(3)
        Me.tpDetailDesign.Size = New System.Drawing.Size(834, 467)
        Me.tpDetailDesign.TabIndex = 0
        Me.tpDetailDesign.Text = "设计"
        Me.tpDetailDesign.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.picTableTail)
        Me.GroupBox5.Location = New System.Drawing.Point(11, 357)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(815, 93)
        Me.GroupBox5.TabIndex = 2
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "表尾"
        '
        'picTableTail
        '
        Me.picTableTail.BackColor = System.Drawing.Color.White
        Me.picTableTail.ContextMenuStrip = Me.cmsTail
        Me.picTableTail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picTableTail.Location = New System.Drawing.Point(3, 17)
        Me.picTableTail.Name = "picTableTail"
        Me.picTableTail.Size = New System.Drawing.Size(809, 73)
        Me.picTableTail.TabIndex = 1
        Me.picTableTail.TabStop = False
        '
        'cmsTail
        '
        Me.cmsTail.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMLCompanyName, Me.TSMLCompanyAddress, Me.TSMLCompanyWeb, Me.TSMLCompanyTelephone, Me.TSMLCompanyFax, Me.TSMLCompanyPropaganda, Me.TSMLHName, Me.TSMLDName, Me.TSMLPName, Me.TSMLArea, Me.TSMLSalesman, Me.TSMLPrintTime, Me.TSMLPrintTimes, Me.TSMLOperator, Me.TSMLCompanyRegisterLicense, Me.TSMLCompanyMedicalRegisterNum, Me.TSMLCompanyAllowLicense, Me.TSMLCompanyPicture, Me.TSMLPageNo, Me.TSMLTotalSum, Me.TSMLHospitalSum, Me.TSMLAllSum, Me.TSMLRPrice, Me.TSMLChineseMoney, Me.TSMLTotalProduct, Me.TSMLTotalKind, Me.TSMLAllTotalProduct, Me.TSMLPayKind, Me.TSMLTotalCount, Me.TSMLReserveA, Me.TSMLReserveB, Me.TSMLReserveC})
        Me.cmsTail.Name = "cmsTitle"
        Me.cmsTail.Size = New System.Drawing.Size(173, 730)
        '
        'TSMLCompanyName
        '
        Me.TSMLCompanyName.Name = "TSMLCompanyName"
        Me.TSMLCompanyName.Size = New System.Drawing.Size(172, 22)
        Me.TSMLCompanyName.Text = "公司名称"
        '
        'TSMLCompanyAddress
        '
        Me.TSMLCompanyAddress.Name = "TSMLCompanyAddress"
        Me.TSMLCompanyAddress.Size = New System.Drawing.Size(172, 22)
        Me.TSMLCompanyAddress.Text = "生产地址"
        '
        'TSMLCompanyWeb
        '
        Me.TSMLCompanyWeb.Name = "TSMLCompanyWeb"
        Me.TSMLCompanyWeb.Size = New System.Drawing.Size(172, 22)
        Me.TSMLCompanyWeb.Text = "网址"
        '
        'TSMLCompanyTelephone
        '
        Me.TSMLCompanyTelephone.Name = "TSMLCompanyTelephone"
        Me.TSMLCompanyTelephone.Size = New System.Drawing.Size(172, 22)
        Me.TSMLCompanyTelephone.Text = "电话"
        '
        'TSMLCompanyFax
        '
        Me.TSMLCompanyFax.Name = "TSMLCompanyFax"
        Me.TSMLCompanyFax.Size = New System.Drawing.Size(172, 22)
        Me.TSMLCompanyFax.Text = "传真"
        '
        'TSMLCompanyPropaganda
        '
        Me.TSMLCompanyPropaganda.Name = "TSMLCompanyPropaganda"
        Me.TSMLCompanyPropaganda.Size = New System.Drawing.Size(172, 22)
        Me.TSMLCompanyPropaganda.Text = "宣传口号"
        '
        'TSMLHName
        '
        Me.TSMLHName.Name = "TSMLHName"
        Me.TSMLHName.Size = New System.Drawing.Size(172, 22)
        Me.TSMLHName.Text = "医院名称"
        '
        'TSMLDName
        '
        Me.TSMLDName.Name = "TSMLDName"
        Me.TSMLDName.Size = New System.Drawing.Size(172, 22)
        Me.TSMLDName.Text = "医生姓名"
        '
        'TSMLPName
        '
        Me.TSMLPName.Name = "TSMLPName"
        Me.TSMLPName.Size = New System.Drawing.Size(172, 22)
        Me.TSMLPName.Text = "患者姓名"
        '
        'TSMLArea
        '
        Me.TSMLArea.Name = "TSMLArea"
        Me.TSMLArea.Size = New System.Drawing.Size(172, 22)
        Me.TSMLArea.Text = "地区"
        '
        'TSMLSalesman
        '
        Me.TSMLSalesman.Name = "TSMLSalesman"
        Me.TSMLSalesman.Size = New System.Drawing.Size(172, 22)
        Me.TSMLSalesman.Text = "业务员"
        '
        'TSMLPrintTime
        '
        Me.TSMLPrintTime.Name = "TSMLPrintTime"
        Me.TSMLPrintTime.Size = New System.Drawing.Size(172, 22)
        Me.TSMLPrintTime.Text = "打印时间"
        '
        'TSMLPrintTimes
        '
        Me.TSMLPrintTimes.Name = "TSMLPrintTimes"
        Me.TSMLPrintTimes.Size = New System.Drawing.Size(172, 22)
        Me.TSMLPrintTimes.Text = "打印时间段"
        '
        'TSMLOperator
        '
        Me.TSMLOperator.Name = "TSMLOperator"
        Me.TSMLOperator.Size = New System.Drawing.Size(172, 22)
        Me.TSMLOperator.Text = "操作员"
        '
        'TSMLCompanyRegisterLicense
        '
        Me.TSMLCompanyRegisterLicense.Name = "TSMLCompanyRegisterLicense"
        Me.TSMLCompanyRegisterLicense.Size = New System.Drawing.Size(172, 22)
        Me.TSMLCompanyRegisterLicense.Text = "工商注册号"
        '
        'TSMLCompanyMedicalRegisterNum
        '
        Me.TSMLCompanyMedicalRegisterNum.Name = "TSMLCompanyMedicalRegisterNum"
        Me.TSMLCompanyMedicalRegisterNum.Size = New System.Drawing.Size(172, 22)
        Me.TSMLCompanyMedicalRegisterNum.Text = "医疗器械注册号"
        '
        'TSMLCompanyAllowLicense
        '
        Me.TSMLCompanyAllowLicense.Name = "TSMLCompanyAllowLicense"
        Me.TSMLCompanyAllowLicense.Size = New System.Drawing.Size(172, 22)
        Me.TSMLCompanyAllowLicense.Text = "生产许可证号"
        '
        'TSMLCompanyPicture
        '
        Me.TSMLCompanyPicture.Name = "TSMLCompanyPicture"
        Me.TSMLCompanyPicture.Size = New System.Drawing.Size(172, 22)
        Me.TSMLCompanyPicture.Text = "企业图标"
        '
        'TSMLPageNo
        '
        Me.TSMLPageNo.Name = "TSMLPageNo"
        Me.TSMLPageNo.Size = New System.Drawing.Size(172, 22)
        Me.TSMLPageNo.Text = "页码"
        '
        'TSMLTotalSum
        '
        Me.TSMLTotalSum.Name = "TSMLTotalSum"
        Me.TSMLTotalSum.Size = New System.Drawing.Size(172, 22)
        Me.TSMLTotalSum.Text = "金额合计"
        Me.TSMLTotalSum.ToolTipText = "分组时最小单位的金额"
        '
        'TSMLHospitalSum
        '
        Me.TSMLHospitalSum.Name = "TSMLHospitalSum"
        Me.TSMLHospitalSum.Size = New System.Drawing.Size(172, 22)
        Me.TSMLHospitalSum.Text = "医院金额合计"
        '
        'TSMLAllSum
        '
        Me.TSMLAllSum.Name = "TSMLAllSum"
        Me.TSMLAllSum.Size = New System.Drawing.Size(172, 22)
        Me.TSMLAllSum.Text = "订单总金额合计"
        '
        'TSMLRPrice
        '
        Me.TSMLRPrice.Name = "TSMLRPrice"
        Me.TSMLRPrice.Size = New System.Drawing.Size(172, 22)
        Me.TSMLRPrice.Text = "报价合计"
        '
        'TSMLChineseMoney
        '
        Me.TSMLChineseMoney.Name = "TSMLChineseMoney"
        Me.TSMLChineseMoney.Size = New System.Drawing.Size(172, 22)
        Me.TSMLChineseMoney.Text = "金额大写"
        '
        'TSMLTotalProduct
        '
        Me.TSMLTotalProduct.Name = "TSMLTotalProduct"
        Me.TSMLTotalProduct.Size = New System.Drawing.Size(172, 22)
        Me.TSMLTotalProduct.Text = "产品合计"
        '
        'TSMLTotalKind
        '
        Me.TSMLTotalKind.Name = "TSMLTotalKind"
        Me.TSMLTotalKind.Size = New System.Drawing.Size(172, 22)
        Me.TSMLTotalKind.Text = "产品大类合计"
        '
        'TSMLPayKind
        '
        Me.TSMLPayKind.Name = "TSMLPayKind"
        Me.TSMLPayKind.Size = New System.Drawing.Size(172, 22)
        Me.TSMLPayKind.Text = "付款方式"
        '
        'TSMLTotalCount
        '
        Me.TSMLTotalCount.Name = "TSMLTotalCount"
        Me.TSMLTotalCount.Size = New System.Drawing.Size(172, 22)
        Me.TSMLTotalCount.Text = "订单份数"
        '
        'TSMLReserveA
        '
        Me.TSMLReserveA.Name = "TSMLReserveA"
        Me.TSMLReserveA.Size = New System.Drawing.Size(172, 22)
        Me.TSMLReserveA.Text = "预留A"
        '
        'TSMLReserveB
        '
        Me.TSMLReserveB.Name = "TSMLReserveB"
        Me.TSMLReserveB.Size = New System.Drawing.Size(172, 22)
        Me.TSMLReserveB.Text = "预留B"
        '
        'TSMLReserveC
        '
        Me.TSMLReserveC.Name = "TSMLReserveC"
        Me.TSMLReserveC.Size = New System.Drawing.Size(172, 22)
        Me.TSMLReserveC.Text = "预留C"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.GroupBox6)
        Me.GroupBox4.Controls.Add(Me.Panel3)
        Me.GroupBox4.Controls.Add(Me.Panel2)
        Me.GroupBox4.Controls.Add(Me.lsvAll)
        Me.GroupBox4.Controls.Add(Me.Panel1)
        Me.GroupBox4.Location = New System.Drawing.Point(11, 97)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(817, 255)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "表内容"
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox6.Controls.Add(Me.chkISMerger)
        Me.GroupBox6.Controls.Add(Me.pnlColTime)
        Me.GroupBox6.Controls.Add(Me.chkColumIsBold)
        Me.GroupBox6.Controls.Add(Me.txtDisplayName)
        Me.GroupBox6.Controls.Add(Me.cboColumsTitleSize)
        Me.GroupBox6.Controls.Add(Me.cboColumsTitleFont)
        Me.GroupBox6.Controls.Add(Me.Label14)
        Me.GroupBox6.Controls.Add(Me.Label15)
        Me.GroupBox6.Controls.Add(Me.Label9)
        Me.GroupBox6.Controls.Add(Me.Label12)
        Me.GroupBox6.Controls.Add(Me.txtKind)
        Me.GroupBox6.Controls.Add(Me.txtFieldName)
        Me.GroupBox6.Controls.Add(Me.txtTablename)
        Me.GroupBox6.Controls.Add(Me.txtIstooth)
        Me.GroupBox6.Controls.Add(Me.chkFiledIsBold)
        Me.GroupBox6.Controls.Add(Me.txtName)
        Me.GroupBox6.Controls.Add(Me.txtWeight)
        Me.GroupBox6.Controls.Add(Me.cboColumsSize)
        Me.GroupBox6.Controls.Add(Me.cboColumsFont)
        Me.GroupBox6.Controls.Add(Me.Label11)
        Me.GroupBox6.Controls.Add(Me.Label10)
        Me.GroupBox6.Controls.Add(Me.Label8)
        Me.GroupBox6.Controls.Add(Me.Label7)
        Me.GroupBox6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox6.Location = New System.Drawing.Point(296, 17)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(518, 235)
        Me.GroupBox6.TabIndex = 4
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "列的属性"
        '
        'chkISMerger
        '
        Me.chkISMerger.AutoSize = True
        Me.chkISMerger.Location = New System.Drawing.Point(298, 125)
        Me.chkISMerger.Name = "chkISMerger"
        Me.chkISMerger.Size = New System.Drawing.Size(72, 16)
        Me.chkISMerger.TabIndex = 44
        Me.chkISMerger.Text = "是否合并"
        Me.chkISMerger.UseVisualStyleBackColor = True
        '
        'pnlColTime
        '
        Me.pnlColTime.Controls.Add(Me.cboColTime)
        Me.pnlColTime.Controls.Add(Me.Label25)
        Me.pnlColTime.Controls.Add(Me.cboColSp)
        Me.pnlColTime.Controls.Add(Me.Label20)
        Me.pnlColTime.Controls.Add(Me.chkShowColTimeDetail)
        Me.pnlColTime.Enabled = False
        Me.pnlColTime.Location = New System.Drawing.Point(4, 148)
        Me.pnlColTime.Name = "pnlColTime"
        Me.pnlColTime.Size = New System.Drawing.Size(226, 77)
        Me.pnlColTime.TabIndex = 43
        '
        'cboColTime
        '
        Me.cboColTime.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboColTime.FormattingEnabled = True
        Me.cboColTime.Items.AddRange(New Object() {"YYYY-MM-DD", "YY-MM-DD", "MM-DD", "YYYY-MM"})
        Me.cboColTime.Location = New System.Drawing.Point(71, 9)
        Me.cboColTime.Name = "cboColTime"
        Me.cboColTime.Size = New System.Drawing.Size(123, 20)
        Me.cboColTime.TabIndex = 38
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label25.Location = New System.Drawing.Point(3, 13)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(63, 14)
        Me.Label25.TabIndex = 39
        Me.Label25.Text = "时间格式"
        '
        'cboColSp
        '
        Me.cboColSp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboColSp.FormattingEnabled = True
        Me.cboColSp.Items.AddRange(New Object() {"-", "汉字"})
        Me.cboColSp.Location = New System.Drawing.Point(71, 41)
        Me.cboColSp.Name = "cboColSp"
        Me.cboColSp.Size = New System.Drawing.Size(46, 20)
        Me.cboColSp.TabIndex = 40
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label20.Location = New System.Drawing.Point(17, 46)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(49, 14)
        Me.Label20.TabIndex = 41
        Me.Label20.Text = "分隔符"
        '
        'chkShowColTimeDetail
        '
        Me.chkShowColTimeDetail.AutoSize = True
        Me.chkShowColTimeDetail.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.chkShowColTimeDetail.Location = New System.Drawing.Point(127, 42)
        Me.chkShowColTimeDetail.Name = "chkShowColTimeDetail"
        Me.chkShowColTimeDetail.Size = New System.Drawing.Size(96, 18)
        Me.chkShowColTimeDetail.TabIndex = 42
        Me.chkShowColTimeDetail.Text = "显示时：分"
        Me.chkShowColTimeDetail.UseVisualStyleBackColor = True
        '
        'chkColumIsBold
        '
        Me.chkColumIsBold.AutoSize = True
        Me.chkColumIsBold.Location = New System.Drawing.Point(380, 89)
        Me.chkColumIsBold.Name = "chkColumIsBold"
        Me.chkColumIsBold.Size = New System.Drawing.Size(48, 16)
        Me.chkColumIsBold.TabIndex = 14
        Me.chkColumIsBold.Text = "加粗"
        Me.chkColumIsBold.UseVisualStyleBackColor = True
        '
        'txtDisplayName
        '
        Me.txtDisplayName.Location = New System.Drawing.Point(298, 25)
        Me.txtDisplayName.Name = "txtDisplayName"
        Me.txtDisplayName.Size = New System.Drawing.Size(123, 21)
        Me.txtDisplayName.TabIndex = 7
        '
        'cboColumsTitleSize
        '
        Me.cboColumsTitleSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboColumsTitleSize.FormattingEnabled = True
        Me.cboColumsTitleSize.Items.AddRange(New Object() {"5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16"})
        Me.cboColumsTitleSize.Location = New System.Drawing.Point(298, 88)
        Me.cboColumsTitleSize.Name = "cboColumsTitleSize"
        Me.cboColumsTitleSize.Size = New System.Drawing.Size(76, 20)
        Me.cboColumsTitleSize.TabIndex = 11
        '
        'cboColumsTitleFont
        '
        Me.cboColumsTitleFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboColumsTitleFont.FormattingEnabled = True
        Me.cboColumsTitleFont.Location = New System.Drawing.Point(298, 57)
        Me.cboColumsTitleFont.Name = "cboColumsTitleFont"
        Me.cboColumsTitleFont.Size = New System.Drawing.Size(123, 20)
        Me.cboColumsTitleFont.TabIndex = 9
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.SystemColors.Control
        Me.Label14.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label14.Location = New System.Drawing.Point(233, 91)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(63, 14)
        Me.Label14.TabIndex = 7
        Me.Label14.Text = "列头字号"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.SystemColors.Control
        Me.Label15.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label15.Location = New System.Drawing.Point(233, 60)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(63, 14)
        Me.Label15.TabIndex = 6
        Me.Label15.Text = "列头字体"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label9.Location = New System.Drawing.Point(247, 29)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(49, 14)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "显示名"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label12.Location = New System.Drawing.Point(178, 59)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(21, 14)
        Me.Label12.TabIndex = 26
        Me.Label12.Text = "mm"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtKind
        '
        Me.txtKind.Location = New System.Drawing.Point(407, 78)
        Me.txtKind.Name = "txtKind"
        Me.txtKind.Size = New System.Drawing.Size(100, 21)
        Me.txtKind.TabIndex = 25
        Me.txtKind.Visible = False
        '
        'txtFieldName
        '
        Me.txtFieldName.Location = New System.Drawing.Point(408, 51)
        Me.txtFieldName.Name = "txtFieldName"
        Me.txtFieldName.Size = New System.Drawing.Size(100, 21)
        Me.txtFieldName.TabIndex = 24
        Me.txtFieldName.Visible = False
        '
        'txtTablename
        '
        Me.txtTablename.Location = New System.Drawing.Point(408, 112)
        Me.txtTablename.Name = "txtTablename"
        Me.txtTablename.Size = New System.Drawing.Size(100, 21)
        Me.txtTablename.TabIndex = 23
        Me.txtTablename.Visible = False
        '
        'txtIstooth
        '
        Me.txtIstooth.Location = New System.Drawing.Point(412, 24)
        Me.txtIstooth.Name = "txtIstooth"
        Me.txtIstooth.Size = New System.Drawing.Size(65, 21)
        Me.txtIstooth.TabIndex = 22
        Me.txtIstooth.Visible = False
        '
        'chkFiledIsBold
        '
        Me.chkFiledIsBold.AutoSize = True
        Me.chkFiledIsBold.Location = New System.Drawing.Point(131, 125)
        Me.chkFiledIsBold.Name = "chkFiledIsBold"
        Me.chkFiledIsBold.Size = New System.Drawing.Size(48, 16)
        Me.chkFiledIsBold.TabIndex = 13
        Me.chkFiledIsBold.Text = "加粗"
        Me.chkFiledIsBold.UseVisualStyleBackColor = True
        '
        'txtName
        '
        Me.txtName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtName.Location = New System.Drawing.Point(75, 26)
        Me.txtName.Name = "txtName"
        Me.txtName.ReadOnly = True
        Me.txtName.Size = New System.Drawing.Size(121, 21)
        Me.txtName.TabIndex = 19
        '
        'txtWeight
        '
        Me.txtWeight.Location = New System.Drawing.Point(75, 59)
        Me.txtWeight.Name = "txtWeight"
        Me.txtWeight.Size = New System.Drawing.Size(100, 21)
        Me.txtWeight.TabIndex = 8
        '
        'cboColumsSize
        '
        Me.cboColumsSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboColumsSize.FormattingEnabled = True
        Me.cboColumsSize.Items.AddRange(New Object() {"5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16"})
        Me.cboColumsSize.Location = New System.Drawing.Point(75, 124)
        Me.cboColumsSize.Name = "cboColumsSize"
        Me.cboColumsSize.Size = New System.Drawing.Size(46, 20)
        Me.cboColumsSize.TabIndex = 12
        '
        'cboColumsFont
        '
        Me.cboColumsFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboColumsFont.FormattingEnabled = True
        Me.cboColumsFont.Location = New System.Drawing.Point(75, 92)
        Me.cboColumsFont.Name = "cboColumsFont"
        Me.cboColumsFont.Size = New System.Drawing.Size(121, 20)
        Me.cboColumsFont.TabIndex = 10
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label11.Location = New System.Drawing.Point(35, 60)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(35, 14)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "列宽"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label10.Location = New System.Drawing.Point(35, 128)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(35, 14)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "字号"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label8.Location = New System.Drawing.Point(35, 94)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(35, 14)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "字体"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label7.Location = New System.Drawing.Point(35, 26)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(35, 14)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "列名"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.lsvCurrent)
        Me.Panel3.Controls.Add(Me.btnDown)
        Me.Panel3.Controls.Add(Me.btnUp)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(141, 17)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(155, 235)
        Me.Panel3.TabIndex = 7
        '
        'lsvCurrent
        '
        Me.lsvCurrent.AllowColumnReorder = True
        Me.lsvCurrent.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader2})
        Me.lsvCurrent.Dock = System.Windows.Forms.DockStyle.Left
        Me.lsvCurrent.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lsvCurrent.LargeImageList = Me.ImageList1
        Me.lsvCurrent.Location = New System.Drawing.Point(0, 0)
        Me.lsvCurrent.MultiSelect = False
        Me.lsvCurrent.Name = "lsvCurrent"
        Me.lsvCurrent.Size = New System.Drawing.Size(123, 235)
        Me.lsvCurrent.SmallImageList = Me.ImageList1
        Me.lsvCurrent.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.lsvCurrent, "右击选中的项进行删除")
        Me.lsvCurrent.UseCompatibleStateImageBehavior = False
        Me.lsvCurrent.View = System.Windows.Forms.View.SmallIcon
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "select_dir_hover.png")
        Me.ImageList1.Images.SetKeyName(1, "up.jpg")
        Me.ImageList1.Images.SetKeyName(2, "down.jpg")
        '
        'btnDown
        '
        Me.btnDown.ImageIndex = 2
        Me.btnDown.ImageList = Me.ImageList1
        Me.btnDown.Location = New System.Drawing.Point(129, 40)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(19, 23)
        Me.btnDown.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.btnDown, "向下移动选中的列，改变列的显示顺序")
        Me.btnDown.UseVisualStyleBackColor = True
        '
        'btnUp
        '
        Me.btnUp.ImageIndex = 1
        Me.btnUp.ImageList = Me.ImageList1
        Me.btnUp.Location = New System.Drawing.Point(129, 11)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(19, 23)
        Me.btnUp.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.btnUp, "向上移动选中的列，改变列的显示顺序")
        Me.btnUp.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(141, 17)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(673, 235)
        Me.Panel2.TabIndex = 3
        '
        'lsvAll
        '
        Me.lsvAll.AllowColumnReorder = True
        Me.lsvAll.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.lsvAll.Dock = System.Windows.Forms.DockStyle.Left
        Me.lsvAll.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        ListViewItem1.IndentCount = 909
        ListViewItem1.Tag = "FactureNo"
        ListViewItem1.ToolTipText = "Mechanic"
        ListViewItem2.Tag = "HName"
        ListViewItem2.ToolTipText = "Mechanic"
        ListViewItem3.Tag = "DName"
        ListViewItem3.ToolTipText = "Mechanic"
        ListViewItem4.Tag = "AcceptDate"
        ListViewItem4.ToolTipText = "Mechanic"
        ListViewItem5.Tag = "ToothKind"
        ListViewItem5.ToolTipText = "Mdetail"
        ListViewItem6.Tag = "Tposition"
        ListViewItem6.ToolTipText = "Mdetail"
        ListViewItem7.Tag = "Price"
        ListViewItem7.ToolTipText = "Mdetail"
        ListViewItem8.Tag = "RPrice"
        ListViewItem8.ToolTipText = "Mdetail"
        ListViewItem9.Tag = "ID"
        ListViewItem9.ToolTipText = "Mdetail"
        ListViewItem10.Tag = "Price"
        ListViewItem10.ToolTipText = "Mdetail"
        ListViewItem11.Tag = "RPrice"
        ListViewItem11.ToolTipText = "Mdetail"
        ListViewItem12.Tag = "Remark"
        ListViewItem12.ToolTipText = "Mechanic"
        ListViewItem13.Tag = "PName"
        ListViewItem13.ToolTipText = "Mechanic"
        ListViewItem14.Tag = "PSex"
        ListViewItem14.ToolTipText = "Mechanic"
        ListViewItem15.Tag = "PAge"
        ListViewItem15.ToolTipText = "Mechanic"
        ListViewItem16.Tag = "Area"
        ListViewItem16.ToolTipText = "Mechanic"
        ListViewItem17.Tag = "BoxNo"
        ListViewItem17.ToolTipText = "Mechanic"
        ListViewItem18.Tag = "DeliverDate"
        ListViewItem18.ToolTipText = "Mechanic"
        ListViewItem19.Tag = "FinishDate"
        ListViewItem19.ToolTipText = "Mechanic"
        ListViewItem20.Tag = "SendTime"
        ListViewItem20.ToolTipText = "Mechanic"
        ListViewItem21.Tag = "CustomNum"
        ListViewItem21.ToolTipText = "Mechanic"
        ListViewItem22.Tag = "Sub"
        ListViewItem22.ToolTipText = "Mechanic"
        ListViewItem23.Tag = "BoxColor"
        ListViewItem23.ToolTipText = "Mechanic"
        ListViewItem24.Tag = "Salesman"
        ListViewItem24.ToolTipText = "Hospital"
        ListViewItem25.Tag = "OtherName"
        ListViewItem25.ToolTipText = "Product"
        ListViewItem26.Tag = "Color"
        ListViewItem26.ToolTipText = "Mdetail"
        ListViewItem27.Tag = "ProRegNum"
        ListViewItem27.ToolTipText = "Product"
        ListViewItem28.Tag = "Type"
        ListViewItem28.ToolTipText = "Product"
        ListViewItem29.Tag = "ProKind"
        ListViewItem29.ToolTipText = "Mechanic"
        ListViewItem30.Tag = "PayKind"
        ListViewItem30.ToolTipText = "Hospital"
        ListViewItem31.Tag = "MQuality"
        ListViewItem31.ToolTipText = "Mechanic"
        ListViewItem32.Tag = "ReDoKind"
        ListViewItem32.ToolTipText = "Mechanic"
        ListViewItem33.Tag = "CurrentProcedure"
        ListViewItem33.ToolTipText = "Mechanic"
        ListViewItem34.Tag = "FactureState"
        ListViewItem34.ToolTipText = "Mechanic"
        ListViewItem35.Tag = "Instruction"
        ListViewItem35.ToolTipText = "Mechanic"
        ListViewItem36.Tag = "CPayKind"
        ListViewItem36.ToolTipText = "Mechanic"
        ListViewItem37.Tag = "City"
        ListViewItem37.ToolTipText = "Hospital"
        ListViewItem38.Tag = "RPrice"
        ListViewItem38.ToolTipText = "Mechanic"
        ListViewItem39.Tag = "POtherName"
        ListViewItem39.ToolTipText = "Pvalue"
        ListViewItem40.Tag = "PNameNo"
        ListViewItem40.ToolTipText = "Mechanic"
        Me.lsvAll.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem2, ListViewItem3, ListViewItem4, ListViewItem5, ListViewItem6, ListViewItem7, ListViewItem8, ListViewItem9, ListViewItem10, ListViewItem11, ListViewItem12, ListViewItem13, ListViewItem14, ListViewItem15, ListViewItem16, ListViewItem17, ListViewItem18, ListViewItem19, ListViewItem20, ListViewItem21, ListViewItem22, ListViewItem23, ListViewItem24, ListViewItem25, ListViewItem26, ListViewItem27, ListViewItem28, ListViewItem29, ListViewItem30, ListViewItem31, ListViewItem32, ListViewItem33, ListViewItem34, ListViewItem35, ListViewItem36, ListViewItem37, ListViewItem38, ListViewItem39, ListViewItem40})
        Me.lsvAll.LargeImageList = Me.ImageList1
        Me.lsvAll.Location = New System.Drawing.Point(18, 17)
        Me.lsvAll.MultiSelect = False
        Me.lsvAll.Name = "lsvAll"
        Me.lsvAll.Size = New System.Drawing.Size(123, 235)
        Me.lsvAll.SmallImageList = Me.ImageList1
        Me.lsvAll.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.lsvAll, "双击选中的项添加到右侧列表中")
        Me.lsvAll.UseCompatibleStateImageBehavior = False
        Me.lsvAll.View = System.Windows.Forms.View.SmallIcon
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.ForeColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.Panel1.Location = New System.Drawing.Point(3, 17)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(15, 235)
        Me.Panel1.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.Panel1, "显示列头选项列表")
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.picTableTitle)
        Me.GroupBox3.Location = New System.Drawing.Point(11, 4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(817, 93)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "表头"
        '
        'picTableTitle
        '
        Me.picTableTitle.BackColor = System.Drawing.Color.White
        Me.picTableTitle.ContextMenuStrip = Me.cmsTitle
        Me.picTableTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picTableTitle.Location = New System.Drawing.Point(3, 17)
        Me.picTableTitle.Name = "picTableTitle"
        Me.picTableTitle.Size = New System.Drawing.Size(811, 73)
        Me.picTableTitle.TabIndex = 0
        Me.picTableTitle.TabStop = False
        '
        'cmsTitle
        '
        Me.cmsTitle.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMCompanyName, Me.TSMCompanyAddress, Me.TSMCompanyWeb, Me.TSMCompanyTelephone, Me.TSMCompanyFax, Me.TSMCompanyPropaganda, Me.TSMHName, Me.TSMDName, Me.TSMPName, Me.TSMArea, Me.TSMSalesman, Me.TSMCity, Me.TSMPrintTime, Me.TSMPrintTimes, Me.TSMOperator, Me.TSMCompanyRegisterLicense, Me.TSMCompanyMedicalRegisterNum, Me.TSMCompanyAllowLicense, Me.TSMCompanyPicture, Me.TSMPageNo, Me.TSMTotalPages, Me.TSMTotalProduct, Me.TSMSendNo, Me.TSMPayKind, Me.TSMReserveA, Me.TSMReserveB, Me.TSMReserveC})
        Me.cmsTitle.Name = "cmsTitle"
        Me.cmsTitle.Size = New System.Drawing.Size(161, 598)
        '
        'TSMCompanyName
        '
        Me.TSMCompanyName.Name = "TSMCompanyName"
        Me.TSMCompanyName.Size = New System.Drawing.Size(160, 22)
        Me.TSMCompanyName.Text = "公司名称"
        '
        'TSMCompanyAddress
        '
        Me.TSMCompanyAddress.Name = "TSMCompanyAddress"
        Me.TSMCompanyAddress.Size = New System.Drawing.Size(160, 22)
        Me.TSMCompanyAddress.Text = "生产地址"
        '
        'TSMCompanyWeb
        '
        Me.TSMCompanyWeb.Name = "TSMCompanyWeb"
        Me.TSMCompanyWeb.Size = New System.Drawing.Size(160, 22)
        Me.TSMCompanyWeb.Text = "网址"
        '
        'TSMCompanyTelephone
        '
        Me.TSMCompanyTelephone.Name = "TSMCompanyTelephone"
        Me.TSMCompanyTelephone.Size = New System.Drawing.Size(160, 22)
        Me.TSMCompanyTelephone.Text = "电话"
        '
        'TSMCompanyFax
        '
        Me.TSMCompanyFax.Name = "TSMCompanyFax"
        Me.TSMCompanyFax.Size = New System.Drawing.Size(160, 22)
        Me.TSMCompanyFax.Text = "传真"
        '
        'TSMCompanyPropaganda
        '
        Me.TSMCompanyPropaganda.Name = "TSMCompanyPropaganda"
        Me.TSMCompanyPropaganda.Size = New System.Drawing.Size(160, 22)
        Me.TSMCompanyPropaganda.Text = "宣传口号"
        '
        'TSMHName
        '
        Me.TSMHName.Name = "TSMHName"
        Me.TSMHName.Size = New System.Drawing.Size(160, 22)
        Me.TSMHName.Text = "医院名称"
        '
        'TSMDName
        '
        Me.TSMDName.Name = "TSMDName"
        Me.TSMDName.Size = New System.Drawing.Size(160, 22)
        Me.TSMDName.Text = "医生姓名"
        '
        'TSMPName
        '
        Me.TSMPName.Name = "TSMPName"
        Me.TSMPName.Size = New System.Drawing.Size(160, 22)
        Me.TSMPName.Text = "患者姓名"
        '
        'TSMArea
        '
        Me.TSMArea.Name = "TSMArea"
        Me.TSMArea.Size = New System.Drawing.Size(160, 22)
        Me.TSMArea.Text = "地区"
        '
        'TSMSalesman
        '
        Me.TSMSalesman.Name = "TSMSalesman"
        Me.TSMSalesman.Size = New System.Drawing.Size(160, 22)
        Me.TSMSalesman.Text = "业务员"
        '
        'TSMCity
        '
        Me.TSMCity.Name = "TSMCity"
        Me.TSMCity.Size = New System.Drawing.Size(160, 22)
        Me.TSMCity.Text = "城市"
        '
        'TSMPrintTime
        '
        Me.TSMPrintTime.Name = "TSMPrintTime"
        Me.TSMPrintTime.Size = New System.Drawing.Size(160, 22)
        Me.TSMPrintTime.Text = "打印时间"
        '
        'TSMPrintTimes
        '
        Me.TSMPrintTimes.Name = "TSMPrintTimes"
        Me.TSMPrintTimes.Size = New System.Drawing.Size(160, 22)
        Me.TSMPrintTimes.Text = "打印时间段"
        '
        'TSMOperator
        '
        Me.TSMOperator.Name = "TSMOperator"
        Me.TSMOperator.Size = New System.Drawing.Size(160, 22)
        Me.TSMOperator.Text = "操作员"
        '
        'TSMCompanyRegisterLicense
        '
        Me.TSMCompanyRegisterLicense.Name = "TSMCompanyRegisterLicense"
        Me.TSMCompanyRegisterLicense.Size = New System.Drawing.Size(160, 22)
        Me.TSMCompanyRegisterLicense.Text = "工商注册号"
        '
        'TSMCompanyMedicalRegisterNum
        '
        Me.TSMCompanyMedicalRegisterNum.Name = "TSMCompanyMedicalRegisterNum"
        Me.TSMCompanyMedicalRegisterNum.Size = New System.Drawing.Size(160, 22)
        Me.TSMCompanyMedicalRegisterNum.Text = "医疗器械注册号"
        '
        'TSMCompanyAllowLicense
        '
        Me.TSMCompanyAllowLicense.Name = "TSMCompanyAllowLicense"
        Me.TSMCompanyAllowLicense.Size = New System.Drawing.Size(160, 22)
        Me.TSMCompanyAllowLicense.Text = "生产许可证号"
        '
        'TSMCompanyPicture
        '
        Me.TSMCompanyPicture.Name = "TSMCompanyPicture"
        Me.TSMCompanyPicture.Size = New System.Drawing.Size(160, 22)
        Me.TSMCompanyPicture.Text = "企业图标"
        '
        'TSMPageNo
        '
        Me.TSMPageNo.Name = "TSMPageNo"
        Me.TSMPageNo.Size = New System.Drawing.Size(160, 22)
        Me.TSMPageNo.Text = "页码"
        '
        'TSMTotalPages
        '
        Me.TSMTotalPages.Name = "TSMTotalPages"
        Me.TSMTotalPages.Size = New System.Drawing.Size(160, 22)
        Me.TSMTotalPages.Text = "总页码"
        Me.TSMTotalPages.Visible = False
        '
        'TSMTotalProduct
        '
        Me.TSMTotalProduct.Name = "TSMTotalProduct"
        Me.TSMTotalProduct.Size = New System.Drawing.Size(160, 22)
        Me.TSMTotalProduct.Text = "产品合计"
        '
        'TSMSendNo
        '
        Me.TSMSendNo.Name = "TSMSendNo"
        Me.TSMSendNo.Size = New System.Drawing.Size(160, 22)
        Me.TSMSendNo.Text = "送货单号"
        '
        'TSMPayKind
        '
        Me.TSMPayKind.Name = "TSMPayKind"
        Me.TSMPayKind.Size = New System.Drawing.Size(160, 22)
        Me.TSMPayKind.Text = "付款方式"
        '
        'TSMReserveA
        '
        Me.TSMReserveA.Name = "TSMReserveA"
        Me.TSMReserveA.Size = New System.Drawing.Size(160, 22)
        Me.TSMReserveA.Text = "预留A"
        '
        'TSMReserveB
        '
        Me.TSMReserveB.Name = "TSMReserveB"
        Me.TSMReserveB.Size = New System.Drawing.Size(160, 22)
        Me.TSMReserveB.Text = "预留B"
        '
        'TSMReserveC
        '
        Me.TSMReserveC.Name = "TSMReserveC"
        Me.TSMReserveC.Size = New System.Drawing.Size(160, 22)
        Me.TSMReserveC.Text = "预留C"
        '
        'tpAllSet
        '
        Me.tpAllSet.Controls.Add(Me.GroupBox12)
        Me.tpAllSet.Controls.Add(Me.chkDefinePrice)
        Me.tpAllSet.Controls.Add(Me.GroupBox7)
        Me.tpAllSet.Controls.Add(Me.GroupBox8)
        Me.tpAllSet.Controls.Add(Me.GroupBox9)
        Me.tpAllSet.Location = New System.Drawing.Point(4, 22)
        Me.tpAllSet.Name = "tpAllSet"
        Me.tpAllSet.Padding = New System.Windows.Forms.Padding(3)
        Me.tpAllSet.Size = New System.Drawing.Size(834, 467)
        Me.tpAllSet.TabIndex = 1
        Me.tpAllSet.Text = "设置"
        Me.tpAllSet.UseVisualStyleBackColor = True
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.chkNoBinmaterial)
        Me.GroupBox12.Controls.Add(Me.chkIsFormStyle)
        Me.GroupBox12.Controls.Add(Me.chkShowSumPrice)
        Me.GroupBox12.Location = New System.Drawing.Point(534, 36)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(251, 120)
        Me.GroupBox12.TabIndex = 19
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "报表属性"
        '
        'chkNoBinmaterial
        '
        Me.chkNoBinmaterial.AutoSize = True
        Me.chkNoBinmaterial.Location = New System.Drawing.Point(17, 77)
        Me.chkNoBinmaterial.Name = "chkNoBinmaterial"
        Me.chkNoBinmaterial.Size = New System.Drawing.Size(168, 16)
        Me.chkNoBinmaterial.TabIndex = 19
        Me.chkNoBinmaterial.Text = "打印产品时不打印相关贵金"
        Me.chkNoBinmaterial.UseVisualStyleBackColor = True
        '
        'chkIsFormStyle
        '
        Me.chkIsFormStyle.AutoSize = True
        Me.chkIsFormStyle.Location = New System.Drawing.Point(17, 30)
        Me.chkIsFormStyle.Name = "chkIsFormStyle"
        Me.chkIsFormStyle.Size = New System.Drawing.Size(192, 16)
        Me.chkIsFormStyle.TabIndex = 18
        Me.chkIsFormStyle.Text = "打印产品小计时以表格形式显示"
        Me.ToolTip1.SetToolTip(Me.chkIsFormStyle, "注意：以表格显示时内容可能很多，建议表尾只显示这一个内容")
        Me.chkIsFormStyle.UseVisualStyleBackColor = True
        '
        'chkShowSumPrice
        '
        Me.chkShowSumPrice.AutoSize = True
        Me.chkShowSumPrice.Location = New System.Drawing.Point(17, 53)
        Me.chkShowSumPrice.Name = "chkShowSumPrice"
        Me.chkShowSumPrice.Size = New System.Drawing.Size(156, 16)
        Me.chkShowSumPrice.TabIndex = 17
        Me.chkShowSumPrice.Text = "打印产品小计时显示金额"
        Me.chkShowSumPrice.UseVisualStyleBackColor = True
        '
        'chkDefinePrice
        '
        Me.chkDefinePrice.AutoSize = True
        Me.chkDefinePrice.Location = New System.Drawing.Point(534, 206)
        Me.chkDefinePrice.Name = "chkDefinePrice"
        Me.chkDefinePrice.Size = New System.Drawing.Size(240, 16)
        Me.chkDefinePrice.TabIndex = 16
        Me.chkDefinePrice.Text = "报表打印时价格区间产品读取医院定义价"
        Me.chkDefinePrice.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.chkShowBorder)
        Me.GroupBox7.Controls.Add(Me.GroupBox10)
        Me.GroupBox7.Controls.Add(Me.txtTitleHeight)
        Me.GroupBox7.Controls.Add(Me.Label13)
        Me.GroupBox7.Controls.Add(Me.txtTailHeight)
        Me.GroupBox7.Controls.Add(Me.Label16)
        Me.GroupBox7.Location = New System.Drawing.Point(25, 287)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(465, 129)
        Me.GroupBox7.TabIndex = 15
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "表头、表尾高度(厘米)"
        '
        'chkShowBorder
        '
        Me.chkShowBorder.AutoSize = True
        Me.chkShowBorder.Location = New System.Drawing.Point(212, 22)
        Me.chkShowBorder.Name = "chkShowBorder"
        Me.chkShowBorder.Size = New System.Drawing.Size(120, 16)
        Me.chkShowBorder.TabIndex = 17
        Me.chkShowBorder.Text = "分组表尾打印边框"
        Me.chkShowBorder.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.txtEndHeigth)
        Me.GroupBox10.Controls.Add(Me.txtFooter)
        Me.GroupBox10.Controls.Add(Me.Label27)
        Me.GroupBox10.Controls.Add(Me.Label26)
        Me.GroupBox10.Location = New System.Drawing.Point(212, 45)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(224, 40)
        Me.GroupBox10.TabIndex = 16
        Me.GroupBox10.TabStop = False
        '
        'txtEndHeigth
        '
        Me.txtEndHeigth.Enabled = False
        Me.txtEndHeigth.Location = New System.Drawing.Point(185, 13)
        Me.txtEndHeigth.Name = "txtEndHeigth"
        Me.txtEndHeigth.Size = New System.Drawing.Size(32, 21)
        Me.txtEndHeigth.TabIndex = 14
        Me.txtEndHeigth.Text = "1.5"
        '
        'txtFooter
        '
        Me.txtFooter.Location = New System.Drawing.Point(65, 13)
        Me.txtFooter.Name = "txtFooter"
        Me.txtFooter.Size = New System.Drawing.Size(34, 21)
        Me.txtFooter.TabIndex = 12
        Me.txtFooter.Text = "1"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(106, 18)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(77, 12)
        Me.Label27.TabIndex = 13
        Me.Label27.Text = "末页表尾高度"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(7, 18)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(53, 12)
        Me.Label26.TabIndex = 11
        Me.Label26.Text = "页脚高度"
        '
        'txtTitleHeight
        '
        Me.txtTitleHeight.Location = New System.Drawing.Point(124, 30)
        Me.txtTitleHeight.Name = "txtTitleHeight"
        Me.txtTitleHeight.Size = New System.Drawing.Size(82, 21)
        Me.txtTitleHeight.TabIndex = 10
        Me.txtTitleHeight.Text = "2.5"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(66, 36)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(53, 12)
        Me.Label13.TabIndex = 1
        Me.Label13.Text = "表头高度"
        '
        'txtTailHeight
        '
        Me.txtTailHeight.Location = New System.Drawing.Point(124, 57)
        Me.txtTailHeight.Name = "txtTailHeight"
        Me.txtTailHeight.Size = New System.Drawing.Size(82, 21)
        Me.txtTailHeight.TabIndex = 3
        Me.txtTailHeight.Text = "2.5"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(66, 62)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(53, 12)
        Me.Label16.TabIndex = 2
        Me.Label16.Text = "表尾高度"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.chkStopEnd)
        Me.GroupBox8.Controls.Add(Me.cboPaperSize)
        Me.GroupBox8.Controls.Add(Me.Label19)
        Me.GroupBox8.Controls.Add(Me.rdbFrontBack)
        Me.GroupBox8.Controls.Add(Me.Label22)
        Me.GroupBox8.Controls.Add(Me.rdbLeftRight)
        Me.GroupBox8.Location = New System.Drawing.Point(25, 36)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(465, 93)
        Me.GroupBox8.TabIndex = 14
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "纸张"
        '
        'chkStopEnd
        '
        Me.chkStopEnd.AutoSize = True
        Me.chkStopEnd.Location = New System.Drawing.Point(276, 57)
        Me.chkStopEnd.Name = "chkStopEnd"
        Me.chkStopEnd.Size = New System.Drawing.Size(96, 16)
        Me.chkStopEnd.TabIndex = 15
        Me.chkStopEnd.Text = "启用即打即停"
        Me.chkStopEnd.UseVisualStyleBackColor = True
        '
        'cboPaperSize
        '
        Me.cboPaperSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPaperSize.FormattingEnabled = True
        Me.cboPaperSize.Location = New System.Drawing.Point(129, 22)
        Me.cboPaperSize.Name = "cboPaperSize"
        Me.cboPaperSize.Size = New System.Drawing.Size(121, 20)
        Me.cboPaperSize.TabIndex = 11
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(69, 24)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(29, 12)
        Me.Label19.TabIndex = 10
        Me.Label19.Text = "大小"
        '
        'rdbFrontBack
        '
        Me.rdbFrontBack.AutoSize = True
        Me.rdbFrontBack.Checked = True
        Me.rdbFrontBack.Location = New System.Drawing.Point(129, 57)
        Me.rdbFrontBack.Name = "rdbFrontBack"
        Me.rdbFrontBack.Size = New System.Drawing.Size(47, 16)
        Me.rdbFrontBack.TabIndex = 14
        Me.rdbFrontBack.TabStop = True
        Me.rdbFrontBack.Text = "纵向"
        Me.rdbFrontBack.UseVisualStyleBackColor = True
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(69, 58)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(29, 12)
        Me.Label22.TabIndex = 12
        Me.Label22.Text = "方向"
        '
        'rdbLeftRight
        '
        Me.rdbLeftRight.AutoSize = True
        Me.rdbLeftRight.Location = New System.Drawing.Point(193, 57)
        Me.rdbLeftRight.Name = "rdbLeftRight"
        Me.rdbLeftRight.Size = New System.Drawing.Size(47, 16)
        Me.rdbLeftRight.TabIndex = 13
        Me.rdbLeftRight.Text = "横向"
        Me.rdbLeftRight.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.GroupBox11)
        Me.GroupBox9.Controls.Add(Me.TxtLeftMargin)
        Me.GroupBox9.Controls.Add(Me.Label21)
        Me.GroupBox9.Controls.Add(Me.TxtTopMargin)
        Me.GroupBox9.Controls.Add(Me.TxtRightMargin)
        Me.GroupBox9.Controls.Add(Me.TxtBottomMargin)
        Me.GroupBox9.Controls.Add(Me.Label24)
        Me.GroupBox9.Controls.Add(Me.addBold)
        Me.GroupBox9.Controls.Add(Me.Label23)
        Me.GroupBox9.Location = New System.Drawing.Point(25, 144)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(465, 129)
        Me.GroupBox9.TabIndex = 13
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "页边距(厘米)"
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.txtColumnHeight)
        Me.GroupBox11.Controls.Add(Me.Label29)
        Me.GroupBox11.Controls.Add(Me.txtRowHeight)
        Me.GroupBox11.Controls.Add(Me.Label28)
        Me.GroupBox11.Location = New System.Drawing.Point(71, 84)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(301, 39)
        Me.GroupBox11.TabIndex = 11
        Me.GroupBox11.TabStop = False
        '
        'txtColumnHeight
        '
        Me.txtColumnHeight.Location = New System.Drawing.Point(214, 12)
        Me.txtColumnHeight.Name = "txtColumnHeight"
        Me.txtColumnHeight.Size = New System.Drawing.Size(70, 21)
        Me.txtColumnHeight.TabIndex = 6
        Me.txtColumnHeight.Text = "0.8"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(156, 15)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(41, 12)
        Me.Label29.TabIndex = 5
        Me.Label29.Text = "列头高"
        '
        'txtRowHeight
        '
        Me.txtRowHeight.Location = New System.Drawing.Point(53, 12)
        Me.txtRowHeight.Name = "txtRowHeight"
        Me.txtRowHeight.Size = New System.Drawing.Size(82, 21)
        Me.txtRowHeight.TabIndex = 4
        Me.txtRowHeight.Text = "0.8"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(8, 18)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(29, 12)
        Me.Label28.TabIndex = 0
        Me.Label28.Text = "行高"
        '
        'TxtLeftMargin
        '
        Me.TxtLeftMargin.Location = New System.Drawing.Point(124, 30)
        Me.TxtLeftMargin.Name = "TxtLeftMargin"
        Me.TxtLeftMargin.Size = New System.Drawing.Size(82, 21)
        Me.TxtLeftMargin.TabIndex = 10
        Me.TxtLeftMargin.Text = "2.5"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(66, 36)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(41, 12)
        Me.Label21.TabIndex = 1
        Me.Label21.Text = "左边距"
        '
        'TxtTopMargin
        '
        Me.TxtTopMargin.Location = New System.Drawing.Point(284, 30)
        Me.TxtTopMargin.Name = "TxtTopMargin"
        Me.TxtTopMargin.Size = New System.Drawing.Size(70, 21)
        Me.TxtTopMargin.TabIndex = 5
        Me.TxtTopMargin.Text = "2.5"
        '
        'TxtRightMargin
        '
        Me.TxtRightMargin.Location = New System.Drawing.Point(124, 57)
        Me.TxtRightMargin.Name = "TxtRightMargin"
        Me.TxtRightMargin.Size = New System.Drawing.Size(82, 21)
        Me.TxtRightMargin.TabIndex = 3
        Me.TxtRightMargin.Text = "2.5"
        '
        'TxtBottomMargin
        '
        Me.TxtBottomMargin.Location = New System.Drawing.Point(284, 57)
        Me.TxtBottomMargin.Name = "TxtBottomMargin"
        Me.TxtBottomMargin.Size = New System.Drawing.Size(70, 21)
        Me.TxtBottomMargin.TabIndex = 6
        Me.TxtBottomMargin.Text = "2.5"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(66, 62)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(41, 12)
        Me.Label24.TabIndex = 2
        Me.Label24.Text = "右边距"
        '
        'addBold
        '
        Me.addBold.AutoSize = True
        Me.addBold.Location = New System.Drawing.Point(227, 36)
        Me.addBold.Name = "addBold"
        Me.addBold.Size = New System.Drawing.Size(41, 12)
        Me.addBold.TabIndex = 4
        Me.addBold.Text = "上边距"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(227, 62)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(41, 12)
        Me.Label23.TabIndex = 7
        Me.Label23.Text = "下边距"
        '
        'TSMLAllTotalProduct
        '
        Me.TSMLAllTotalProduct.Name = "TSMLAllTotalProduct"
        Me.TSMLAllTotalProduct.Size = New System.Drawing.Size(172, 22)
        Me.TSMLAllTotalProduct.Text = "所有订单产品合计"
        '
        'frmReportSet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(842, 615)
        Me.Controls.Add(Me.tabAllDesign)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmReportSet"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "打印设置"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.pnlTime.ResumeLayout(False)
        Me.pnlTime.PerformLayout()
        Me.tabAllDesign.ResumeLayout(False)
        Me.tpDetailDesign.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.picTableTail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsTail.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.pnlColTime.ResumeLayout(False)
        Me.pnlColTime.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.picTableTitle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsTitle.ResumeLayout(False)
        Me.tpAllSet.ResumeLayout(False)
        Me.tpAllSet.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
