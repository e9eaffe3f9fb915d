Partial Class frmInputInfo
    Inherits System.Windows.Forms.Form

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInputInfo))
        Me.txtBoxNo = New System.Windows.Forms.TextBox
        Me.txtID = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.txtArea = New System.Windows.Forms.TextBox
        Me.cboArea = New System.Windows.Forms.ComboBox
        Me.txtPnameNo = New System.Windows.Forms.TextBox
        Me.txtModleNum = New System.Windows.Forms.TextBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.txtSalesMan = New System.Windows.Forms.TextBox
        Me.cboGetPerson = New System.Windows.Forms.ComboBox
        Me.cboBoxColor = New System.Windows.Forms.ComboBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.dtpStart = New System.Windows.Forms.DateTimePicker
        Me.cboDoctor = New System.Windows.Forms.ComboBox
        Me.txtPName = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.cboSex = New System.Windows.Forms.ComboBox
        Me.txtAge = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker
        Me.txtRemark = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.cboProKind = New System.Windows.Forms.ComboBox
        Me.lblTryKindDef = New System.Windows.Forms.Label
        Me.cboMQuality = New System.Windows.Forms.ComboBox
        Me.dtpSendTime = New System.Windows.Forms.DateTimePicker
        Me.lblBKind = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.dtpFinish = New System.Windows.Forms.DateTimePicker
        Me.Label12 = New System.Windows.Forms.Label
        Me.cboFinishTT = New System.Windows.Forms.ComboBox
        Me.cboHName = New System.Windows.Forms.ComboBox
        Me.txtCustomNum = New System.Windows.Forms.TextBox
        Me.cboRemark = New System.Windows.Forms.ComboBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblFinishDate = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblPSex = New System.Windows.Forms.Label
        Me.cboGetTT = New System.Windows.Forms.ComboBox
        Me.chkReDo = New System.Windows.Forms.CheckBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.cboColor = New System.Windows.Forms.ComboBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.pnlPrice = New System.Windows.Forms.Panel
        Me.txtPrice = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.cboMaterial1 = New System.Windows.Forms.ComboBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.cboKind = New System.Windows.Forms.ComboBox
        Me.pnlWPos = New System.Windows.Forms.Panel
        Me.txtDownNum = New System.Windows.Forms.TextBox
        Me.txtUpNum = New System.Windows.Forms.TextBox
        Me.txtYSH = New System.Windows.Forms.TextBox
        Me.txtZSH = New System.Windows.Forms.TextBox
        Me.txtZX = New System.Windows.Forms.TextBox
        Me.txtYX = New System.Windows.Forms.TextBox
        Me.chkUp = New System.Windows.Forms.CheckBox
        Me.chkDown = New System.Windows.Forms.CheckBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.pnlImage = New System.Windows.Forms.Panel
        Me.cmdPrintCard = New System.Windows.Forms.Button
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.cmdNew = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdDel = New System.Windows.Forms.Button
        Me.cmdLog = New System.Windows.Forms.Button
        Me.ctmMSG = New System.Windows.Forms.ContextMenu
        Me.mnuDel = New System.Windows.Forms.MenuItem
        Me.mnuPreMove = New System.Windows.Forms.MenuItem
        Me.pnlSum = New System.Windows.Forms.Panel
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtSub = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtPriced = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.ExCbo = New CALRONOR.WinForm.Component.ComboBoxGridView
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.dgvAnnex = New System.Windows.Forms.DataGridView
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.chkTry = New System.Windows.Forms.CheckBox
        Me.txtMSub = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.tlpMsg = New System.Windows.Forms.ToolTip(Me.components)
        Me.chk14 = New System.Windows.Forms.CheckBox
        Me.chk11 = New System.Windows.Forms.CheckBox
        Me.chk16 = New System.Windows.Forms.CheckBox
        Me.chk17 = New System.Windows.Forms.CheckBox
        Me.chk15 = New System.Windows.Forms.CheckBox
        Me.chk18 = New System.Windows.Forms.CheckBox
        Me.chk13 = New System.Windows.Forms.CheckBox
        Me.chk21 = New System.Windows.Forms.CheckBox
        Me.chk22 = New System.Windows.Forms.CheckBox
        Me.chk23 = New System.Windows.Forms.CheckBox
        Me.chk24 = New System.Windows.Forms.CheckBox
        Me.chk27 = New System.Windows.Forms.CheckBox
        Me.chk26 = New System.Windows.Forms.CheckBox
        Me.chk28 = New System.Windows.Forms.CheckBox
        Me.chk25 = New System.Windows.Forms.CheckBox
        Me.chk46 = New System.Windows.Forms.CheckBox
        Me.chk41 = New System.Windows.Forms.CheckBox
        Me.chk44 = New System.Windows.Forms.CheckBox
        Me.chk42 = New System.Windows.Forms.CheckBox
        Me.chk43 = New System.Windows.Forms.CheckBox
        Me.chk48 = New System.Windows.Forms.CheckBox
        Me.chk45 = New System.Windows.Forms.CheckBox
        Me.chk47 = New System.Windows.Forms.CheckBox
        Me.chk32 = New System.Windows.Forms.CheckBox
        Me.chk34 = New System.Windows.Forms.CheckBox
        Me.chk31 = New System.Windows.Forms.CheckBox
        Me.chk36 = New System.Windows.Forms.CheckBox
        Me.chk37 = New System.Windows.Forms.CheckBox
        Me.chk35 = New System.Windows.Forms.CheckBox
        Me.chk38 = New System.Windows.Forms.CheckBox
        Me.chk33 = New System.Windows.Forms.CheckBox
        Me.chk12 = New System.Windows.Forms.CheckBox
        Me.dgwReasonDetail = New DataGridViewEx.DgvEx
        Me.部门 = New DataGridViewEx.DataGridViewComboEditBoxColumn
        Me.责任人 = New DataGridViewEx.DataGridViewComboEditBoxColumn
        Me.工序 = New DataGridViewEx.DataGridViewComboEditBoxColumn
        Me.原因 = New DataGridViewEx.DataGridViewComboEditBoxColumn
        Me.DID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.EID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ReasonID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.txtFirstAdvice = New System.Windows.Forms.TextBox
        Me.cboReDoKind = New System.Windows.Forms.ComboBox
        Me.Pdoc_tiaoma = New System.Drawing.Printing.PrintDocument
        Me.chkFree = New System.Windows.Forms.CheckBox
        Me.pnlMSub = New System.Windows.Forms.Panel
        Me.cboTryKind = New System.Windows.Forms.ComboBox
        Me.pnlReDoDP = New System.Windows.Forms.Panel
        Me.txtOldDate = New System.Windows.Forms.TextBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.txtOldNum = New System.Windows.Forms.TextBox
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.pdocYDA = New System.Drawing.Printing.PrintDocument
        Me.txtMCount = New System.Windows.Forms.TextBox
        Me.lblUnit = New System.Windows.Forms.Label
        Me.pnlAllPos = New System.Windows.Forms.Panel
        Me.picAllTooth = New System.Windows.Forms.PictureBox
        Me.tmrTest = New System.Windows.Forms.Timer(Me.components)
        Me.txtDocRemark = New System.Windows.Forms.TextBox
        Me.txtDetailInfo = New System.Windows.Forms.TextBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.lblRemind = New System.Windows.Forms.Label
        Me.PdocAskAndDelay = New System.Drawing.Printing.PrintDocument
        Me.Label28 = New System.Windows.Forms.Label
        Me.tmrStarPic = New System.Windows.Forms.Timer(Me.components)
        Me.PnlPicAll = New System.Windows.Forms.Panel
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnBefore = New System.Windows.Forms.Button
        Me.libtime3 = New System.Windows.Forms.Label
        Me.libtime2 = New System.Windows.Forms.Label
        Me.libtime1 = New System.Windows.Forms.Label
        Me.picThree = New System.Windows.Forms.PictureBox
        Me.picTwo = New System.Windows.Forms.PictureBox
        Me.picOne = New System.Windows.Forms.PictureBox
        Me.picBox = New System.Windows.Forms.PictureBox
        Me.tmrSavePlace = New System.Windows.Forms.Timer(Me.components)
        Me.grpBackInfo = New System.Windows.Forms.GroupBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.cboEdge = New System.Windows.Forms.ComboBox
        Me.pnlTwo = New System.Windows.Forms.Panel
        Me.GroupBox3.SuspendLayout()
        Me.pnlPrice.SuspendLayout()
        Me.pnlWPos.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.pnlSum.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.dgvAnnex, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgwReasonDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.pnlMSub.SuspendLayout()
        Me.pnlReDoDP.SuspendLayout()
        Me.pnlAllPos.SuspendLayout()
        CType(Me.picAllTooth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlPicAll.SuspendLayout()
        CType(Me.picThree, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picTwo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picOne, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpBackInfo.SuspendLayout()
        Me.pnlTwo.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtBoxNo
        '
        Me.txtBoxNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBoxNo.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtBoxNo.Location = New System.Drawing.Point(272, 4)
        Me.txtBoxNo.Name = "txtBoxNo"
        Me.txtBoxNo.Size = New System.Drawing.Size(47, 21)
        Me.txtBoxNo.TabIndex = 1
        Me.tlpMsg.SetToolTip(Me.txtBoxNo, "输入盒号，按回车键检索，按""上下""方向键、向下翻页键选择免费、试戴、返工")
        '
        'txtID
        '
        Me.txtID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtID.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtID.Location = New System.Drawing.Point(116, 4)
        Me.txtID.Name = "txtID"
        Me.txtID.Size = New System.Drawing.Size(120, 21)
        Me.txtID.TabIndex = 0
        Me.tlpMsg.SetToolTip(Me.txtID, "输入订单号按""回车""键可以查找订单")
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(51, 6)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(67, 14)
        Me.Label11.TabIndex = 68
        Me.Label11.Text = "制作单号"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtArea)
        Me.GroupBox3.Controls.Add(Me.cboArea)
        Me.GroupBox3.Controls.Add(Me.txtPnameNo)
        Me.GroupBox3.Controls.Add(Me.txtModleNum)
        Me.GroupBox3.Controls.Add(Me.Label40)
        Me.GroupBox3.Controls.Add(Me.txtSalesMan)
        Me.GroupBox3.Controls.Add(Me.cboGetPerson)
        Me.GroupBox3.Controls.Add(Me.cboBoxColor)
        Me.GroupBox3.Controls.Add(Me.Label32)
        Me.GroupBox3.Controls.Add(Me.dtpStart)
        Me.GroupBox3.Controls.Add(Me.cboDoctor)
        Me.GroupBox3.Controls.Add(Me.txtPName)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.cboSex)
        Me.GroupBox3.Controls.Add(Me.txtAge)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.dtpEnd)
        Me.GroupBox3.Controls.Add(Me.txtRemark)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.cboProKind)
        Me.GroupBox3.Controls.Add(Me.lblTryKindDef)
        Me.GroupBox3.Controls.Add(Me.cboMQuality)
        Me.GroupBox3.Controls.Add(Me.dtpSendTime)
        Me.GroupBox3.Controls.Add(Me.lblBKind)
        Me.GroupBox3.Controls.Add(Me.Label35)
        Me.GroupBox3.Controls.Add(Me.dtpFinish)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.cboFinishTT)
        Me.GroupBox3.Controls.Add(Me.cboHName)
        Me.GroupBox3.Controls.Add(Me.txtCustomNum)
        Me.GroupBox3.Controls.Add(Me.cboRemark)
        Me.GroupBox3.Controls.Add(Me.Label29)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.lblFinishDate)
        Me.GroupBox3.Controls.Add(Me.Label33)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.Label26)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.lblPSex)
        Me.GroupBox3.Controls.Add(Me.cboGetTT)
        Me.GroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox3.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(4, 24)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(885, 157)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "订单信息"
        '
        'txtArea
        '
        Me.txtArea.BackColor = System.Drawing.SystemColors.HighlightText
        Me.txtArea.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtArea.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtArea.Location = New System.Drawing.Point(56, 46)
        Me.txtArea.Name = "txtArea"
        Me.txtArea.Size = New System.Drawing.Size(190, 21)
        Me.txtArea.TabIndex = 155
        '
        'cboArea
        '
        Me.cboArea.Location = New System.Drawing.Point(56, 46)
        Me.cboArea.Name = "cboArea"
        Me.cboArea.Size = New System.Drawing.Size(206, 20)
        Me.cboArea.TabIndex = 156
        Me.cboArea.TabStop = False
        '
        'txtPnameNo
        '
        Me.txtPnameNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPnameNo.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtPnameNo.Location = New System.Drawing.Point(829, 17)
        Me.txtPnameNo.Name = "txtPnameNo"
        Me.txtPnameNo.Size = New System.Drawing.Size(50, 21)
        Me.txtPnameNo.TabIndex = 154
        Me.tlpMsg.SetToolTip(Me.txtPnameNo, "患者编号")
        '
        'txtModleNum
        '
        Me.txtModleNum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtModleNum.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtModleNum.Location = New System.Drawing.Point(190, 131)
        Me.txtModleNum.Name = "txtModleNum"
        Me.txtModleNum.Size = New System.Drawing.Size(69, 21)
        Me.txtModleNum.TabIndex = 152
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label40.Location = New System.Drawing.Point(138, 135)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(53, 12)
        Me.Label40.TabIndex = 153
        Me.Label40.Text = "模型数量"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSalesMan
        '
        Me.txtSalesMan.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSalesMan.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtSalesMan.Location = New System.Drawing.Point(190, 105)
        Me.txtSalesMan.Name = "txtSalesMan"
        Me.txtSalesMan.ReadOnly = True
        Me.txtSalesMan.Size = New System.Drawing.Size(69, 21)
        Me.txtSalesMan.TabIndex = 21
        '
        'cboGetPerson
        '
        Me.cboGetPerson.Location = New System.Drawing.Point(57, 131)
        Me.cboGetPerson.Name = "cboGetPerson"
        Me.cboGetPerson.Size = New System.Drawing.Size(65, 20)
        Me.cboGetPerson.TabIndex = 11
        '
        'cboBoxColor
        '
        Me.cboBoxColor.Location = New System.Drawing.Point(57, 105)
        Me.cboBoxColor.Name = "cboBoxColor"
        Me.cboBoxColor.Size = New System.Drawing.Size(65, 20)
        Me.cboBoxColor.TabIndex = 11
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label32.Location = New System.Drawing.Point(3, 109)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(53, 12)
        Me.Label32.TabIndex = 19
        Me.Label32.Text = "盒子颜色"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtpStart
        '
        Me.dtpStart.CustomFormat = "yyyy-MM-dd HH:mm"
        Me.dtpStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStart.Location = New System.Drawing.Point(535, 47)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(123, 21)
        Me.dtpStart.TabIndex = 7
        '
        'cboDoctor
        '
        Me.cboDoctor.Location = New System.Drawing.Point(536, 17)
        Me.cboDoctor.Name = "cboDoctor"
        Me.cboDoctor.Size = New System.Drawing.Size(122, 20)
        Me.cboDoctor.TabIndex = 2
        '
        'txtPName
        '
        Me.txtPName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPName.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtPName.Location = New System.Drawing.Point(738, 17)
        Me.txtPName.Name = "txtPName"
        Me.txtPName.Size = New System.Drawing.Size(90, 21)
        Me.txtPName.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label4.Location = New System.Drawing.Point(9, 50)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 12)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "地区"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label5.Location = New System.Drawing.Point(477, 19)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 12)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "医生姓名"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboSex
        '
        Me.cboSex.Items.AddRange(New Object() {"男", "女"})
        Me.cboSex.Location = New System.Drawing.Point(57, 77)
        Me.cboSex.Name = "cboSex"
        Me.cboSex.Size = New System.Drawing.Size(65, 20)
        Me.cboSex.TabIndex = 4
        '
        'txtAge
        '
        Me.txtAge.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAge.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtAge.Location = New System.Drawing.Point(190, 77)
        Me.txtAge.Name = "txtAge"
        Me.txtAge.Size = New System.Drawing.Size(69, 21)
        Me.txtAge.TabIndex = 7
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label13.Location = New System.Drawing.Point(477, 50)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(53, 12)
        Me.Label13.TabIndex = 7
        Me.Label13.Text = "收模日期"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtpEnd
        '
        Me.dtpEnd.CustomFormat = "yyyy-MM-dd HH:mm"
        Me.dtpEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEnd.Location = New System.Drawing.Point(738, 47)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.Size = New System.Drawing.Size(141, 21)
        Me.dtpEnd.TabIndex = 9
        '
        'txtRemark
        '
        Me.txtRemark.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRemark.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtRemark.Location = New System.Drawing.Point(323, 105)
        Me.txtRemark.Multiline = True
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.Size = New System.Drawing.Size(544, 47)
        Me.txtRemark.TabIndex = 17
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label15.Location = New System.Drawing.Point(271, 109)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(38, 38)
        Me.Label15.TabIndex = 7
        Me.Label15.Text = "订单备注"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboProKind
        '
        Me.cboProKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProKind.Items.AddRange(New Object() {"固定义齿", "活动义齿", "特种义齿", ""})
        Me.cboProKind.Location = New System.Drawing.Point(345, 47)
        Me.cboProKind.Name = "cboProKind"
        Me.cboProKind.Size = New System.Drawing.Size(102, 20)
        Me.cboProKind.TabIndex = 8
        '
        'lblTryKindDef
        '
        Me.lblTryKindDef.AutoSize = True
        Me.lblTryKindDef.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblTryKindDef.Location = New System.Drawing.Point(287, 81)
        Me.lblTryKindDef.Name = "lblTryKindDef"
        Me.lblTryKindDef.Size = New System.Drawing.Size(53, 12)
        Me.lblTryKindDef.TabIndex = 7
        Me.lblTryKindDef.Text = "试戴类型"
        Me.lblTryKindDef.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboMQuality
        '
        Me.cboMQuality.Location = New System.Drawing.Point(345, 77)
        Me.cboMQuality.Name = "cboMQuality"
        Me.cboMQuality.Size = New System.Drawing.Size(102, 20)
        Me.cboMQuality.TabIndex = 5
        '
        'dtpSendTime
        '
        Me.dtpSendTime.CustomFormat = "yyyy-MM-dd HH:mm"
        Me.dtpSendTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpSendTime.Location = New System.Drawing.Point(738, 77)
        Me.dtpSendTime.Name = "dtpSendTime"
        Me.dtpSendTime.Size = New System.Drawing.Size(141, 21)
        Me.dtpSendTime.TabIndex = 15
        '
        'lblBKind
        '
        Me.lblBKind.AutoSize = True
        Me.lblBKind.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblBKind.Location = New System.Drawing.Point(287, 50)
        Me.lblBKind.Name = "lblBKind"
        Me.lblBKind.Size = New System.Drawing.Size(53, 12)
        Me.lblBKind.TabIndex = 7
        Me.lblBKind.Text = "订单类型"
        Me.lblBKind.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label35.Location = New System.Drawing.Point(477, 79)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(53, 12)
        Me.Label35.TabIndex = 7
        Me.Label35.Text = "制作完成"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtpFinish
        '
        Me.dtpFinish.CustomFormat = "yyyy-MM-dd HH:mm"
        Me.dtpFinish.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFinish.Location = New System.Drawing.Point(535, 77)
        Me.dtpFinish.Name = "dtpFinish"
        Me.dtpFinish.Size = New System.Drawing.Size(123, 21)
        Me.dtpFinish.TabIndex = 13
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label12.Location = New System.Drawing.Point(151, 81)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(29, 12)
        Me.Label12.TabIndex = 7
        Me.Label12.Text = "年龄"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboFinishTT
        '
        Me.cboFinishTT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFinishTT.Items.AddRange(New Object() {"上午", "下午", "晚上"})
        Me.cboFinishTT.Location = New System.Drawing.Point(620, 77)
        Me.cboFinishTT.Name = "cboFinishTT"
        Me.cboFinishTT.Size = New System.Drawing.Size(38, 20)
        Me.cboFinishTT.TabIndex = 14
        Me.cboFinishTT.Visible = False
        '
        'cboHName
        '
        Me.cboHName.Location = New System.Drawing.Point(56, 17)
        Me.cboHName.Name = "cboHName"
        Me.cboHName.Size = New System.Drawing.Size(206, 20)
        Me.cboHName.TabIndex = 0
        '
        'txtCustomNum
        '
        Me.txtCustomNum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCustomNum.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtCustomNum.Location = New System.Drawing.Point(345, 17)
        Me.txtCustomNum.Name = "txtCustomNum"
        Me.txtCustomNum.Size = New System.Drawing.Size(102, 21)
        Me.txtCustomNum.TabIndex = 6
        '
        'cboRemark
        '
        Me.cboRemark.Location = New System.Drawing.Point(323, 132)
        Me.cboRemark.Name = "cboRemark"
        Me.cboRemark.Size = New System.Drawing.Size(559, 20)
        Me.cboRemark.TabIndex = 20
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label29.Location = New System.Drawing.Point(151, 109)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(29, 12)
        Me.Label29.TabIndex = 19
        Me.Label29.Text = "业务"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label6.Location = New System.Drawing.Point(679, 19)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 12)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "患者姓名"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFinishDate
        '
        Me.lblFinishDate.AutoSize = True
        Me.lblFinishDate.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblFinishDate.Location = New System.Drawing.Point(679, 50)
        Me.lblFinishDate.Name = "lblFinishDate"
        Me.lblFinishDate.Size = New System.Drawing.Size(53, 12)
        Me.lblFinishDate.TabIndex = 7
        Me.lblFinishDate.Text = "计划交货"
        Me.lblFinishDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label33.Location = New System.Drawing.Point(679, 79)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(53, 12)
        Me.Label33.TabIndex = 7
        Me.Label33.Text = "实际发货"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.Location = New System.Drawing.Point(287, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "客户单号"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label26.Location = New System.Drawing.Point(3, 19)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(57, 12)
        Me.Label26.TabIndex = 7
        Me.Label26.Text = "医院名称"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label7.Location = New System.Drawing.Point(6, 135)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(41, 12)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "取模人"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPSex
        '
        Me.lblPSex.AutoSize = True
        Me.lblPSex.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblPSex.Location = New System.Drawing.Point(9, 81)
        Me.lblPSex.Name = "lblPSex"
        Me.lblPSex.Size = New System.Drawing.Size(29, 12)
        Me.lblPSex.TabIndex = 7
        Me.lblPSex.Text = "性别"
        Me.lblPSex.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboGetTT
        '
        Me.cboGetTT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGetTT.Items.AddRange(New Object() {"上午", "下午", "晚上"})
        Me.cboGetTT.Location = New System.Drawing.Point(620, 47)
        Me.cboGetTT.Name = "cboGetTT"
        Me.cboGetTT.Size = New System.Drawing.Size(38, 20)
        Me.cboGetTT.TabIndex = 8
        Me.cboGetTT.Visible = False
        '
        'chkReDo
        '
        Me.chkReDo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkReDo.Location = New System.Drawing.Point(564, 4)
        Me.chkReDo.Name = "chkReDo"
        Me.chkReDo.Size = New System.Drawing.Size(48, 20)
        Me.chkReDo.TabIndex = 18
        Me.chkReDo.Text = "返工"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label10.Location = New System.Drawing.Point(0, 215)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(31, 12)
        Me.Label10.TabIndex = 80
        Me.Label10.Text = "义齿"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboColor
        '
        Me.cboColor.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cboColor.Location = New System.Drawing.Point(283, 211)
        Me.cboColor.Name = "cboColor"
        Me.cboColor.Size = New System.Drawing.Size(155, 20)
        Me.cboColor.TabIndex = 6
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label21.Location = New System.Drawing.Point(254, 215)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(29, 12)
        Me.Label21.TabIndex = 80
        Me.Label21.Text = "牙色"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlPrice
        '
        Me.pnlPrice.Controls.Add(Me.txtPrice)
        Me.pnlPrice.Controls.Add(Me.Label9)
        Me.pnlPrice.Location = New System.Drawing.Point(457, 208)
        Me.pnlPrice.Name = "pnlPrice"
        Me.pnlPrice.Size = New System.Drawing.Size(116, 23)
        Me.pnlPrice.TabIndex = 7
        '
        'txtPrice
        '
        Me.txtPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPrice.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtPrice.Location = New System.Drawing.Point(34, 1)
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.Size = New System.Drawing.Size(79, 21)
        Me.txtPrice.TabIndex = 1
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label9.Location = New System.Drawing.Point(2, 4)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(29, 12)
        Me.Label9.TabIndex = 80
        Me.Label9.Text = "单价"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label25.Location = New System.Drawing.Point(254, 191)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(29, 12)
        Me.Label25.TabIndex = 80
        Me.Label25.Text = "材料"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboMaterial1
        '
        Me.cboMaterial1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cboMaterial1.Location = New System.Drawing.Point(283, 187)
        Me.cboMaterial1.Name = "cboMaterial1"
        Me.cboMaterial1.Size = New System.Drawing.Size(96, 20)
        Me.cboMaterial1.TabIndex = 5
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label30.Location = New System.Drawing.Point(1, 191)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(29, 12)
        Me.Label30.TabIndex = 80
        Me.Label30.Text = "大类"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboKind
        '
        Me.cboKind.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cboKind.Location = New System.Drawing.Point(31, 187)
        Me.cboKind.Name = "cboKind"
        Me.cboKind.Size = New System.Drawing.Size(204, 20)
        Me.cboKind.TabIndex = 3
        '
        'pnlWPos
        '
        Me.pnlWPos.Controls.Add(Me.txtDownNum)
        Me.pnlWPos.Controls.Add(Me.txtUpNum)
        Me.pnlWPos.Controls.Add(Me.txtYSH)
        Me.pnlWPos.Controls.Add(Me.txtZSH)
        Me.pnlWPos.Controls.Add(Me.txtZX)
        Me.pnlWPos.Controls.Add(Me.txtYX)
        Me.pnlWPos.Controls.Add(Me.chkUp)
        Me.pnlWPos.Controls.Add(Me.chkDown)
        Me.pnlWPos.Location = New System.Drawing.Point(584, 211)
        Me.pnlWPos.Name = "pnlWPos"
        Me.pnlWPos.Size = New System.Drawing.Size(306, 44)
        Me.pnlWPos.TabIndex = 8
        '
        'txtDownNum
        '
        Me.txtDownNum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDownNum.Location = New System.Drawing.Point(247, 22)
        Me.txtDownNum.Name = "txtDownNum"
        Me.txtDownNum.Size = New System.Drawing.Size(58, 21)
        Me.txtDownNum.TabIndex = 5
        '
        'txtUpNum
        '
        Me.txtUpNum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUpNum.Location = New System.Drawing.Point(247, 1)
        Me.txtUpNum.Name = "txtUpNum"
        Me.txtUpNum.Size = New System.Drawing.Size(58, 21)
        Me.txtUpNum.TabIndex = 4
        '
        'txtYSH
        '
        Me.txtYSH.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtYSH.Location = New System.Drawing.Point(1, 0)
        Me.txtYSH.Name = "txtYSH"
        Me.txtYSH.Size = New System.Drawing.Size(94, 21)
        Me.txtYSH.TabIndex = 0
        '
        'txtZSH
        '
        Me.txtZSH.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtZSH.Location = New System.Drawing.Point(95, 0)
        Me.txtZSH.Name = "txtZSH"
        Me.txtZSH.Size = New System.Drawing.Size(94, 21)
        Me.txtZSH.TabIndex = 1
        '
        'txtZX
        '
        Me.txtZX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtZX.Location = New System.Drawing.Point(95, 21)
        Me.txtZX.Name = "txtZX"
        Me.txtZX.Size = New System.Drawing.Size(94, 21)
        Me.txtZX.TabIndex = 2
        '
        'txtYX
        '
        Me.txtYX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtYX.Location = New System.Drawing.Point(1, 21)
        Me.txtYX.Name = "txtYX"
        Me.txtYX.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtYX.Size = New System.Drawing.Size(94, 21)
        Me.txtYX.TabIndex = 3
        '
        'chkUp
        '
        Me.chkUp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUp.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.chkUp.Location = New System.Drawing.Point(195, 0)
        Me.chkUp.Name = "chkUp"
        Me.chkUp.Size = New System.Drawing.Size(49, 20)
        Me.chkUp.TabIndex = 62
        Me.chkUp.TabStop = False
        Me.chkUp.Text = "上颌"
        '
        'chkDown
        '
        Me.chkDown.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkDown.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.chkDown.Location = New System.Drawing.Point(195, 21)
        Me.chkDown.Name = "chkDown"
        Me.chkDown.Size = New System.Drawing.Size(49, 20)
        Me.chkDown.TabIndex = 63
        Me.chkDown.TabStop = False
        Me.chkDown.Text = "下颌"
        '
        'Panel3
        '
        Me.Panel3.AutoScroll = True
        Me.Panel3.Controls.Add(Me.pnlImage)
        Me.Panel3.Location = New System.Drawing.Point(2, 30)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(572, 287)
        Me.Panel3.TabIndex = 83
        '
        'pnlImage
        '
        Me.pnlImage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlImage.Location = New System.Drawing.Point(1, 0)
        Me.pnlImage.Name = "pnlImage"
        Me.pnlImage.Size = New System.Drawing.Size(553, 50)
        Me.pnlImage.TabIndex = 0
        '
        'cmdPrintCard
        '
        Me.cmdPrintCard.Location = New System.Drawing.Point(817, 1)
        Me.cmdPrintCard.Name = "cmdPrintCard"
        Me.cmdPrintCard.Size = New System.Drawing.Size(70, 27)
        Me.cmdPrintCard.TabIndex = 7
        Me.cmdPrintCard.Text = "制卡(&C)"
        Me.cmdPrintCard.UseVisualStyleBackColor = True
        '
        'cmdPrint
        '
        Me.cmdPrint.Location = New System.Drawing.Point(748, 1)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(70, 27)
        Me.cmdPrint.TabIndex = 6
        Me.cmdPrint.Text = "打印(&P)"
        Me.cmdPrint.UseVisualStyleBackColor = True
        '
        'cmdNew
        '
        Me.cmdNew.Location = New System.Drawing.Point(679, 1)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(70, 27)
        Me.cmdNew.TabIndex = 5
        Me.cmdNew.Text = "新建(&N)"
        Me.cmdNew.UseVisualStyleBackColor = True
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(816, 505)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(75, 27)
        Me.cmdClose.TabIndex = 4
        Me.cmdClose.Text = "关闭(&Q)"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(739, 505)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(75, 27)
        Me.cmdSave.TabIndex = 3
        Me.cmdSave.Text = "保存(&S)"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdDel
        '
        Me.cmdDel.Location = New System.Drawing.Point(659, 505)
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.Size = New System.Drawing.Size(75, 27)
        Me.cmdDel.TabIndex = 2
        Me.cmdDel.Text = "删除(&D)"
        Me.cmdDel.UseVisualStyleBackColor = True
        '
        'cmdLog
        '
        Me.cmdLog.Location = New System.Drawing.Point(582, 505)
        Me.cmdLog.Name = "cmdLog"
        Me.cmdLog.Size = New System.Drawing.Size(75, 27)
        Me.cmdLog.TabIndex = 1
        Me.cmdLog.Text = "操作&log"
        Me.cmdLog.UseVisualStyleBackColor = True
        '
        'ctmMSG
        '
        Me.ctmMSG.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuDel, Me.mnuPreMove})
        '
        'mnuDel
        '
        Me.mnuDel.Index = 0
        Me.mnuDel.Text = "删除"
        '
        'mnuPreMove
        '
        Me.mnuPreMove.Index = 1
        Me.mnuPreMove.Text = "提前"
        '
        'pnlSum
        '
        Me.pnlSum.Controls.Add(Me.Label18)
        Me.pnlSum.Controls.Add(Me.txtSub)
        Me.pnlSum.Controls.Add(Me.Label19)
        Me.pnlSum.Controls.Add(Me.Label17)
        Me.pnlSum.Controls.Add(Me.txtPriced)
        Me.pnlSum.Controls.Add(Me.Label2)
        Me.pnlSum.Location = New System.Drawing.Point(741, 259)
        Me.pnlSum.Name = "pnlSum"
        Me.pnlSum.Size = New System.Drawing.Size(148, 25)
        Me.pnlSum.TabIndex = 64
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label18.Location = New System.Drawing.Point(130, 6)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(17, 12)
        Me.Label18.TabIndex = 59
        Me.Label18.Text = "元"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSub
        '
        Me.txtSub.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSub.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtSub.Location = New System.Drawing.Point(56, 2)
        Me.txtSub.Name = "txtSub"
        Me.txtSub.Size = New System.Drawing.Size(74, 21)
        Me.txtSub.TabIndex = 65
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label19.Location = New System.Drawing.Point(259, 6)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(17, 12)
        Me.Label19.TabIndex = 59
        Me.Label19.Text = "元"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label17.Location = New System.Drawing.Point(154, 6)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(29, 12)
        Me.Label17.TabIndex = 59
        Me.Label17.Text = "实付"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPriced
        '
        Me.txtPriced.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPriced.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtPriced.Location = New System.Drawing.Point(185, 2)
        Me.txtPriced.Name = "txtPriced"
        Me.txtPriced.Size = New System.Drawing.Size(74, 21)
        Me.txtPriced.TabIndex = 66
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.Location = New System.Drawing.Point(9, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 59
        Me.Label2.Text = "总金额"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(1, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(31, 14)
        Me.Label3.TabIndex = 89
        Me.Label3.Text = "数量"
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(43, 13)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(56, 14)
        Me.Label20.TabIndex = 89
        Me.Label20.Text = "义齿类型"
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(307, 13)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(29, 14)
        Me.Label22.TabIndex = 89
        Me.Label22.Text = "牙色"
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(352, 13)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(29, 14)
        Me.Label23.TabIndex = 89
        Me.Label23.Text = "材料"
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(436, 13)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(54, 14)
        Me.Label24.TabIndex = 89
        Me.Label24.Text = "价格(元)"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Panel3)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.Label27)
        Me.GroupBox1.Controls.Add(Me.Label39)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(5, 236)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(578, 300)
        Me.GroupBox1.TabIndex = 90
        Me.GroupBox1.TabStop = False
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(174, 13)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(29, 14)
        Me.Label27.TabIndex = 89
        Me.Label27.Text = "牙位"
        '
        'Label39
        '
        Me.Label39.Location = New System.Drawing.Point(500, 13)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(31, 14)
        Me.Label39.TabIndex = 89
        Me.Label39.Text = "说明"
        '
        'ExCbo
        '
        Me.ExCbo.FormattingEnabled = True
        Me.ExCbo.IsLikeLeft = False
        Me.ExCbo.IsNotDropDown = False
        Me.ExCbo.Location = New System.Drawing.Point(30, 211)
        Me.ExCbo.Name = "ExCbo"
        Me.ExCbo.NullValue = ""
        Me.ExCbo.PopupGridAutoSize = False
        Me.ExCbo.ResultTextField = ""
        Me.ExCbo.ResultValueField = ""
        Me.ExCbo.RowFilterVisible = False
        Me.ExCbo.SearchFields = ""
        Me.ExCbo.SelectFields = ""
        Me.ExCbo.Size = New System.Drawing.Size(205, 20)
        Me.ExCbo.TabIndex = 4
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.dgvAnnex)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox2.Location = New System.Drawing.Point(0, 140)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(306, 80)
        Me.GroupBox2.TabIndex = 10
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "随单附件"
        '
        'dgvAnnex
        '
        Me.dgvAnnex.AccessibleDescription = "4"
        Me.dgvAnnex.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvAnnex.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAnnex.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2})
        Me.dgvAnnex.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvAnnex.Location = New System.Drawing.Point(3, 17)
        Me.dgvAnnex.Name = "dgvAnnex"
        Me.dgvAnnex.RowHeadersVisible = False
        Me.dgvAnnex.RowTemplate.Height = 23
        Me.dgvAnnex.Size = New System.Drawing.Size(300, 60)
        Me.dgvAnnex.TabIndex = 69
        '
        'Column1
        '
        Me.Column1.HeaderText = "随单附件"
        Me.Column1.Name = "Column1"
        '
        'Column2
        '
        Me.Column2.HeaderText = "数量"
        Me.Column2.Name = "Column2"
        '
        'chkTry
        '
        Me.chkTry.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkTry.Location = New System.Drawing.Point(401, 4)
        Me.chkTry.Name = "chkTry"
        Me.chkTry.Size = New System.Drawing.Size(68, 20)
        Me.chkTry.TabIndex = 20
        Me.chkTry.Text = "试戴状态"
        '
        'txtMSub
        '
        Me.txtMSub.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMSub.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtMSub.Location = New System.Drawing.Point(55, 2)
        Me.txtMSub.Name = "txtMSub"
        Me.txtMSub.ReadOnly = True
        Me.txtMSub.Size = New System.Drawing.Size(74, 21)
        Me.txtMSub.TabIndex = 65
        Me.tlpMsg.SetToolTip(Me.txtMSub, "不能在此修改")
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label14.Location = New System.Drawing.Point(7, 4)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(41, 12)
        Me.Label14.TabIndex = 59
        Me.Label14.Text = "材料费"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label31.Location = New System.Drawing.Point(130, 4)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(17, 12)
        Me.Label31.TabIndex = 59
        Me.Label31.Text = "元"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chk14
        '
        Me.chk14.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk14.Location = New System.Drawing.Point(99, 1)
        Me.chk14.Name = "chk14"
        Me.chk14.Size = New System.Drawing.Size(14, 16)
        Me.chk14.TabIndex = 133
        Me.chk14.TabStop = False
        Me.chk14.Text = "CheckBox1"
        Me.tlpMsg.SetToolTip(Me.chk14, "14缺失")
        '
        'chk11
        '
        Me.chk11.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk11.Location = New System.Drawing.Point(171, 1)
        Me.chk11.Name = "chk11"
        Me.chk11.Size = New System.Drawing.Size(14, 16)
        Me.chk11.TabIndex = 132
        Me.chk11.TabStop = False
        Me.chk11.Text = "CheckBox1"
        Me.tlpMsg.SetToolTip(Me.chk11, "11缺失")
        '
        'chk16
        '
        Me.chk16.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk16.Location = New System.Drawing.Point(51, 1)
        Me.chk16.Name = "chk16"
        Me.chk16.Size = New System.Drawing.Size(14, 16)
        Me.chk16.TabIndex = 135
        Me.chk16.TabStop = False
        Me.chk16.Text = "CheckBox1"
        Me.tlpMsg.SetToolTip(Me.chk16, "16缺失")
        '
        'chk17
        '
        Me.chk17.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk17.Location = New System.Drawing.Point(27, 1)
        Me.chk17.Name = "chk17"
        Me.chk17.Size = New System.Drawing.Size(14, 16)
        Me.chk17.TabIndex = 134
        Me.chk17.TabStop = False
        Me.chk17.Text = "CheckBox1"
        Me.tlpMsg.SetToolTip(Me.chk17, "17缺失")
        '
        'chk15
        '
        Me.chk15.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk15.Location = New System.Drawing.Point(75, 1)
        Me.chk15.Name = "chk15"
        Me.chk15.Size = New System.Drawing.Size(14, 16)
        Me.chk15.TabIndex = 129
        Me.chk15.TabStop = False
        Me.chk15.Text = "CheckBox1"
        Me.tlpMsg.SetToolTip(Me.chk15, "15缺失")
        '
        'chk18
        '
        Me.chk18.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk18.Location = New System.Drawing.Point(3, 1)
        Me.chk18.Name = "chk18"
        Me.chk18.Size = New System.Drawing.Size(14, 16)
        Me.chk18.TabIndex = 128
        Me.chk18.TabStop = False
        Me.chk18.Text = "CheckBox1"
        Me.tlpMsg.SetToolTip(Me.chk18, "18缺失")
        '
        'chk13
        '
        Me.chk13.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk13.Location = New System.Drawing.Point(123, 1)
        Me.chk13.Name = "chk13"
        Me.chk13.Size = New System.Drawing.Size(14, 16)
        Me.chk13.TabIndex = 131
        Me.chk13.TabStop = False
        Me.chk13.Text = "CheckBox1"
        Me.tlpMsg.SetToolTip(Me.chk13, "13缺失")
        '
        'chk21
        '
        Me.chk21.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk21.Location = New System.Drawing.Point(207, 1)
        Me.chk21.Name = "chk21"
        Me.chk21.Size = New System.Drawing.Size(14, 16)
        Me.chk21.TabIndex = 130
        Me.chk21.TabStop = False
        Me.chk21.Text = "CheckBox1"
        Me.tlpMsg.SetToolTip(Me.chk21, "21缺失")
        '
        'chk22
        '
        Me.chk22.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk22.Location = New System.Drawing.Point(231, 1)
        Me.chk22.Name = "chk22"
        Me.chk22.Size = New System.Drawing.Size(14, 16)
        Me.chk22.TabIndex = 141
        Me.chk22.TabStop = False
        Me.chk22.Text = "CheckBox1"
        Me.tlpMsg.SetToolTip(Me.chk22, "22缺失")
        '
        'chk23
        '
        Me.chk23.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk23.Location = New System.Drawing.Point(255, 1)
        Me.chk23.Name = "chk23"
        Me.chk23.Size = New System.Drawing.Size(14, 16)
        Me.chk23.TabIndex = 140
        Me.chk23.TabStop = False
        Me.chk23.Text = "CheckBox1"
        Me.tlpMsg.SetToolTip(Me.chk23, "23缺失")
        '
        'chk24
        '
        Me.chk24.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk24.Location = New System.Drawing.Point(279, 1)
        Me.chk24.Name = "chk24"
        Me.chk24.Size = New System.Drawing.Size(14, 16)
        Me.chk24.TabIndex = 143
        Me.chk24.TabStop = False
        Me.chk24.Text = "CheckBox1"
        Me.tlpMsg.SetToolTip(Me.chk24, "24缺失")
        '
        'chk27
        '
        Me.chk27.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk27.Location = New System.Drawing.Point(351, 1)
        Me.chk27.Name = "chk27"
        Me.chk27.Size = New System.Drawing.Size(14, 16)
        Me.chk27.TabIndex = 142
        Me.chk27.TabStop = False
        Me.chk27.Text = "CheckBox1"
        Me.tlpMsg.SetToolTip(Me.chk27, "27缺失")
        '
        'chk26
        '
        Me.chk26.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk26.Location = New System.Drawing.Point(327, 1)
        Me.chk26.Name = "chk26"
        Me.chk26.Size = New System.Drawing.Size(14, 16)
        Me.chk26.TabIndex = 137
        Me.chk26.TabStop = False
        Me.chk26.Text = "CheckBox1"
        Me.tlpMsg.SetToolTip(Me.chk26, "26缺失")
        '
        'chk28
        '
        Me.chk28.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk28.Location = New System.Drawing.Point(375, 1)
        Me.chk28.Name = "chk28"
        Me.chk28.Size = New System.Drawing.Size(14, 16)
        Me.chk28.TabIndex = 136
        Me.chk28.TabStop = False
        Me.chk28.Text = "CheckBox1"
        Me.tlpMsg.SetToolTip(Me.chk28, "28缺失")
        '
        'chk25
        '
        Me.chk25.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk25.Location = New System.Drawing.Point(303, 1)
        Me.chk25.Name = "chk25"
        Me.chk25.Size = New System.Drawing.Size(14, 16)
        Me.chk25.TabIndex = 139
        Me.chk25.TabStop = False
        Me.chk25.Text = "CheckBox1"
        Me.tlpMsg.SetToolTip(Me.chk25, "25缺失")
        '
        'chk46
        '
        Me.chk46.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk46.Location = New System.Drawing.Point(50, 57)
        Me.chk46.Name = "chk46"
        Me.chk46.Size = New System.Drawing.Size(15, 16)
        Me.chk46.TabIndex = 138
        Me.chk46.TabStop = False
        Me.chk46.Text = "CheckBox1"
        Me.tlpMsg.SetToolTip(Me.chk46, "46缺失")
        '
        'chk41
        '
        Me.chk41.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk41.Location = New System.Drawing.Point(170, 57)
        Me.chk41.Name = "chk41"
        Me.chk41.Size = New System.Drawing.Size(15, 16)
        Me.chk41.TabIndex = 117
        Me.chk41.TabStop = False
        Me.chk41.Text = "CheckBox1"
        Me.tlpMsg.SetToolTip(Me.chk41, "41缺失")
        '
        'chk44
        '
        Me.chk44.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk44.Location = New System.Drawing.Point(98, 57)
        Me.chk44.Name = "chk44"
        Me.chk44.Size = New System.Drawing.Size(15, 16)
        Me.chk44.TabIndex = 116
        Me.chk44.TabStop = False
        Me.chk44.Text = "CheckBox1"
        Me.tlpMsg.SetToolTip(Me.chk44, "44缺失")
        '
        'chk42
        '
        Me.chk42.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk42.Location = New System.Drawing.Point(146, 57)
        Me.chk42.Name = "chk42"
        Me.chk42.Size = New System.Drawing.Size(15, 16)
        Me.chk42.TabIndex = 119
        Me.chk42.TabStop = False
        Me.chk42.Text = "CheckBox1"
        Me.tlpMsg.SetToolTip(Me.chk42, "42缺失")
        '
        'chk43
        '
        Me.chk43.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk43.Location = New System.Drawing.Point(122, 57)
        Me.chk43.Name = "chk43"
        Me.chk43.Size = New System.Drawing.Size(15, 16)
        Me.chk43.TabIndex = 118
        Me.chk43.TabStop = False
        Me.chk43.Text = "CheckBox1"
        Me.tlpMsg.SetToolTip(Me.chk43, "43缺失")
        '
        'chk48
        '
        Me.chk48.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk48.Location = New System.Drawing.Point(2, 57)
        Me.chk48.Name = "chk48"
        Me.chk48.Size = New System.Drawing.Size(15, 16)
        Me.chk48.TabIndex = 113
        Me.chk48.TabStop = False
        Me.chk48.Text = "CheckBox1"
        Me.tlpMsg.SetToolTip(Me.chk48, "48缺失")
        '
        'chk45
        '
        Me.chk45.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk45.Location = New System.Drawing.Point(74, 57)
        Me.chk45.Name = "chk45"
        Me.chk45.Size = New System.Drawing.Size(15, 16)
        Me.chk45.TabIndex = 112
        Me.chk45.TabStop = False
        Me.chk45.Text = "CheckBox1"
        Me.tlpMsg.SetToolTip(Me.chk45, "45缺失")
        '
        'chk47
        '
        Me.chk47.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk47.Location = New System.Drawing.Point(26, 57)
        Me.chk47.Name = "chk47"
        Me.chk47.Size = New System.Drawing.Size(15, 16)
        Me.chk47.TabIndex = 115
        Me.chk47.TabStop = False
        Me.chk47.Text = "CheckBox1"
        Me.tlpMsg.SetToolTip(Me.chk47, "47缺失")
        '
        'chk32
        '
        Me.chk32.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk32.Location = New System.Drawing.Point(231, 57)
        Me.chk32.Name = "chk32"
        Me.chk32.Size = New System.Drawing.Size(14, 16)
        Me.chk32.TabIndex = 114
        Me.chk32.TabStop = False
        Me.chk32.Text = "CheckBox1"
        Me.tlpMsg.SetToolTip(Me.chk32, "32缺失")
        '
        'chk34
        '
        Me.chk34.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk34.Location = New System.Drawing.Point(279, 57)
        Me.chk34.Name = "chk34"
        Me.chk34.Size = New System.Drawing.Size(14, 16)
        Me.chk34.TabIndex = 127
        Me.chk34.TabStop = False
        Me.chk34.Text = "CheckBox1"
        Me.tlpMsg.SetToolTip(Me.chk34, "34缺失")
        '
        'chk31
        '
        Me.chk31.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk31.Location = New System.Drawing.Point(207, 57)
        Me.chk31.Name = "chk31"
        Me.chk31.Size = New System.Drawing.Size(14, 16)
        Me.chk31.TabIndex = 126
        Me.chk31.TabStop = False
        Me.chk31.Text = "CheckBox1"
        Me.tlpMsg.SetToolTip(Me.chk31, "31缺失")
        '
        'chk36
        '
        Me.chk36.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk36.Location = New System.Drawing.Point(327, 57)
        Me.chk36.Name = "chk36"
        Me.chk36.Size = New System.Drawing.Size(14, 16)
        Me.chk36.TabIndex = 121
        Me.chk36.TabStop = False
        Me.chk36.Text = "CheckBox1"
        Me.tlpMsg.SetToolTip(Me.chk36, "36缺失")
        '
        'chk37
        '
        Me.chk37.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk37.Location = New System.Drawing.Point(351, 57)
        Me.chk37.Name = "chk37"
        Me.chk37.Size = New System.Drawing.Size(14, 16)
        Me.chk37.TabIndex = 120
        Me.chk37.TabStop = False
        Me.chk37.Text = "CheckBox1"
        Me.tlpMsg.SetToolTip(Me.chk37, "37缺失")
        '
        'chk35
        '
        Me.chk35.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk35.Location = New System.Drawing.Point(303, 57)
        Me.chk35.Name = "chk35"
        Me.chk35.Size = New System.Drawing.Size(14, 16)
        Me.chk35.TabIndex = 123
        Me.chk35.TabStop = False
        Me.chk35.Text = "CheckBox1"
        Me.tlpMsg.SetToolTip(Me.chk35, "35缺失")
        '
        'chk38
        '
        Me.chk38.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk38.Location = New System.Drawing.Point(375, 57)
        Me.chk38.Name = "chk38"
        Me.chk38.Size = New System.Drawing.Size(14, 16)
        Me.chk38.TabIndex = 122
        Me.chk38.TabStop = False
        Me.chk38.Text = "CheckBox1"
        Me.tlpMsg.SetToolTip(Me.chk38, "38缺失")
        '
        'chk33
        '
        Me.chk33.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk33.Location = New System.Drawing.Point(255, 57)
        Me.chk33.Name = "chk33"
        Me.chk33.Size = New System.Drawing.Size(14, 16)
        Me.chk33.TabIndex = 124
        Me.chk33.TabStop = False
        Me.chk33.Text = "CheckBox1"
        Me.tlpMsg.SetToolTip(Me.chk33, "33缺失")
        '
        'chk12
        '
        Me.chk12.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk12.Location = New System.Drawing.Point(147, 1)
        Me.chk12.Name = "chk12"
        Me.chk12.Size = New System.Drawing.Size(14, 16)
        Me.chk12.TabIndex = 125
        Me.chk12.TabStop = False
        Me.chk12.Text = "CheckBox1"
        Me.tlpMsg.SetToolTip(Me.chk12, "12缺失")
        '
        'dgwReasonDetail
        '
        Me.dgwReasonDetail.AllowUserToResizeRows = False
        Me.dgwReasonDetail.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgwReasonDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgwReasonDetail.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.部门, Me.责任人, Me.工序, Me.原因, Me.DID, Me.EID, Me.PID, Me.ReasonID})
        Me.dgwReasonDetail.ContextMenuStrip = Me.ContextMenuStrip1
        Me.dgwReasonDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgwReasonDetail.Location = New System.Drawing.Point(3, 38)
        Me.dgwReasonDetail.Name = "dgwReasonDetail"
        Me.dgwReasonDetail.RowHeadersVisible = False
        Me.dgwReasonDetail.RowTemplate.Height = 23
        Me.dgwReasonDetail.Size = New System.Drawing.Size(300, 61)
        Me.dgwReasonDetail.TabIndex = 22
        Me.tlpMsg.SetToolTip(Me.dgwReasonDetail, "右键删除")
        '
        '部门
        '
        Me.部门.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.部门.HeaderText = "部门"
        Me.部门.Name = "部门"
        '
        '责任人
        '
        Me.责任人.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.责任人.HeaderText = "责任人"
        Me.责任人.Name = "责任人"
        '
        '工序
        '
        Me.工序.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.工序.HeaderText = "工序"
        Me.工序.Name = "工序"
        '
        '原因
        '
        Me.原因.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.原因.HeaderText = "原因"
        Me.原因.Name = "原因"
        '
        'DID
        '
        Me.DID.HeaderText = "DID"
        Me.DID.Name = "DID"
        Me.DID.Visible = False
        '
        'EID
        '
        Me.EID.HeaderText = "EID"
        Me.EID.Name = "EID"
        Me.EID.Visible = False
        '
        'PID
        '
        Me.PID.HeaderText = "PID"
        Me.PID.Name = "PID"
        Me.PID.Visible = False
        '
        'ReasonID
        '
        Me.ReasonID.HeaderText = "ReasonID"
        Me.ReasonID.Name = "ReasonID"
        Me.ReasonID.Visible = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiDelete})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(118, 26)
        '
        'tsmiDelete
        '
        Me.tsmiDelete.Name = "tsmiDelete"
        Me.tsmiDelete.Size = New System.Drawing.Size(117, 22)
        Me.tsmiDelete.Text = "删除(&D)"
        '
        'txtFirstAdvice
        '
        Me.txtFirstAdvice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFirstAdvice.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.txtFirstAdvice.Location = New System.Drawing.Point(3, 99)
        Me.txtFirstAdvice.Multiline = True
        Me.txtFirstAdvice.Name = "txtFirstAdvice"
        Me.txtFirstAdvice.ReadOnly = True
        Me.txtFirstAdvice.Size = New System.Drawing.Size(300, 38)
        Me.txtFirstAdvice.TabIndex = 101
        Me.tlpMsg.SetToolTip(Me.txtFirstAdvice, "质检建议")
        '
        'cboReDoKind
        '
        Me.cboReDoKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboReDoKind.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cboReDoKind.Items.AddRange(New Object() {"返修", "重做"})
        Me.cboReDoKind.Location = New System.Drawing.Point(610, 4)
        Me.cboReDoKind.Name = "cboReDoKind"
        Me.cboReDoKind.Size = New System.Drawing.Size(60, 20)
        Me.cboReDoKind.TabIndex = 16
        Me.cboReDoKind.Visible = False
        '
        'Pdoc_tiaoma
        '
        '
        'chkFree
        '
        Me.chkFree.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFree.Location = New System.Drawing.Point(343, 4)
        Me.chkFree.Name = "chkFree"
        Me.chkFree.Size = New System.Drawing.Size(46, 20)
        Me.chkFree.TabIndex = 21
        Me.chkFree.Text = "免费"
        '
        'pnlMSub
        '
        Me.pnlMSub.Controls.Add(Me.txtMSub)
        Me.pnlMSub.Controls.Add(Me.Label14)
        Me.pnlMSub.Controls.Add(Me.Label31)
        Me.pnlMSub.Location = New System.Drawing.Point(589, 259)
        Me.pnlMSub.Name = "pnlMSub"
        Me.pnlMSub.Size = New System.Drawing.Size(150, 25)
        Me.pnlMSub.TabIndex = 92
        '
        'cboTryKind
        '
        Me.cboTryKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTryKind.Enabled = False
        Me.cboTryKind.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cboTryKind.Items.AddRange(New Object() {"未试戴", "试戴中", "试戴返回"})
        Me.cboTryKind.Location = New System.Drawing.Point(470, 4)
        Me.cboTryKind.Name = "cboTryKind"
        Me.cboTryKind.Size = New System.Drawing.Size(77, 20)
        Me.cboTryKind.TabIndex = 19
        '
        'pnlReDoDP
        '
        Me.pnlReDoDP.Controls.Add(Me.txtOldDate)
        Me.pnlReDoDP.Controls.Add(Me.Label37)
        Me.pnlReDoDP.Controls.Add(Me.txtOldNum)
        Me.pnlReDoDP.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlReDoDP.Location = New System.Drawing.Point(3, 17)
        Me.pnlReDoDP.Name = "pnlReDoDP"
        Me.pnlReDoDP.Size = New System.Drawing.Size(300, 21)
        Me.pnlReDoDP.TabIndex = 100
        '
        'txtOldDate
        '
        Me.txtOldDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOldDate.Location = New System.Drawing.Point(153, 0)
        Me.txtOldDate.Name = "txtOldDate"
        Me.txtOldDate.ReadOnly = True
        Me.txtOldDate.Size = New System.Drawing.Size(142, 21)
        Me.txtOldDate.TabIndex = 102
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label37.Location = New System.Drawing.Point(6, 4)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(41, 12)
        Me.Label37.TabIndex = 101
        Me.Label37.Text = "原单号"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtOldNum
        '
        Me.txtOldNum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOldNum.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtOldNum.Location = New System.Drawing.Point(48, 0)
        Me.txtOldNum.Name = "txtOldNum"
        Me.txtOldNum.Size = New System.Drawing.Size(104, 21)
        Me.txtOldNum.TabIndex = 100
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Document = Me.pdocYDA
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'txtMCount
        '
        Me.txtMCount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCount.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtMCount.Location = New System.Drawing.Point(380, 187)
        Me.txtMCount.Name = "txtMCount"
        Me.txtMCount.Size = New System.Drawing.Size(39, 21)
        Me.txtMCount.TabIndex = 102
        '
        'lblUnit
        '
        Me.lblUnit.AutoSize = True
        Me.lblUnit.BackColor = System.Drawing.Color.Transparent
        Me.lblUnit.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblUnit.Location = New System.Drawing.Point(421, 191)
        Me.lblUnit.Name = "lblUnit"
        Me.lblUnit.Size = New System.Drawing.Size(17, 12)
        Me.lblUnit.TabIndex = 103
        Me.lblUnit.Text = "克"
        Me.lblUnit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlAllPos
        '
        Me.pnlAllPos.Controls.Add(Me.chk46)
        Me.pnlAllPos.Controls.Add(Me.chk41)
        Me.pnlAllPos.Controls.Add(Me.chk44)
        Me.pnlAllPos.Controls.Add(Me.chk42)
        Me.pnlAllPos.Controls.Add(Me.chk43)
        Me.pnlAllPos.Controls.Add(Me.chk48)
        Me.pnlAllPos.Controls.Add(Me.chk45)
        Me.pnlAllPos.Controls.Add(Me.chk47)
        Me.pnlAllPos.Controls.Add(Me.chk32)
        Me.pnlAllPos.Controls.Add(Me.chk34)
        Me.pnlAllPos.Controls.Add(Me.chk31)
        Me.pnlAllPos.Controls.Add(Me.chk36)
        Me.pnlAllPos.Controls.Add(Me.chk37)
        Me.pnlAllPos.Controls.Add(Me.chk35)
        Me.pnlAllPos.Controls.Add(Me.chk18)
        Me.pnlAllPos.Controls.Add(Me.chk38)
        Me.pnlAllPos.Controls.Add(Me.chk33)
        Me.pnlAllPos.Controls.Add(Me.chk12)
        Me.pnlAllPos.Controls.Add(Me.chk14)
        Me.pnlAllPos.Controls.Add(Me.chk11)
        Me.pnlAllPos.Controls.Add(Me.chk16)
        Me.pnlAllPos.Controls.Add(Me.chk17)
        Me.pnlAllPos.Controls.Add(Me.chk15)
        Me.pnlAllPos.Controls.Add(Me.chk13)
        Me.pnlAllPos.Controls.Add(Me.chk21)
        Me.pnlAllPos.Controls.Add(Me.chk22)
        Me.pnlAllPos.Controls.Add(Me.chk23)
        Me.pnlAllPos.Controls.Add(Me.chk24)
        Me.pnlAllPos.Controls.Add(Me.chk27)
        Me.pnlAllPos.Controls.Add(Me.chk26)
        Me.pnlAllPos.Controls.Add(Me.chk28)
        Me.pnlAllPos.Controls.Add(Me.chk25)
        Me.pnlAllPos.Controls.Add(Me.picAllTooth)
        Me.pnlAllPos.Location = New System.Drawing.Point(6, 536)
        Me.pnlAllPos.Name = "pnlAllPos"
        Me.pnlAllPos.Size = New System.Drawing.Size(392, 74)
        Me.pnlAllPos.TabIndex = 145
        '
        'picAllTooth
        '
        Me.picAllTooth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picAllTooth.Location = New System.Drawing.Point(0, 0)
        Me.picAllTooth.Name = "picAllTooth"
        Me.picAllTooth.Size = New System.Drawing.Size(392, 74)
        Me.picAllTooth.TabIndex = 144
        Me.picAllTooth.TabStop = False
        '
        'tmrTest
        '
        '
        'txtDocRemark
        '
        Me.txtDocRemark.Location = New System.Drawing.Point(582, 535)
        Me.txtDocRemark.Multiline = True
        Me.txtDocRemark.Name = "txtDocRemark"
        Me.txtDocRemark.Size = New System.Drawing.Size(309, 75)
        Me.txtDocRemark.TabIndex = 146
        '
        'txtDetailInfo
        '
        Me.txtDetailInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDetailInfo.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtDetailInfo.Location = New System.Drawing.Point(491, 187)
        Me.txtDetailInfo.Name = "txtDetailInfo"
        Me.txtDetailInfo.Size = New System.Drawing.Size(79, 21)
        Me.txtDetailInfo.TabIndex = 1
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label38.Location = New System.Drawing.Point(458, 191)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(29, 12)
        Me.Label38.TabIndex = 103
        Me.Label38.Text = "说明"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblRemind
        '
        Me.lblRemind.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRemind.Location = New System.Drawing.Point(401, 535)
        Me.lblRemind.Name = "lblRemind"
        Me.lblRemind.Size = New System.Drawing.Size(179, 75)
        Me.lblRemind.TabIndex = 147
        '
        'PdocAskAndDelay
        '
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label28.Location = New System.Drawing.Point(241, 6)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(29, 12)
        Me.Label28.TabIndex = 7
        Me.Label28.Text = "盒号"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tmrStarPic
        '
        '
        'PnlPicAll
        '
        Me.PnlPicAll.AutoScroll = True
        Me.PnlPicAll.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PnlPicAll.Controls.Add(Me.btnNext)
        Me.PnlPicAll.Controls.Add(Me.btnBefore)
        Me.PnlPicAll.Controls.Add(Me.libtime3)
        Me.PnlPicAll.Controls.Add(Me.libtime2)
        Me.PnlPicAll.Controls.Add(Me.libtime1)
        Me.PnlPicAll.Controls.Add(Me.picThree)
        Me.PnlPicAll.Controls.Add(Me.picTwo)
        Me.PnlPicAll.Controls.Add(Me.picOne)
        Me.PnlPicAll.Controls.Add(Me.picBox)
        Me.PnlPicAll.Location = New System.Drawing.Point(903, 3)
        Me.PnlPicAll.Name = "PnlPicAll"
        Me.PnlPicAll.Size = New System.Drawing.Size(444, 595)
        Me.PnlPicAll.TabIndex = 151
        Me.PnlPicAll.Visible = False
        '
        'btnNext
        '
        Me.btnNext.Enabled = False
        Me.btnNext.Location = New System.Drawing.Point(330, 556)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(75, 23)
        Me.btnNext.TabIndex = 8
        Me.btnNext.Text = "下一页"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'btnBefore
        '
        Me.btnBefore.Enabled = False
        Me.btnBefore.Location = New System.Drawing.Point(34, 556)
        Me.btnBefore.Name = "btnBefore"
        Me.btnBefore.Size = New System.Drawing.Size(75, 23)
        Me.btnBefore.TabIndex = 7
        Me.btnBefore.Text = "上一页"
        Me.btnBefore.UseVisualStyleBackColor = True
        '
        'libtime3
        '
        Me.libtime3.AutoSize = True
        Me.libtime3.Location = New System.Drawing.Point(309, 532)
        Me.libtime3.Name = "libtime3"
        Me.libtime3.Size = New System.Drawing.Size(0, 12)
        Me.libtime3.TabIndex = 6
        '
        'libtime2
        '
        Me.libtime2.AutoSize = True
        Me.libtime2.Location = New System.Drawing.Point(161, 532)
        Me.libtime2.Name = "libtime2"
        Me.libtime2.Size = New System.Drawing.Size(0, 12)
        Me.libtime2.TabIndex = 5
        '
        'libtime1
        '
        Me.libtime1.AutoSize = True
        Me.libtime1.Location = New System.Drawing.Point(13, 532)
        Me.libtime1.Name = "libtime1"
        Me.libtime1.Size = New System.Drawing.Size(0, 12)
        Me.libtime1.TabIndex = 4
        '
        'picThree
        '
        Me.picThree.Location = New System.Drawing.Point(304, 393)
        Me.picThree.Name = "picThree"
        Me.picThree.Size = New System.Drawing.Size(132, 132)
        Me.picThree.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picThree.TabIndex = 3
        Me.picThree.TabStop = False
        '
        'picTwo
        '
        Me.picTwo.Location = New System.Drawing.Point(155, 393)
        Me.picTwo.Name = "picTwo"
        Me.picTwo.Size = New System.Drawing.Size(132, 132)
        Me.picTwo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picTwo.TabIndex = 2
        Me.picTwo.TabStop = False
        '
        'picOne
        '
        Me.picOne.Location = New System.Drawing.Point(6, 393)
        Me.picOne.Name = "picOne"
        Me.picOne.Size = New System.Drawing.Size(132, 132)
        Me.picOne.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picOne.TabIndex = 1
        Me.picOne.TabStop = False
        '
        'picBox
        '
        Me.picBox.BackColor = System.Drawing.SystemColors.ControlText
        Me.picBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picBox.Location = New System.Drawing.Point(6, 1)
        Me.picBox.Name = "picBox"
        Me.picBox.Size = New System.Drawing.Size(428, 373)
        Me.picBox.TabIndex = 0
        Me.picBox.TabStop = False
        '
        'tmrSavePlace
        '
        '
        'grpBackInfo
        '
        Me.grpBackInfo.Controls.Add(Me.dgwReasonDetail)
        Me.grpBackInfo.Controls.Add(Me.txtFirstAdvice)
        Me.grpBackInfo.Controls.Add(Me.pnlReDoDP)
        Me.grpBackInfo.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpBackInfo.Location = New System.Drawing.Point(0, 0)
        Me.grpBackInfo.Name = "grpBackInfo"
        Me.grpBackInfo.Size = New System.Drawing.Size(306, 140)
        Me.grpBackInfo.TabIndex = 152
        Me.grpBackInfo.TabStop = False
        Me.grpBackInfo.Text = "返工信息"
        Me.grpBackInfo.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label8.Location = New System.Drawing.Point(583, 191)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(41, 12)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = "金属边"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboEdge
        '
        Me.cboEdge.Items.AddRange(New Object() {"舌侧金属边0.5mm", "舌侧金属边1mm", "无金属边", "360゜金属边0.5mm", "270゜金属边0.5mm", "180゜金属边：舌侧 mm，远中 mm，近中 mm", "270゜金属边：舌侧 mm，远中 mm，近中 mm", "舌侧+近远中金属边0.5mm", "360゜金属边：舌侧0.5mm，颊侧0.2mm"})
        Me.cboEdge.Location = New System.Drawing.Point(624, 187)
        Me.cboEdge.Name = "cboEdge"
        Me.cboEdge.Size = New System.Drawing.Size(260, 20)
        Me.cboEdge.TabIndex = 11
        '
        'pnlTwo
        '
        Me.pnlTwo.Controls.Add(Me.GroupBox2)
        Me.pnlTwo.Controls.Add(Me.grpBackInfo)
        Me.pnlTwo.Location = New System.Drawing.Point(585, 284)
        Me.pnlTwo.Name = "pnlTwo"
        Me.pnlTwo.Size = New System.Drawing.Size(306, 220)
        Me.pnlTwo.TabIndex = 153
        '
        'frmInputInfo
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(1352, 610)
        Me.Controls.Add(Me.cmdPrintCard)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.ExCbo)
        Me.Controls.Add(Me.cmdNew)
        Me.Controls.Add(Me.PnlPicAll)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cboEdge)
        Me.Controls.Add(Me.cmdDel)
        Me.Controls.Add(Me.cmdLog)
        Me.Controls.Add(Me.lblRemind)
        Me.Controls.Add(Me.lblUnit)
        Me.Controls.Add(Me.txtMCount)
        Me.Controls.Add(Me.txtBoxNo)
        Me.Controls.Add(Me.txtID)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.txtDocRemark)
        Me.Controls.Add(Me.txtDetailInfo)
        Me.Controls.Add(Me.Label38)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.cboTryKind)
        Me.Controls.Add(Me.chkFree)
        Me.Controls.Add(Me.pnlSum)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.cboKind)
        Me.Controls.Add(Me.cboMaterial1)
        Me.Controls.Add(Me.cboColor)
        Me.Controls.Add(Me.chkTry)
        Me.Controls.Add(Me.cboReDoKind)
        Me.Controls.Add(Me.chkReDo)
        Me.Controls.Add(Me.pnlMSub)
        Me.Controls.Add(Me.pnlPrice)
        Me.Controls.Add(Me.pnlWPos)
        Me.Controls.Add(Me.pnlAllPos)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.pnlTwo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmInputInfo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "订单信息录入"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.pnlPrice.ResumeLayout(False)
        Me.pnlPrice.PerformLayout()
        Me.pnlWPos.ResumeLayout(False)
        Me.pnlWPos.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.pnlSum.ResumeLayout(False)
        Me.pnlSum.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.dgvAnnex, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgwReasonDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.pnlMSub.ResumeLayout(False)
        Me.pnlMSub.PerformLayout()
        Me.pnlReDoDP.ResumeLayout(False)
        Me.pnlReDoDP.PerformLayout()
        Me.pnlAllPos.ResumeLayout(False)
        CType(Me.picAllTooth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlPicAll.ResumeLayout(False)
        Me.PnlPicAll.PerformLayout()
        CType(Me.picThree, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picTwo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picOne, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpBackInfo.ResumeLayout(False)
        Me.grpBackInfo.PerformLayout()
        Me.pnlTwo.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
