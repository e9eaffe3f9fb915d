Partial Class frmDefHospital
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDefHospital))
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtTel = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.chkHPerson = New System.Windows.Forms.CheckBox
        Me.txtDName = New System.Windows.Forms.TextBox
        Me.cboSex = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblItem09 = New System.Windows.Forms.Label
        Me.txtPhone = New System.Windows.Forms.TextBox
        Me.txtDRemark = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblItem06 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.grpRecord = New System.Windows.Forms.GroupBox
        Me.cboCity = New System.Windows.Forms.ComboBox
        Me.lblItem03 = New System.Windows.Forms.Label
        Me.cboCounty = New System.Windows.Forms.ComboBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.txtLastTime = New System.Windows.Forms.TextBox
        Me.txtAreaCode = New System.Windows.Forms.TextBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.Lblstyle = New System.Windows.Forms.Label
        Me.cboPayKind = New System.Windows.Forms.ComboBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.chkVip = New System.Windows.Forms.CheckBox
        Me.cboName = New System.Windows.Forms.ComboBox
        Me.txtArea = New System.Windows.Forms.TextBox
        Me.lblItem01 = New System.Windows.Forms.Label
        Me.txtHRemark = New System.Windows.Forms.TextBox
        Me.cboArea = New System.Windows.Forms.ComboBox
        Me.txtLimitMoney = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtLimitDay = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtCountry = New System.Windows.Forms.TextBox
        Me.cboCountry = New System.Windows.Forms.ComboBox
        Me.txtHTel = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.txtHFax = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.txtSalesman = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.txtAddress = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.txtNameCode = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtFirstTime = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.cboSalesMan = New System.Windows.Forms.ComboBox
        Me.cboCusKind = New System.Windows.Forms.ComboBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.txtLostPercent = New System.Windows.Forms.TextBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.txtDeductPercent = New System.Windows.Forms.TextBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.chkShowPrice = New System.Windows.Forms.CheckBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.msgDoctor = New AxMSFlexGridLib.AxMSFlexGrid
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.txt1 = New System.Windows.Forms.TextBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.msgPrice = New AxMSFlexGridLib.AxMSFlexGrid
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.txtEnd = New System.Windows.Forms.TextBox
        Me.msgPriceRange = New AxMSFlexGridLib.AxMSFlexGrid
        Me.Label9 = New System.Windows.Forms.Label
        Me.cmdCopyLAL = New System.Windows.Forms.Button
        Me.RPriceRadioButton = New System.Windows.Forms.RadioButton
        Me.txtStart = New System.Windows.Forms.TextBox
        Me.PriceRadioButton = New System.Windows.Forms.RadioButton
        Me.txtPriceRange = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.cmdDelPrice = New System.Windows.Forms.Button
        Me.Label11 = New System.Windows.Forms.Label
        Me.cmdSavePrice = New System.Windows.Forms.Button
        Me.cmdAddPrice = New System.Windows.Forms.Button
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtRPrice = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtPrice = New System.Windows.Forms.TextBox
        Me.cboProKind = New System.Windows.Forms.ComboBox
        Me.chkPCard = New System.Windows.Forms.CheckBox
        Me.txtPName = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtPType = New System.Windows.Forms.TextBox
        Me.cmdPriceSaveAs = New System.Windows.Forms.Button
        Me.cmdPrintPrice = New System.Windows.Forms.Button
        Me.cboPName = New System.Windows.Forms.ComboBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.ctmMsg = New System.Windows.Forms.ContextMenu
        Me.mnuDel = New System.Windows.Forms.MenuItem
        Me.mnuAdd = New System.Windows.Forms.MenuItem
        Me.mnuCopyTo = New System.Windows.Forms.MenuItem
        Me.cmdDel = New System.Windows.Forms.Button
        Me.cmdNew = New System.Windows.Forms.Button
        Me.Label26 = New System.Windows.Forms.Label
        Me.cmdCopyPtoAll = New System.Windows.Forms.Button
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.pdoc = New System.Drawing.Printing.PrintDocument
        Me.tlpMSG = New System.Windows.Forms.ToolTip(Me.components)
        Me.pbSave = New System.Windows.Forms.ProgressBar
        Me.cmdChangePrice = New System.Windows.Forms.Button
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.GroupBox2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.grpRecord.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.msgDoctor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.msgPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.msgPriceRange, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSave.Location = New System.Drawing.Point(848, 5)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(68, 24)
        Me.cmdSave.TabIndex = 26
        Me.cmdSave.Text = "保存(&S)"
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdClose.Location = New System.Drawing.Point(917, 5)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(68, 24)
        Me.cmdClose.TabIndex = 27
        Me.cmdClose.Text = "关闭(&C)"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtTel)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.chkHPerson)
        Me.GroupBox2.Controls.Add(Me.txtDName)
        Me.GroupBox2.Controls.Add(Me.cboSex)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.lblItem09)
        Me.GroupBox2.Controls.Add(Me.txtPhone)
        Me.GroupBox2.Controls.Add(Me.txtDRemark)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.lblItem06)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(267, 148)
        Me.GroupBox2.TabIndex = 12
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "医生信息"
        '
        'txtTel
        '
        Me.txtTel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTel.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtTel.Location = New System.Drawing.Point(57, 62)
        Me.txtTel.Name = "txtTel"
        Me.txtTel.Size = New System.Drawing.Size(188, 21)
        Me.txtTel.TabIndex = 16
        Me.tlpMSG.SetToolTip(Me.txtTel, "输入后按""Enter""键加入下面列表")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.Location = New System.Drawing.Point(161, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 28
        Me.Label2.Text = "性别"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkHPerson
        '
        Me.chkHPerson.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkHPerson.Location = New System.Drawing.Point(161, 37)
        Me.chkHPerson.Name = "chkHPerson"
        Me.chkHPerson.Size = New System.Drawing.Size(87, 27)
        Me.chkHPerson.TabIndex = 32
        Me.chkHPerson.Text = "是否为医院联系人"
        '
        'txtDName
        '
        Me.txtDName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDName.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtDName.Location = New System.Drawing.Point(58, 18)
        Me.txtDName.Name = "txtDName"
        Me.txtDName.Size = New System.Drawing.Size(97, 21)
        Me.txtDName.TabIndex = 13
        Me.tlpMSG.SetToolTip(Me.txtDName, "输入后按""Enter""键加入下面列表")
        '
        'cboSex
        '
        Me.cboSex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSex.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cboSex.Items.AddRange(New Object() {"男", "女"})
        Me.cboSex.Location = New System.Drawing.Point(193, 17)
        Me.cboSex.Name = "cboSex"
        Me.cboSex.Size = New System.Drawing.Size(42, 20)
        Me.cboSex.TabIndex = 14
        Me.tlpMSG.SetToolTip(Me.cboSex, "输入后按""Enter""键加入下面列表")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.Location = New System.Drawing.Point(17, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "姓  名"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblItem09
        '
        Me.lblItem09.AutoSize = True
        Me.lblItem09.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblItem09.Location = New System.Drawing.Point(4, 66)
        Me.lblItem09.Name = "lblItem09"
        Me.lblItem09.Size = New System.Drawing.Size(53, 12)
        Me.lblItem09.TabIndex = 29
        Me.lblItem09.Text = "手机号码"
        Me.lblItem09.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPhone
        '
        Me.txtPhone.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPhone.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtPhone.Location = New System.Drawing.Point(57, 40)
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(98, 21)
        Me.txtPhone.TabIndex = 15
        Me.tlpMSG.SetToolTip(Me.txtPhone, "输入后按""Enter""键加入下面列表")
        '
        'txtDRemark
        '
        Me.txtDRemark.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDRemark.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtDRemark.Location = New System.Drawing.Point(57, 84)
        Me.txtDRemark.Multiline = True
        Me.txtDRemark.Name = "txtDRemark"
        Me.txtDRemark.Size = New System.Drawing.Size(188, 55)
        Me.txtDRemark.TabIndex = 17
        Me.tlpMSG.SetToolTip(Me.txtDRemark, "输入后按""Enter""键加入下面列表")
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label5.Location = New System.Drawing.Point(4, 44)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 12)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "电话号码"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblItem06
        '
        Me.lblItem06.AutoSize = True
        Me.lblItem06.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblItem06.Location = New System.Drawing.Point(4, 88)
        Me.lblItem06.Name = "lblItem06"
        Me.lblItem06.Size = New System.Drawing.Size(53, 12)
        Me.lblItem06.TabIndex = 17
        Me.lblItem06.Text = "医生习惯"
        Me.lblItem06.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.GroupBox4)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 195)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(548, 148)
        Me.Panel1.TabIndex = 29
        '
        'grpRecord
        '
        Me.grpRecord.Controls.Add(Me.cboCity)
        Me.grpRecord.Controls.Add(Me.lblItem03)
        Me.grpRecord.Controls.Add(Me.cboCounty)
        Me.grpRecord.Controls.Add(Me.Label38)
        Me.grpRecord.Controls.Add(Me.txtLastTime)
        Me.grpRecord.Controls.Add(Me.txtAreaCode)
        Me.grpRecord.Controls.Add(Me.Label37)
        Me.grpRecord.Controls.Add(Me.Label36)
        Me.grpRecord.Controls.Add(Me.Lblstyle)
        Me.grpRecord.Controls.Add(Me.cboPayKind)
        Me.grpRecord.Controls.Add(Me.Label27)
        Me.grpRecord.Controls.Add(Me.chkVip)
        Me.grpRecord.Controls.Add(Me.cboName)
        Me.grpRecord.Controls.Add(Me.txtArea)
        Me.grpRecord.Controls.Add(Me.lblItem01)
        Me.grpRecord.Controls.Add(Me.txtHRemark)
        Me.grpRecord.Controls.Add(Me.cboArea)
        Me.grpRecord.Controls.Add(Me.txtLimitMoney)
        Me.grpRecord.Controls.Add(Me.Label18)
        Me.grpRecord.Controls.Add(Me.Label19)
        Me.grpRecord.Controls.Add(Me.txtLimitDay)
        Me.grpRecord.Controls.Add(Me.Label20)
        Me.grpRecord.Controls.Add(Me.txtCountry)
        Me.grpRecord.Controls.Add(Me.cboCountry)
        Me.grpRecord.Controls.Add(Me.txtHTel)
        Me.grpRecord.Controls.Add(Me.Label22)
        Me.grpRecord.Controls.Add(Me.Label35)
        Me.grpRecord.Controls.Add(Me.txtHFax)
        Me.grpRecord.Controls.Add(Me.Label23)
        Me.grpRecord.Controls.Add(Me.txtSalesman)
        Me.grpRecord.Controls.Add(Me.Label24)
        Me.grpRecord.Controls.Add(Me.txtAddress)
        Me.grpRecord.Controls.Add(Me.Label25)
        Me.grpRecord.Controls.Add(Me.txtNameCode)
        Me.grpRecord.Controls.Add(Me.Label17)
        Me.grpRecord.Controls.Add(Me.txtFirstTime)
        Me.grpRecord.Controls.Add(Me.Label28)
        Me.grpRecord.Controls.Add(Me.cboSalesMan)
        Me.grpRecord.Controls.Add(Me.cboCusKind)
        Me.grpRecord.Controls.Add(Me.Label30)
        Me.grpRecord.Controls.Add(Me.txtLostPercent)
        Me.grpRecord.Controls.Add(Me.Label31)
        Me.grpRecord.Controls.Add(Me.Label32)
        Me.grpRecord.Controls.Add(Me.txtDeductPercent)
        Me.grpRecord.Controls.Add(Me.Label33)
        Me.grpRecord.Controls.Add(Me.Label34)
        Me.grpRecord.Controls.Add(Me.chkShowPrice)
        Me.grpRecord.Controls.Add(Me.Label8)
        Me.grpRecord.Controls.Add(Me.Label21)
        Me.grpRecord.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpRecord.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpRecord.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.grpRecord.Location = New System.Drawing.Point(0, 0)
        Me.grpRecord.Name = "grpRecord"
        Me.grpRecord.Size = New System.Drawing.Size(548, 195)
        Me.grpRecord.TabIndex = 0
        Me.grpRecord.TabStop = False
        Me.grpRecord.Text = "医院信息"
        '
        'cboCity
        '
        Me.cboCity.FormattingEnabled = True
        Me.cboCity.Location = New System.Drawing.Point(184, 68)
        Me.cboCity.Name = "cboCity"
        Me.cboCity.Size = New System.Drawing.Size(75, 20)
        Me.cboCity.TabIndex = 39
        '
        'lblItem03
        '
        Me.lblItem03.AutoSize = True
        Me.lblItem03.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblItem03.Location = New System.Drawing.Point(5, 74)
        Me.lblItem03.Name = "lblItem03"
        Me.lblItem03.Size = New System.Drawing.Size(47, 12)
        Me.lblItem03.TabIndex = 11
        Me.lblItem03.Text = "地区 省"
        Me.lblItem03.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboCounty
        '
        Me.cboCounty.FormattingEnabled = True
        Me.cboCounty.Location = New System.Drawing.Point(298, 68)
        Me.cboCounty.Name = "cboCounty"
        Me.cboCounty.Size = New System.Drawing.Size(102, 20)
        Me.cboCounty.TabIndex = 29
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label38.Location = New System.Drawing.Point(260, 74)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(35, 12)
        Me.Label38.TabIndex = 38
        Me.Label38.Text = "县/区"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtLastTime
        '
        Me.txtLastTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLastTime.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtLastTime.Location = New System.Drawing.Point(84, 166)
        Me.txtLastTime.Name = "txtLastTime"
        Me.txtLastTime.ReadOnly = True
        Me.txtLastTime.Size = New System.Drawing.Size(121, 21)
        Me.txtLastTime.TabIndex = 35
        '
        'txtAreaCode
        '
        Me.txtAreaCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAreaCode.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtAreaCode.Location = New System.Drawing.Point(184, 41)
        Me.txtAreaCode.Name = "txtAreaCode"
        Me.txtAreaCode.Size = New System.Drawing.Size(74, 21)
        Me.txtAreaCode.TabIndex = 33
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label37.Location = New System.Drawing.Point(7, 171)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(77, 12)
        Me.Label37.TabIndex = 36
        Me.Label37.Text = "最后合作时间"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label36.Location = New System.Drawing.Point(133, 46)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(53, 12)
        Me.Label36.TabIndex = 34
        Me.Label36.Text = "地区编码"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lblstyle
        '
        Me.Lblstyle.ForeColor = System.Drawing.Color.Red
        Me.Lblstyle.Location = New System.Drawing.Point(130, 1)
        Me.Lblstyle.Name = "Lblstyle"
        Me.Lblstyle.Size = New System.Drawing.Size(298, 12)
        Me.Lblstyle.TabIndex = 32
        '
        'cboPayKind
        '
        Me.cboPayKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPayKind.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cboPayKind.Items.AddRange(New Object() {"月结", "现金"})
        Me.cboPayKind.Location = New System.Drawing.Point(195, 98)
        Me.cboPayKind.Name = "cboPayKind"
        Me.cboPayKind.Size = New System.Drawing.Size(55, 20)
        Me.cboPayKind.TabIndex = 29
        Me.tlpMSG.SetToolTip(Me.cboPayKind, "输入后按""Enter""键加入下面列表")
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label27.Location = New System.Drawing.Point(143, 100)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(53, 12)
        Me.Label27.TabIndex = 30
        Me.Label27.Text = "付款方式"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkVip
        '
        Me.chkVip.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkVip.Location = New System.Drawing.Point(364, 11)
        Me.chkVip.Name = "chkVip"
        Me.chkVip.Size = New System.Drawing.Size(32, 31)
        Me.chkVip.TabIndex = 9
        Me.chkVip.Text = "会员"
        '
        'cboName
        '
        Me.cboName.Location = New System.Drawing.Point(55, 15)
        Me.cboName.Name = "cboName"
        Me.cboName.Size = New System.Drawing.Size(208, 20)
        Me.cboName.TabIndex = 0
        '
        'txtArea
        '
        Me.txtArea.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtArea.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtArea.Location = New System.Drawing.Point(55, 68)
        Me.txtArea.Name = "txtArea"
        Me.txtArea.Size = New System.Drawing.Size(61, 21)
        Me.txtArea.TabIndex = 1
        '
        'lblItem01
        '
        Me.lblItem01.AutoSize = True
        Me.lblItem01.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblItem01.Location = New System.Drawing.Point(3, 17)
        Me.lblItem01.Name = "lblItem01"
        Me.lblItem01.Size = New System.Drawing.Size(53, 12)
        Me.lblItem01.TabIndex = 7
        Me.lblItem01.Text = "单位名称"
        Me.lblItem01.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtHRemark
        '
        Me.txtHRemark.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHRemark.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtHRemark.Location = New System.Drawing.Point(262, 145)
        Me.txtHRemark.Name = "txtHRemark"
        Me.txtHRemark.Size = New System.Drawing.Size(265, 21)
        Me.txtHRemark.TabIndex = 8
        '
        'cboArea
        '
        Me.cboArea.Location = New System.Drawing.Point(54, 68)
        Me.cboArea.Name = "cboArea"
        Me.cboArea.Size = New System.Drawing.Size(81, 20)
        Me.cboArea.TabIndex = 1
        Me.cboArea.TabStop = False
        '
        'txtLimitMoney
        '
        Me.txtLimitMoney.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLimitMoney.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtLimitMoney.Location = New System.Drawing.Point(390, 120)
        Me.txtLimitMoney.Name = "txtLimitMoney"
        Me.txtLimitMoney.Size = New System.Drawing.Size(45, 21)
        Me.txtLimitMoney.TabIndex = 11
        Me.txtLimitMoney.Text = "-1"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label18.Location = New System.Drawing.Point(435, 124)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(89, 12)
        Me.Label18.TabIndex = 13
        Me.Label18.Text = "元时加入黑名单"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label19.Location = New System.Drawing.Point(255, 124)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(77, 12)
        Me.Label19.TabIndex = 13
        Me.Label19.Text = "当客户欠款达"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtLimitDay
        '
        Me.txtLimitDay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLimitDay.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtLimitDay.Location = New System.Drawing.Point(335, 120)
        Me.txtLimitDay.Name = "txtLimitDay"
        Me.txtLimitDay.Size = New System.Drawing.Size(26, 21)
        Me.txtLimitDay.TabIndex = 10
        Me.txtLimitDay.Text = "-1"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label20.Location = New System.Drawing.Point(361, 124)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(29, 12)
        Me.Label20.TabIndex = 13
        Me.Label20.Text = "天或"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCountry
        '
        Me.txtCountry.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCountry.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtCountry.Location = New System.Drawing.Point(56, 42)
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.Size = New System.Drawing.Size(61, 21)
        Me.txtCountry.TabIndex = 3
        '
        'cboCountry
        '
        Me.cboCountry.Location = New System.Drawing.Point(54, 42)
        Me.cboCountry.Name = "cboCountry"
        Me.cboCountry.Size = New System.Drawing.Size(81, 20)
        Me.cboCountry.TabIndex = 3
        Me.cboCountry.TabStop = False
        '
        'txtHTel
        '
        Me.txtHTel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHTel.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtHTel.Location = New System.Drawing.Point(298, 42)
        Me.txtHTel.Name = "txtHTel"
        Me.txtHTel.Size = New System.Drawing.Size(102, 21)
        Me.txtHTel.TabIndex = 4
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label22.Location = New System.Drawing.Point(266, 44)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(29, 12)
        Me.Label22.TabIndex = 13
        Me.Label22.Text = "电话"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label35.Location = New System.Drawing.Point(162, 74)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(17, 12)
        Me.Label35.TabIndex = 13
        Me.Label35.Text = "市"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtHFax
        '
        Me.txtHFax.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHFax.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtHFax.Location = New System.Drawing.Point(428, 42)
        Me.txtHFax.Name = "txtHFax"
        Me.txtHFax.Size = New System.Drawing.Size(102, 21)
        Me.txtHFax.TabIndex = 5
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label23.Location = New System.Drawing.Point(398, 44)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(29, 12)
        Me.Label23.TabIndex = 13
        Me.Label23.Text = "传真"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSalesman
        '
        Me.txtSalesman.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSalesman.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtSalesman.Location = New System.Drawing.Point(443, 15)
        Me.txtSalesman.Name = "txtSalesman"
        Me.txtSalesman.Size = New System.Drawing.Size(67, 21)
        Me.txtSalesman.TabIndex = 2
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label24.Location = New System.Drawing.Point(399, 17)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(41, 12)
        Me.Label24.TabIndex = 13
        Me.Label24.Text = "业务员"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtAddress
        '
        Me.txtAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAddress.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtAddress.Location = New System.Drawing.Point(298, 96)
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(224, 21)
        Me.txtAddress.TabIndex = 7
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label25.Location = New System.Drawing.Point(266, 99)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(29, 12)
        Me.Label25.TabIndex = 13
        Me.Label25.Text = "地址"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNameCode
        '
        Me.txtNameCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNameCode.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtNameCode.Location = New System.Drawing.Point(298, 14)
        Me.txtNameCode.Name = "txtNameCode"
        Me.txtNameCode.Size = New System.Drawing.Size(56, 21)
        Me.txtNameCode.TabIndex = 6
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label17.Location = New System.Drawing.Point(266, 16)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(29, 12)
        Me.Label17.TabIndex = 13
        Me.Label17.Text = "编码"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtFirstTime
        '
        Me.txtFirstTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFirstTime.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtFirstTime.Location = New System.Drawing.Point(84, 145)
        Me.txtFirstTime.Name = "txtFirstTime"
        Me.txtFirstTime.ReadOnly = True
        Me.txtFirstTime.Size = New System.Drawing.Size(121, 21)
        Me.txtFirstTime.TabIndex = 6
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label28.Location = New System.Drawing.Point(6, 150)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(77, 12)
        Me.Label28.TabIndex = 13
        Me.Label28.Text = "首次合作时间"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboSalesMan
        '
        Me.cboSalesMan.Location = New System.Drawing.Point(441, 15)
        Me.cboSalesMan.Name = "cboSalesMan"
        Me.cboSalesMan.Size = New System.Drawing.Size(88, 20)
        Me.cboSalesMan.TabIndex = 31
        Me.cboSalesMan.TabStop = False
        '
        'cboCusKind
        '
        Me.cboCusKind.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cboCusKind.Items.AddRange(New Object() {"男", "女"})
        Me.cboCusKind.Location = New System.Drawing.Point(55, 96)
        Me.cboCusKind.Name = "cboCusKind"
        Me.cboCusKind.Size = New System.Drawing.Size(81, 20)
        Me.cboCusKind.TabIndex = 29
        Me.tlpMSG.SetToolTip(Me.cboCusKind, "输入后按""Enter""键加入下面列表")
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label30.Location = New System.Drawing.Point(3, 98)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(53, 12)
        Me.Label30.TabIndex = 30
        Me.Label30.Text = "客户类型"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtLostPercent
        '
        Me.txtLostPercent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLostPercent.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtLostPercent.Location = New System.Drawing.Point(188, 121)
        Me.txtLostPercent.Name = "txtLostPercent"
        Me.txtLostPercent.Size = New System.Drawing.Size(41, 21)
        Me.txtLostPercent.TabIndex = 6
        Me.txtLostPercent.Text = "0"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label31.Location = New System.Drawing.Point(112, 123)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(77, 12)
        Me.Label31.TabIndex = 13
        Me.Label31.Text = "贵金属损耗率"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label32.Location = New System.Drawing.Point(230, 123)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(17, 12)
        Me.Label32.TabIndex = 13
        Me.Label32.Text = "％"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDeductPercent
        '
        Me.txtDeductPercent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDeductPercent.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtDeductPercent.Location = New System.Drawing.Point(55, 121)
        Me.txtDeductPercent.Name = "txtDeductPercent"
        Me.txtDeductPercent.Size = New System.Drawing.Size(39, 21)
        Me.txtDeductPercent.TabIndex = 6
        Me.txtDeductPercent.Text = "0"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label33.Location = New System.Drawing.Point(99, 123)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(17, 12)
        Me.Label33.TabIndex = 13
        Me.Label33.Text = "％"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label34.Location = New System.Drawing.Point(3, 123)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(53, 12)
        Me.Label34.TabIndex = 13
        Me.Label34.Text = "提成比例"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkShowPrice
        '
        Me.chkShowPrice.Checked = True
        Me.chkShowPrice.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowPrice.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkShowPrice.Location = New System.Drawing.Point(373, 169)
        Me.chkShowPrice.Name = "chkShowPrice"
        Me.chkShowPrice.Size = New System.Drawing.Size(70, 18)
        Me.chkShowPrice.TabIndex = 31
        Me.chkShowPrice.Text = "显示价格"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label8.Location = New System.Drawing.Point(234, 148)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(29, 12)
        Me.Label8.TabIndex = 13
        Me.Label8.Text = "备注"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label21.Location = New System.Drawing.Point(3, 44)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(53, 12)
        Me.Label21.TabIndex = 11
        Me.Label21.Text = "所属国家"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.msgDoctor)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 343)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(548, 200)
        Me.GroupBox1.TabIndex = 26
        Me.GroupBox1.TabStop = False
        '
        'msgDoctor
        '
        Me.msgDoctor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.msgDoctor.Location = New System.Drawing.Point(3, 17)
        Me.msgDoctor.Name = "msgDoctor"
        Me.msgDoctor.OcxState = CType(resources.GetObject("msgDoctor.OcxState"), System.Windows.Forms.AxHost.State)
        Me.msgDoctor.Cols = 7
        Me.msgDoctor.set_TextMatrix(0, 1, "医生")
        Me.msgDoctor.set_TextMatrix(0, 2, "性别")
        Me.msgDoctor.set_TextMatrix(0, 3, "电话")
        Me.msgDoctor.set_TextMatrix(0, 4, "手机")
        Me.msgDoctor.set_TextMatrix(0, 5, "备注")
        Me.msgDoctor.set_TextMatrix(0, 6, "主要联系人")
        Me.msgDoctor.Size = New System.Drawing.Size(542, 180)
        Me.msgDoctor.TabIndex = 0
        Me.msgDoctor.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txt1)
        Me.GroupBox3.Controls.Add(Me.msgPrice)
        Me.GroupBox3.Controls.Add(Me.Panel3)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Right
        Me.GroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox3.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(548, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(446, 543)
        Me.GroupBox3.TabIndex = 27
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "价格定义"
        '
        'txt1
        '
        Me.txt1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt1.Location = New System.Drawing.Point(81, 252)
        Me.txt1.Multiline = True
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(64, 16)
        Me.txt1.TabIndex = 42
        Me.txt1.Visible = False
        Me.txt1.WordWrap = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Panel1)
        Me.Panel2.Controls.Add(Me.grpRecord)
        Me.Panel2.Controls.Add(Me.GroupBox1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(548, 543)
        Me.Panel2.TabIndex = 29
        '
        'msgPrice
        '
        Me.msgPrice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.msgPrice.Location = New System.Drawing.Point(3, 17)
        Me.msgPrice.Name = "msgPrice"
        Me.msgPrice.OcxState = CType(resources.GetObject("msgPrice.OcxState"), System.Windows.Forms.AxHost.State)
        Me.msgPrice.Cols = 6
        Me.msgPrice.set_TextMatrix(0, 1, "产品")
        Me.msgPrice.set_TextMatrix(0, 2, "规格")
        Me.msgPrice.set_TextMatrix(0, 3, "单价")
        Me.msgPrice.set_TextMatrix(0, 4, "返价")
        Me.msgPrice.set_TextMatrix(0, 5, "是否计卡")
        Me.msgPrice.Size = New System.Drawing.Size(314, 523)
        Me.msgPrice.TabIndex = 0
        Me.msgPrice.TabStop = False
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.txtEnd)
        Me.Panel3.Controls.Add(Me.msgPriceRange)
        Me.Panel3.Controls.Add(Me.Label9)
        Me.Panel3.Controls.Add(Me.cmdCopyLAL)
        Me.Panel3.Controls.Add(Me.RPriceRadioButton)
        Me.Panel3.Controls.Add(Me.txtStart)
        Me.Panel3.Controls.Add(Me.PriceRadioButton)
        Me.Panel3.Controls.Add(Me.txtPriceRange)
        Me.Panel3.Controls.Add(Me.Label14)
        Me.Panel3.Controls.Add(Me.Label10)
        Me.Panel3.Controls.Add(Me.cmdDelPrice)
        Me.Panel3.Controls.Add(Me.Label11)
        Me.Panel3.Controls.Add(Me.cmdSavePrice)
        Me.Panel3.Controls.Add(Me.cmdAddPrice)
        Me.Panel3.Controls.Add(Me.Label13)
        Me.Panel3.Controls.Add(Me.Label12)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(317, 17)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(126, 523)
        Me.Panel3.TabIndex = 46
        '
        'txtEnd
        '
        Me.txtEnd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEnd.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtEnd.Location = New System.Drawing.Point(38, 27)
        Me.txtEnd.Name = "txtEnd"
        Me.txtEnd.Size = New System.Drawing.Size(66, 21)
        Me.txtEnd.TabIndex = 29
        '
        'msgPriceRange
        '
        Me.msgPriceRange.Location = New System.Drawing.Point(3, 103)
        Me.msgPriceRange.Name = "msgPriceRange"
        Me.msgPriceRange.OcxState = CType(resources.GetObject("msgPriceRange.OcxState"), System.Windows.Forms.AxHost.State)
        Me.msgPriceRange.Size = New System.Drawing.Size(138, 313)
        Me.msgPriceRange.TabIndex = 32
        Me.msgPriceRange.TabStop = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label9.Location = New System.Drawing.Point(6, 29)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(29, 12)
        Me.Label9.TabIndex = 37
        Me.Label9.Text = "最多"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdCopyLAL
        '
        Me.cmdCopyLAL.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCopyLAL.Location = New System.Drawing.Point(2, 472)
        Me.cmdCopyLAL.Name = "cmdCopyLAL"
        Me.cmdCopyLAL.Size = New System.Drawing.Size(124, 41)
        Me.cmdCopyLAL.TabIndex = 35
        Me.cmdCopyLAL.Text = "复制当前客户最多、最少设置到…"
        '
        'RPriceRadioButton
        '
        Me.RPriceRadioButton.Location = New System.Drawing.Point(76, 416)
        Me.RPriceRadioButton.Name = "RPriceRadioButton"
        Me.RPriceRadioButton.Size = New System.Drawing.Size(53, 24)
        Me.RPriceRadioButton.TabIndex = 45
        Me.RPriceRadioButton.Text = "报价"
        '
        'txtStart
        '
        Me.txtStart.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtStart.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtStart.Location = New System.Drawing.Point(38, 4)
        Me.txtStart.Name = "txtStart"
        Me.txtStart.Size = New System.Drawing.Size(66, 21)
        Me.txtStart.TabIndex = 28
        '
        'PriceRadioButton
        '
        Me.PriceRadioButton.Checked = True
        Me.PriceRadioButton.Location = New System.Drawing.Point(11, 416)
        Me.PriceRadioButton.Name = "PriceRadioButton"
        Me.PriceRadioButton.Size = New System.Drawing.Size(53, 24)
        Me.PriceRadioButton.TabIndex = 44
        Me.PriceRadioButton.TabStop = True
        Me.PriceRadioButton.Text = "实价"
        '
        'txtPriceRange
        '
        Me.txtPriceRange.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPriceRange.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtPriceRange.Location = New System.Drawing.Point(38, 50)
        Me.txtPriceRange.Name = "txtPriceRange"
        Me.txtPriceRange.Size = New System.Drawing.Size(66, 21)
        Me.txtPriceRange.TabIndex = 30
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label14.Location = New System.Drawing.Point(108, 6)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(17, 12)
        Me.Label14.TabIndex = 39
        Me.Label14.Text = "个"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label10.Location = New System.Drawing.Point(6, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(29, 12)
        Me.Label10.TabIndex = 35
        Me.Label10.Text = "最少"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdDelPrice
        '
        Me.cmdDelPrice.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdDelPrice.Location = New System.Drawing.Point(1, 443)
        Me.cmdDelPrice.Name = "cmdDelPrice"
        Me.cmdDelPrice.Size = New System.Drawing.Size(67, 28)
        Me.cmdDelPrice.TabIndex = 33
        Me.cmdDelPrice.Text = "删除价格"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label11.Location = New System.Drawing.Point(6, 52)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(29, 12)
        Me.Label11.TabIndex = 36
        Me.Label11.Text = "价格"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdSavePrice
        '
        Me.cmdSavePrice.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSavePrice.Location = New System.Drawing.Point(70, 443)
        Me.cmdSavePrice.Name = "cmdSavePrice"
        Me.cmdSavePrice.Size = New System.Drawing.Size(56, 28)
        Me.cmdSavePrice.TabIndex = 34
        Me.cmdSavePrice.Text = "保存价格"
        '
        'cmdAddPrice
        '
        Me.cmdAddPrice.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdAddPrice.Location = New System.Drawing.Point(39, 75)
        Me.cmdAddPrice.Name = "cmdAddPrice"
        Me.cmdAddPrice.Size = New System.Drawing.Size(63, 24)
        Me.cmdAddPrice.TabIndex = 31
        Me.cmdAddPrice.Text = "添加"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label13.Location = New System.Drawing.Point(108, 27)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(17, 12)
        Me.Label13.TabIndex = 39
        Me.Label13.Text = "个"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label12.Location = New System.Drawing.Point(108, 52)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(17, 12)
        Me.Label12.TabIndex = 38
        Me.Label12.Text = "元"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Panel4)
        Me.GroupBox4.Controls.Add(Me.cboProKind)
        Me.GroupBox4.Controls.Add(Me.chkPCard)
        Me.GroupBox4.Controls.Add(Me.txtPName)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.txtPType)
        Me.GroupBox4.Controls.Add(Me.cmdPriceSaveAs)
        Me.GroupBox4.Controls.Add(Me.cmdPrintPrice)
        Me.GroupBox4.Controls.Add(Me.cboPName)
        Me.GroupBox4.Controls.Add(Me.Label29)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Right
        Me.GroupBox4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox4.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(267, 0)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(281, 148)
        Me.GroupBox4.TabIndex = 18
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "产品价格"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Label6)
        Me.Panel4.Controls.Add(Me.txtRPrice)
        Me.Panel4.Controls.Add(Me.Label16)
        Me.Panel4.Controls.Add(Me.Label15)
        Me.Panel4.Controls.Add(Me.Label7)
        Me.Panel4.Controls.Add(Me.txtPrice)
        Me.Panel4.Location = New System.Drawing.Point(9, 68)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(181, 48)
        Me.Panel4.TabIndex = 28
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label6.Location = New System.Drawing.Point(3, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(29, 12)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "实价"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtRPrice
        '
        Me.txtRPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRPrice.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtRPrice.Location = New System.Drawing.Point(41, 26)
        Me.txtRPrice.Name = "txtRPrice"
        Me.txtRPrice.Size = New System.Drawing.Size(99, 21)
        Me.txtRPrice.TabIndex = 22
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label16.Location = New System.Drawing.Point(3, 28)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(29, 12)
        Me.Label16.TabIndex = 13
        Me.Label16.Text = "报价"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label15.Location = New System.Drawing.Point(146, 28)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(17, 12)
        Me.Label15.TabIndex = 11
        Me.Label15.Text = "元"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label7.Location = New System.Drawing.Point(146, 4)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(17, 12)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "元"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPrice
        '
        Me.txtPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPrice.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtPrice.Location = New System.Drawing.Point(41, 2)
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.Size = New System.Drawing.Size(99, 21)
        Me.txtPrice.TabIndex = 21
        '
        'cboProKind
        '
        Me.cboProKind.Location = New System.Drawing.Point(50, 20)
        Me.cboProKind.Name = "cboProKind"
        Me.cboProKind.Size = New System.Drawing.Size(207, 20)
        Me.cboProKind.TabIndex = 27
        Me.cboProKind.TabStop = False
        '
        'chkPCard
        '
        Me.chkPCard.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPCard.Location = New System.Drawing.Point(218, 72)
        Me.chkPCard.Name = "chkPCard"
        Me.chkPCard.Size = New System.Drawing.Size(31, 43)
        Me.chkPCard.TabIndex = 25
        Me.chkPCard.Text = "制卡"
        '
        'txtPName
        '
        Me.txtPName.BackColor = System.Drawing.SystemColors.HighlightText
        Me.txtPName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPName.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtPName.Location = New System.Drawing.Point(50, 44)
        Me.txtPName.Name = "txtPName"
        Me.txtPName.Size = New System.Drawing.Size(193, 21)
        Me.txtPName.TabIndex = 19
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label3.Location = New System.Drawing.Point(-1, 46)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 12)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "产品名称"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label4.Location = New System.Drawing.Point(-20, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 12)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "型号"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label4.Visible = False
        '
        'txtPType
        '
        Me.txtPType.BackColor = System.Drawing.SystemColors.HighlightText
        Me.txtPType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPType.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtPType.Location = New System.Drawing.Point(-78, 18)
        Me.txtPType.Name = "txtPType"
        Me.txtPType.ReadOnly = True
        Me.txtPType.Size = New System.Drawing.Size(83, 21)
        Me.txtPType.TabIndex = 20
        Me.txtPType.Visible = False
        '
        'cmdPriceSaveAs
        '
        Me.cmdPriceSaveAs.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdPriceSaveAs.Location = New System.Drawing.Point(21, 118)
        Me.cmdPriceSaveAs.Name = "cmdPriceSaveAs"
        Me.cmdPriceSaveAs.Size = New System.Drawing.Size(94, 24)
        Me.cmdPriceSaveAs.TabIndex = 24
        Me.cmdPriceSaveAs.Text = "价格另存为…"
        '
        'cmdPrintPrice
        '
        Me.cmdPrintPrice.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdPrintPrice.Location = New System.Drawing.Point(121, 118)
        Me.cmdPrintPrice.Name = "cmdPrintPrice"
        Me.cmdPrintPrice.Size = New System.Drawing.Size(82, 24)
        Me.cmdPrintPrice.TabIndex = 24
        Me.cmdPrintPrice.Text = "打印价格"
        '
        'cboPName
        '
        Me.cboPName.Location = New System.Drawing.Point(50, 44)
        Me.cboPName.Name = "cboPName"
        Me.cboPName.Size = New System.Drawing.Size(207, 20)
        Me.cboPName.TabIndex = 26
        Me.cboPName.TabStop = False
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label29.Location = New System.Drawing.Point(16, 22)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(29, 12)
        Me.Label29.TabIndex = 13
        Me.Label29.Text = "大类"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ctmMsg
        '
        Me.ctmMsg.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuDel, Me.mnuAdd, Me.mnuCopyTo})
        '
        'mnuDel
        '
        Me.mnuDel.Index = 0
        Me.mnuDel.Text = "删除"
        '
        'mnuAdd
        '
        Me.mnuAdd.Index = 1
        Me.mnuAdd.Text = "添加"
        '
        'mnuCopyTo
        '
        Me.mnuCopyTo.Index = 2
        Me.mnuCopyTo.Text = "复制到……"
        '
        'cmdDel
        '
        Me.cmdDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdDel.Location = New System.Drawing.Point(779, 5)
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.Size = New System.Drawing.Size(68, 24)
        Me.cmdDel.TabIndex = 25
        Me.cmdDel.Text = "删除(&D)"
        '
        'cmdNew
        '
        Me.cmdNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdNew.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdNew.Location = New System.Drawing.Point(710, 5)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(68, 24)
        Me.cmdNew.TabIndex = 24
        Me.cmdNew.Text = "新建(&N)"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.Red
        Me.Label26.Location = New System.Drawing.Point(13, 9)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(369, 12)
        Me.Label26.TabIndex = 13
        Me.Label26.Text = "提示：您可以在‘地区’栏里面输入业务员名称，以方便查询。"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label26.Visible = False
        '
        'cmdCopyPtoAll
        '
        Me.cmdCopyPtoAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCopyPtoAll.Location = New System.Drawing.Point(489, 5)
        Me.cmdCopyPtoAll.Name = "cmdCopyPtoAll"
        Me.cmdCopyPtoAll.Size = New System.Drawing.Size(129, 24)
        Me.cmdCopyPtoAll.TabIndex = 23
        Me.cmdCopyPtoAll.Text = "复制当前价格到(&T)..."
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
        'pbSave
        '
        Me.pbSave.Location = New System.Drawing.Point(1, 567)
        Me.pbSave.Name = "pbSave"
        Me.pbSave.Size = New System.Drawing.Size(370, 10)
        Me.pbSave.TabIndex = 28
        Me.pbSave.Visible = False
        '
        'cmdChangePrice
        '
        Me.cmdChangePrice.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdChangePrice.Location = New System.Drawing.Point(396, 5)
        Me.cmdChangePrice.Name = "cmdChangePrice"
        Me.cmdChangePrice.Size = New System.Drawing.Size(92, 24)
        Me.cmdChangePrice.TabIndex = 23
        Me.cmdChangePrice.Text = "调整订单价格"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.Label26)
        Me.Panel5.Controls.Add(Me.cmdCopyPtoAll)
        Me.Panel5.Controls.Add(Me.cmdChangePrice)
        Me.Panel5.Controls.Add(Me.cmdDel)
        Me.Panel5.Controls.Add(Me.cmdSave)
        Me.Panel5.Controls.Add(Me.cmdNew)
        Me.Panel5.Controls.Add(Me.cmdClose)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel5.Location = New System.Drawing.Point(0, 543)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(994, 32)
        Me.Panel5.TabIndex = 47
        '
        'frmDefHospital
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(994, 575)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.pbSave)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Panel5)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmDefHospital"
        Me.Text = "医院信息录入"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.grpRecord.ResumeLayout(False)
        Me.grpRecord.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.msgDoctor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        CType(Me.msgPrice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.msgPriceRange, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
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
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtTel As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkHPerson As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblItem09 As System.Windows.Forms.Label
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Friend WithEvents txtDRemark As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblItem06 As System.Windows.Forms.Label
    Friend WithEvents grpRecord As System.Windows.Forms.GroupBox
    Friend WithEvents cboCity As System.Windows.Forms.ComboBox
    Friend WithEvents lblItem03 As System.Windows.Forms.Label
    Friend WithEvents cboCounty As System.Windows.Forms.ComboBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents txtLastTime As System.Windows.Forms.TextBox
    Friend WithEvents txtAreaCode As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents cboPayKind As System.Windows.Forms.ComboBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents chkVip As System.Windows.Forms.CheckBox
    Friend WithEvents txtArea As System.Windows.Forms.TextBox
    Friend WithEvents lblItem01 As System.Windows.Forms.Label
    Friend WithEvents txtHRemark As System.Windows.Forms.TextBox
    Friend WithEvents cboArea As System.Windows.Forms.ComboBox
    Friend WithEvents txtLimitMoney As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtLimitDay As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtCountry As System.Windows.Forms.TextBox
    Friend WithEvents cboCountry As System.Windows.Forms.ComboBox
    Friend WithEvents txtHTel As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents txtHFax As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtSalesman As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtNameCode As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtFirstTime As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents cboSalesMan As System.Windows.Forms.ComboBox
    Friend WithEvents cboCusKind As System.Windows.Forms.ComboBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents txtLostPercent As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents txtDeductPercent As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents msgDoctor As AxMSFlexGridLib.AxMSFlexGrid
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtEnd As System.Windows.Forms.TextBox
    Friend WithEvents msgPriceRange As AxMSFlexGridLib.AxMSFlexGrid
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmdCopyLAL As System.Windows.Forms.Button
    Friend WithEvents RPriceRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents txtStart As System.Windows.Forms.TextBox
    Friend WithEvents PriceRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents txtPriceRange As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmdAddPrice As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtRPrice As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtPrice As System.Windows.Forms.TextBox
    Friend WithEvents cboProKind As System.Windows.Forms.ComboBox
    Friend WithEvents chkPCard As System.Windows.Forms.CheckBox
    Friend WithEvents txtPName As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtPType As System.Windows.Forms.TextBox
    Friend WithEvents cboPName As System.Windows.Forms.ComboBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents ctmMsg As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuDel As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAdd As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCopyTo As System.Windows.Forms.MenuItem
    Friend WithEvents cmdNew As System.Windows.Forms.Button
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents pdoc As System.Drawing.Printing.PrintDocument
    Friend WithEvents tlpMSG As System.Windows.Forms.ToolTip
    Friend WithEvents pbSave As System.Windows.Forms.ProgressBar
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
End Class
