Partial Class frmParameter
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmParameter))
        Me.lstPar = New System.Windows.Forms.ListBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.pnlRemind = New System.Windows.Forms.Panel
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.txtEmpDay = New System.Windows.Forms.TextBox
        Me.chkEmpRemind = New System.Windows.Forms.CheckBox
        Me.txtPactdate = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.txtHealthDate = New System.Windows.Forms.TextBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.pnlWorkCount = New System.Windows.Forms.Panel
        Me.chkIsStatBridge = New System.Windows.Forms.CheckBox
        Me.GroupBox12 = New System.Windows.Forms.GroupBox
        Me.PictureBox8 = New System.Windows.Forms.PictureBox
        Me.chkAccountablitity = New System.Windows.Forms.CheckBox
        Me.chkFirst = New System.Windows.Forms.CheckBox
        Me.chkReturns = New System.Windows.Forms.CheckBox
        Me.chkUnReturns = New System.Windows.Forms.CheckBox
        Me.cboxReWorkState = New System.Windows.Forms.ComboBox
        Me.chkReWork = New System.Windows.Forms.CheckBox
        Me.PictureBox7 = New System.Windows.Forms.PictureBox
        Me.chkEmployee = New System.Windows.Forms.CheckBox
        Me.chkDepartment = New System.Windows.Forms.CheckBox
        Me.GroupBox13 = New System.Windows.Forms.GroupBox
        Me.chkPname = New System.Windows.Forms.CheckBox
        Me.chkIsShowBoxNo = New System.Windows.Forms.CheckBox
        Me.chkIsShowHName = New System.Windows.Forms.CheckBox
        Me.chkIsShowAcceptdate = New System.Windows.Forms.CheckBox
        Me.chkIsShowCustomerNo = New System.Windows.Forms.CheckBox
        Me.chkIsShowDeliverDate = New System.Windows.Forms.CheckBox
        Me.chkIsShowFinishDate = New System.Windows.Forms.CheckBox
        Me.chkIsShowOrderNo = New System.Windows.Forms.CheckBox
        Me.chkShowProcedure = New System.Windows.Forms.CheckBox
        Me.chkIsByProcedure = New System.Windows.Forms.CheckBox
        Me.pnlSendPrint = New System.Windows.Forms.Panel
        Me.cboNetOrderFormat = New System.Windows.Forms.ComboBox
        Me.Label53 = New System.Windows.Forms.Label
        Me.cboLableFormat = New System.Windows.Forms.ComboBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.cboDeliverNo = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboSureOrder = New System.Windows.Forms.ComboBox
        Me.Label52 = New System.Windows.Forms.Label
        Me.cboOuterPrint = New System.Windows.Forms.ComboBox
        Me.Label51 = New System.Windows.Forms.Label
        Me.cboInterPrint = New System.Windows.Forms.ComboBox
        Me.Label50 = New System.Windows.Forms.Label
        Me.cboSendPrint = New System.Windows.Forms.ComboBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.pnlSPro = New System.Windows.Forms.Panel
        Me.chkLetterCardLeft = New System.Windows.Forms.CheckBox
        Me.GroupBox16 = New System.Windows.Forms.GroupBox
        Me.lvSearchCol = New System.Windows.Forms.ListView
        Me.btnDownSearch = New System.Windows.Forms.Button
        Me.btnUpSearch = New System.Windows.Forms.Button
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.GroupBox15 = New System.Windows.Forms.GroupBox
        Me.rdbWD = New System.Windows.Forms.RadioButton
        Me.rdbWA = New System.Windows.Forms.RadioButton
        Me.GroupBox14 = New System.Windows.Forms.GroupBox
        Me.rdbSD = New System.Windows.Forms.RadioButton
        Me.rdbSA = New System.Windows.Forms.RadioButton
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.rdbFD = New System.Windows.Forms.RadioButton
        Me.rdbFA = New System.Windows.Forms.RadioButton
        Me.cboSOrder = New System.Windows.Forms.ComboBox
        Me.cboWOrder = New System.Windows.Forms.ComboBox
        Me.Label48 = New System.Windows.Forms.Label
        Me.Label49 = New System.Windows.Forms.Label
        Me.cboFOrder = New System.Windows.Forms.ComboBox
        Me.Label47 = New System.Windows.Forms.Label
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.txtNetOrderPrint = New System.Windows.Forms.TextBox
        Me.Label41 = New System.Windows.Forms.Label
        Me.txtDeliverPrint = New System.Windows.Forms.TextBox
        Me.txtPreport = New System.Windows.Forms.TextBox
        Me.txtPcode = New System.Windows.Forms.TextBox
        Me.txtPCardName = New System.Windows.Forms.TextBox
        Me.txtPPerName = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.cboSaveAsKind = New System.Windows.Forms.ComboBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.cboCardFormat = New System.Windows.Forms.ComboBox
        Me.cboPrintGrid = New System.Windows.Forms.ComboBox
        Me.lstSequence = New System.Windows.Forms.ListBox
        Me.ctmMsg = New System.Windows.Forms.ContextMenu
        Me.mnuUp = New System.Windows.Forms.MenuItem
        Me.mnuDown = New System.Windows.Forms.MenuItem
        Me.FactureNo = New System.Windows.Forms.MenuItem
        Me.DName = New System.Windows.Forms.MenuItem
        Me.PName = New System.Windows.Forms.MenuItem
        Me.AcceptDate = New System.Windows.Forms.MenuItem
        Me.Remark = New System.Windows.Forms.MenuItem
        Me.HName = New System.Windows.Forms.MenuItem
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.cboBalance = New System.Windows.Forms.ComboBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.pnlBooking = New System.Windows.Forms.Panel
        Me.chkNotChangeTime = New System.Windows.Forms.CheckBox
        Me.btnDown = New System.Windows.Forms.Button
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnUp = New System.Windows.Forms.Button
        Me.chkSavePName = New System.Windows.Forms.CheckBox
        Me.txtFacturePro = New System.Windows.Forms.TextBox
        Me.Label109 = New System.Windows.Forms.Label
        Me.chkSaveProceInfo = New System.Windows.Forms.CheckBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.lstEnterSeq = New System.Windows.Forms.ListBox
        Me.ctmEnterSeq = New System.Windows.Forms.ContextMenu
        Me.mnuPre = New System.Windows.Forms.MenuItem
        Me.mnuBack = New System.Windows.Forms.MenuItem
        Me.mnuDel = New System.Windows.Forms.MenuItem
        Me.mnuClear = New System.Windows.Forms.MenuItem
        Me.MenuItem30 = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.MenuItem11 = New System.Windows.Forms.MenuItem
        Me.MenuItem12 = New System.Windows.Forms.MenuItem
        Me.MenuItem13 = New System.Windows.Forms.MenuItem
        Me.MenuItem14 = New System.Windows.Forms.MenuItem
        Me.MenuItem15 = New System.Windows.Forms.MenuItem
        Me.MenuItem16 = New System.Windows.Forms.MenuItem
        Me.MenuItem17 = New System.Windows.Forms.MenuItem
        Me.MenuItem18 = New System.Windows.Forms.MenuItem
        Me.MenuItem19 = New System.Windows.Forms.MenuItem
        Me.MenuItem20 = New System.Windows.Forms.MenuItem
        Me.MenuItem21 = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MenuItem22 = New System.Windows.Forms.MenuItem
        Me.MenuItem23 = New System.Windows.Forms.MenuItem
        Me.MenuItem25 = New System.Windows.Forms.MenuItem
        Me.MenuItem24 = New System.Windows.Forms.MenuItem
        Me.MenuItem26 = New System.Windows.Forms.MenuItem
        Me.MenuItem31 = New System.Windows.Forms.MenuItem
        Me.MenuItem27 = New System.Windows.Forms.MenuItem
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.chkInnerRedo = New System.Windows.Forms.CheckBox
        Me.chkModify = New System.Windows.Forms.CheckBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.txtprintcard = New System.Windows.Forms.TextBox
        Me.Label43 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.txtprintform = New System.Windows.Forms.TextBox
        Me.Label42 = New System.Windows.Forms.Label
        Me.chkprintcard = New System.Windows.Forms.CheckBox
        Me.chkprintcode = New System.Windows.Forms.CheckBox
        Me.chkprintform = New System.Windows.Forms.CheckBox
        Me.radPrint = New System.Windows.Forms.RadioButton
        Me.radPer = New System.Windows.Forms.RadioButton
        Me.pnlBarPos = New System.Windows.Forms.Panel
        Me.txtBarPrinter = New System.Windows.Forms.TextBox
        Me.Label62 = New System.Windows.Forms.Label
        Me.chkPrintBar = New System.Windows.Forms.CheckBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.txtprintcode = New System.Windows.Forms.TextBox
        Me.Label44 = New System.Windows.Forms.Label
        Me.txtDate = New System.Windows.Forms.TextBox
        Me.cboBookingNO = New System.Windows.Forms.ComboBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.cboHour = New System.Windows.Forms.ComboBox
        Me.cboMin = New System.Windows.Forms.ComboBox
        Me.chkTryInput = New System.Windows.Forms.CheckBox
        Me.pnlInput = New System.Windows.Forms.Panel
        Me.chkMenuBarAutoHide = New System.Windows.Forms.CheckBox
        Me.cboInputKind = New System.Windows.Forms.ComboBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.cboInput = New System.Windows.Forms.ComboBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.txt14 = New System.Windows.Forms.TextBox
        Me.txt1 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txt2 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txt3 = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txt5 = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txt6 = New System.Windows.Forms.TextBox
        Me.txt4 = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.txt9 = New System.Windows.Forms.TextBox
        Me.txt12 = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txt11 = New System.Windows.Forms.TextBox
        Me.txt7 = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txt10 = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.txt8 = New System.Windows.Forms.TextBox
        Me.txt15 = New System.Windows.Forms.TextBox
        Me.txt13 = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.tlpMsg = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.pnlRemind.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.pnlWorkCount.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox13.SuspendLayout()
        Me.pnlSendPrint.SuspendLayout()
        Me.pnlSPro.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.pnlBooking.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlBarPos.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.pnlInput.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstPar
        '
        Me.lstPar.ItemHeight = 12
        Me.lstPar.Items.AddRange(New Object() {"系统提醒", "订单录入", "输入法", "订单统计", "工作量计算", "单据打印设置"})
        Me.lstPar.Location = New System.Drawing.Point(5, 15)
        Me.lstPar.Name = "lstPar"
        Me.lstPar.Size = New System.Drawing.Size(126, 412)
        Me.lstPar.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lstPar)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(136, 431)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "参数种类"
        '
        'pnlRemind
        '
        Me.pnlRemind.Controls.Add(Me.GroupBox4)
        Me.pnlRemind.Location = New System.Drawing.Point(9, 15)
        Me.pnlRemind.Name = "pnlRemind"
        Me.pnlRemind.Size = New System.Drawing.Size(457, 391)
        Me.pnlRemind.TabIndex = 2
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label31)
        Me.GroupBox4.Controls.Add(Me.Label32)
        Me.GroupBox4.Controls.Add(Me.txtEmpDay)
        Me.GroupBox4.Controls.Add(Me.chkEmpRemind)
        Me.GroupBox4.Controls.Add(Me.txtPactdate)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.Label38)
        Me.GroupBox4.Controls.Add(Me.Label39)
        Me.GroupBox4.Controls.Add(Me.txtHealthDate)
        Me.GroupBox4.Controls.Add(Me.Label40)
        Me.GroupBox4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox4.Location = New System.Drawing.Point(6, 99)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(443, 177)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "员工提醒"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(289, 23)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(53, 12)
        Me.Label31.TabIndex = 2
        Me.Label31.Text = "天提醒。"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(154, 23)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(89, 12)
        Me.Label32.TabIndex = 2
        Me.Label32.Text = "试用期到期提前"
        '
        'txtEmpDay
        '
        Me.txtEmpDay.Enabled = False
        Me.txtEmpDay.Location = New System.Drawing.Point(250, 19)
        Me.txtEmpDay.Name = "txtEmpDay"
        Me.txtEmpDay.Size = New System.Drawing.Size(36, 21)
        Me.txtEmpDay.TabIndex = 1
        '
        'chkEmpRemind
        '
        Me.chkEmpRemind.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkEmpRemind.Location = New System.Drawing.Point(14, 27)
        Me.chkEmpRemind.Name = "chkEmpRemind"
        Me.chkEmpRemind.Size = New System.Drawing.Size(110, 25)
        Me.chkEmpRemind.TabIndex = 0
        Me.chkEmpRemind.Text = "系统开启时提醒"
        '
        'txtPactdate
        '
        Me.txtPactdate.Enabled = False
        Me.txtPactdate.Location = New System.Drawing.Point(250, 47)
        Me.txtPactdate.Name = "txtPactdate"
        Me.txtPactdate.Size = New System.Drawing.Size(36, 21)
        Me.txtPactdate.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(154, 51)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(77, 12)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "合同到期提前"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(289, 51)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(53, 12)
        Me.Label38.TabIndex = 2
        Me.Label38.Text = "天提醒。"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(154, 78)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(89, 12)
        Me.Label39.TabIndex = 2
        Me.Label39.Text = "健康证到期提前"
        '
        'txtHealthDate
        '
        Me.txtHealthDate.Enabled = False
        Me.txtHealthDate.Location = New System.Drawing.Point(250, 74)
        Me.txtHealthDate.Name = "txtHealthDate"
        Me.txtHealthDate.Size = New System.Drawing.Size(36, 21)
        Me.txtHealthDate.TabIndex = 1
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(289, 78)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(53, 12)
        Me.Label40.TabIndex = 2
        Me.Label40.Text = "天提醒。"
        '
        'cmdClose
        '
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdClose.Location = New System.Drawing.Point(538, 445)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(74, 24)
        Me.cmdClose.TabIndex = 3
        Me.cmdClose.Text = "关闭(&C)"
        '
        'cmdSave
        '
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSave.Location = New System.Drawing.Point(436, 445)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(74, 24)
        Me.cmdSave.TabIndex = 3
        Me.cmdSave.Text = "保存(&S)"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.pnlSPro)
        Me.GroupBox2.Controls.Add(Me.pnlWorkCount)
        Me.GroupBox2.Controls.Add(Me.pnlSendPrint)
        Me.GroupBox2.Controls.Add(Me.pnlRemind)
        Me.GroupBox2.Controls.Add(Me.pnlBooking)
        Me.GroupBox2.Controls.Add(Me.pnlInput)
        Me.GroupBox2.Location = New System.Drawing.Point(149, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(483, 431)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "参数设置"
        '
        'pnlWorkCount
        '
        Me.pnlWorkCount.Controls.Add(Me.chkIsStatBridge)
        Me.pnlWorkCount.Controls.Add(Me.GroupBox12)
        Me.pnlWorkCount.Controls.Add(Me.GroupBox13)
        Me.pnlWorkCount.Controls.Add(Me.chkShowProcedure)
        Me.pnlWorkCount.Controls.Add(Me.chkIsByProcedure)
        Me.pnlWorkCount.Location = New System.Drawing.Point(3, 17)
        Me.pnlWorkCount.Name = "pnlWorkCount"
        Me.pnlWorkCount.Size = New System.Drawing.Size(472, 391)
        Me.pnlWorkCount.TabIndex = 14
        '
        'chkIsStatBridge
        '
        Me.chkIsStatBridge.Location = New System.Drawing.Point(308, 298)
        Me.chkIsStatBridge.Name = "chkIsStatBridge"
        Me.chkIsStatBridge.Size = New System.Drawing.Size(104, 20)
        Me.chkIsStatBridge.TabIndex = 93
        Me.chkIsStatBridge.Text = "计算桥体连接"
        Me.chkIsStatBridge.Visible = False
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.PictureBox8)
        Me.GroupBox12.Controls.Add(Me.chkAccountablitity)
        Me.GroupBox12.Controls.Add(Me.chkFirst)
        Me.GroupBox12.Controls.Add(Me.chkReturns)
        Me.GroupBox12.Controls.Add(Me.chkUnReturns)
        Me.GroupBox12.Controls.Add(Me.cboxReWorkState)
        Me.GroupBox12.Controls.Add(Me.chkReWork)
        Me.GroupBox12.Controls.Add(Me.PictureBox7)
        Me.GroupBox12.Controls.Add(Me.chkEmployee)
        Me.GroupBox12.Controls.Add(Me.chkDepartment)
        Me.GroupBox12.Location = New System.Drawing.Point(43, 63)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(228, 230)
        Me.GroupBox12.TabIndex = 86
        Me.GroupBox12.TabStop = False
        '
        'PictureBox8
        '
        Me.PictureBox8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox8.Location = New System.Drawing.Point(6, 127)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(216, 4)
        Me.PictureBox8.TabIndex = 88
        Me.PictureBox8.TabStop = False
        '
        'chkAccountablitity
        '
        Me.chkAccountablitity.Enabled = False
        Me.chkAccountablitity.Location = New System.Drawing.Point(103, 95)
        Me.chkAccountablitity.Name = "chkAccountablitity"
        Me.chkAccountablitity.Size = New System.Drawing.Size(62, 19)
        Me.chkAccountablitity.TabIndex = 71
        Me.chkAccountablitity.Text = "责任人"
        '
        'chkFirst
        '
        Me.chkFirst.Location = New System.Drawing.Point(103, 63)
        Me.chkFirst.Name = "chkFirst"
        Me.chkFirst.Size = New System.Drawing.Size(74, 24)
        Me.chkFirst.TabIndex = 40
        Me.chkFirst.Text = "首次加工"
        '
        'chkReturns
        '
        Me.chkReturns.Location = New System.Drawing.Point(32, 135)
        Me.chkReturns.Name = "chkReturns"
        Me.chkReturns.Size = New System.Drawing.Size(64, 24)
        Me.chkReturns.TabIndex = 42
        Me.chkReturns.Text = "退货"
        '
        'chkUnReturns
        '
        Me.chkUnReturns.Location = New System.Drawing.Point(103, 135)
        Me.chkUnReturns.Name = "chkUnReturns"
        Me.chkUnReturns.Size = New System.Drawing.Size(64, 24)
        Me.chkUnReturns.TabIndex = 43
        Me.chkUnReturns.Text = "无退货"
        '
        'cboxReWorkState
        '
        Me.cboxReWorkState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboxReWorkState.Enabled = False
        Me.cboxReWorkState.Items.AddRange(New Object() {"全部", "返修", "重做"})
        Me.cboxReWorkState.Location = New System.Drawing.Point(30, 95)
        Me.cboxReWorkState.Name = "cboxReWorkState"
        Me.cboxReWorkState.Size = New System.Drawing.Size(56, 20)
        Me.cboxReWorkState.TabIndex = 44
        '
        'chkReWork
        '
        Me.chkReWork.Location = New System.Drawing.Point(32, 63)
        Me.chkReWork.Name = "chkReWork"
        Me.chkReWork.Size = New System.Drawing.Size(48, 24)
        Me.chkReWork.TabIndex = 41
        Me.chkReWork.Text = "返工"
        '
        'PictureBox7
        '
        Me.PictureBox7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox7.Location = New System.Drawing.Point(6, 48)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(216, 4)
        Me.PictureBox7.TabIndex = 89
        Me.PictureBox7.TabStop = False
        '
        'chkEmployee
        '
        Me.chkEmployee.Location = New System.Drawing.Point(33, 16)
        Me.chkEmployee.Name = "chkEmployee"
        Me.chkEmployee.Size = New System.Drawing.Size(48, 24)
        Me.chkEmployee.TabIndex = 3
        Me.chkEmployee.Text = "员工"
        '
        'chkDepartment
        '
        Me.chkDepartment.Location = New System.Drawing.Point(104, 16)
        Me.chkDepartment.Name = "chkDepartment"
        Me.chkDepartment.Size = New System.Drawing.Size(48, 24)
        Me.chkDepartment.TabIndex = 4
        Me.chkDepartment.Text = "部门"
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.chkPname)
        Me.GroupBox13.Controls.Add(Me.chkIsShowBoxNo)
        Me.GroupBox13.Controls.Add(Me.chkIsShowHName)
        Me.GroupBox13.Controls.Add(Me.chkIsShowAcceptdate)
        Me.GroupBox13.Controls.Add(Me.chkIsShowCustomerNo)
        Me.GroupBox13.Controls.Add(Me.chkIsShowDeliverDate)
        Me.GroupBox13.Controls.Add(Me.chkIsShowFinishDate)
        Me.GroupBox13.Controls.Add(Me.chkIsShowOrderNo)
        Me.GroupBox13.Location = New System.Drawing.Point(275, 63)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(133, 229)
        Me.GroupBox13.TabIndex = 85
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "明细显示条目"
        '
        'chkPname
        '
        Me.chkPname.Location = New System.Drawing.Point(11, 72)
        Me.chkPname.Name = "chkPname"
        Me.chkPname.Size = New System.Drawing.Size(68, 19)
        Me.chkPname.TabIndex = 95
        Me.chkPname.Text = "患者"
        '
        'chkIsShowBoxNo
        '
        Me.chkIsShowBoxNo.Location = New System.Drawing.Point(11, 98)
        Me.chkIsShowBoxNo.Name = "chkIsShowBoxNo"
        Me.chkIsShowBoxNo.Size = New System.Drawing.Size(68, 19)
        Me.chkIsShowBoxNo.TabIndex = 94
        Me.chkIsShowBoxNo.Text = "盒号"
        '
        'chkIsShowHName
        '
        Me.chkIsShowHName.Location = New System.Drawing.Point(11, 47)
        Me.chkIsShowHName.Name = "chkIsShowHName"
        Me.chkIsShowHName.Size = New System.Drawing.Size(102, 18)
        Me.chkIsShowHName.TabIndex = 66
        Me.chkIsShowHName.Text = "医院名称"
        '
        'chkIsShowAcceptdate
        '
        Me.chkIsShowAcceptdate.Location = New System.Drawing.Point(11, 124)
        Me.chkIsShowAcceptdate.Name = "chkIsShowAcceptdate"
        Me.chkIsShowAcceptdate.Size = New System.Drawing.Size(102, 18)
        Me.chkIsShowAcceptdate.TabIndex = 65
        Me.chkIsShowAcceptdate.Text = "收模时间"
        '
        'chkIsShowCustomerNo
        '
        Me.chkIsShowCustomerNo.Location = New System.Drawing.Point(11, 174)
        Me.chkIsShowCustomerNo.Name = "chkIsShowCustomerNo"
        Me.chkIsShowCustomerNo.Size = New System.Drawing.Size(102, 18)
        Me.chkIsShowCustomerNo.TabIndex = 64
        Me.chkIsShowCustomerNo.Text = "客户单号"
        '
        'chkIsShowDeliverDate
        '
        Me.chkIsShowDeliverDate.Location = New System.Drawing.Point(11, 199)
        Me.chkIsShowDeliverDate.Name = "chkIsShowDeliverDate"
        Me.chkIsShowDeliverDate.Size = New System.Drawing.Size(102, 18)
        Me.chkIsShowDeliverDate.TabIndex = 63
        Me.chkIsShowDeliverDate.Text = "计划交货时间"
        '
        'chkIsShowFinishDate
        '
        Me.chkIsShowFinishDate.Location = New System.Drawing.Point(11, 149)
        Me.chkIsShowFinishDate.Name = "chkIsShowFinishDate"
        Me.chkIsShowFinishDate.Size = New System.Drawing.Size(102, 18)
        Me.chkIsShowFinishDate.TabIndex = 62
        Me.chkIsShowFinishDate.Text = "制作完成时间"
        '
        'chkIsShowOrderNo
        '
        Me.chkIsShowOrderNo.Checked = True
        Me.chkIsShowOrderNo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIsShowOrderNo.Location = New System.Drawing.Point(11, 22)
        Me.chkIsShowOrderNo.Name = "chkIsShowOrderNo"
        Me.chkIsShowOrderNo.Size = New System.Drawing.Size(102, 18)
        Me.chkIsShowOrderNo.TabIndex = 61
        Me.chkIsShowOrderNo.Text = "订单号"
        Me.chkIsShowOrderNo.Visible = False
        '
        'chkShowProcedure
        '
        Me.chkShowProcedure.Location = New System.Drawing.Point(31, 299)
        Me.chkShowProcedure.Name = "chkShowProcedure"
        Me.chkShowProcedure.Size = New System.Drawing.Size(77, 24)
        Me.chkShowProcedure.TabIndex = 48
        Me.chkShowProcedure.Text = "显示工序"
        Me.chkShowProcedure.Visible = False
        '
        'chkIsByProcedure
        '
        Me.chkIsByProcedure.Location = New System.Drawing.Point(52, 315)
        Me.chkIsByProcedure.Name = "chkIsByProcedure"
        Me.chkIsByProcedure.Size = New System.Drawing.Size(62, 24)
        Me.chkIsByProcedure.TabIndex = 46
        Me.chkIsByProcedure.Text = "按工序"
        Me.chkIsByProcedure.Visible = False
        '
        'pnlSendPrint
        '
        Me.pnlSendPrint.Controls.Add(Me.cboNetOrderFormat)
        Me.pnlSendPrint.Controls.Add(Me.Label53)
        Me.pnlSendPrint.Controls.Add(Me.cboLableFormat)
        Me.pnlSendPrint.Controls.Add(Me.Label33)
        Me.pnlSendPrint.Controls.Add(Me.cboDeliverNo)
        Me.pnlSendPrint.Controls.Add(Me.Label1)
        Me.pnlSendPrint.Controls.Add(Me.cboSureOrder)
        Me.pnlSendPrint.Controls.Add(Me.Label52)
        Me.pnlSendPrint.Controls.Add(Me.cboOuterPrint)
        Me.pnlSendPrint.Controls.Add(Me.Label51)
        Me.pnlSendPrint.Controls.Add(Me.cboInterPrint)
        Me.pnlSendPrint.Controls.Add(Me.Label50)
        Me.pnlSendPrint.Controls.Add(Me.cboSendPrint)
        Me.pnlSendPrint.Controls.Add(Me.Label26)
        Me.pnlSendPrint.Location = New System.Drawing.Point(3, 11)
        Me.pnlSendPrint.Name = "pnlSendPrint"
        Me.pnlSendPrint.Size = New System.Drawing.Size(469, 390)
        Me.pnlSendPrint.TabIndex = 21
        '
        'cboNetOrderFormat
        '
        Me.cboNetOrderFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNetOrderFormat.FormattingEnabled = True
        Me.cboNetOrderFormat.Location = New System.Drawing.Point(125, 218)
        Me.cboNetOrderFormat.Name = "cboNetOrderFormat"
        Me.cboNetOrderFormat.Size = New System.Drawing.Size(121, 20)
        Me.cboNetOrderFormat.TabIndex = 13
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(23, 220)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(101, 12)
        Me.Label53.TabIndex = 12
        Me.Label53.Text = "网络单指定格式："
        '
        'cboLableFormat
        '
        Me.cboLableFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLableFormat.FormattingEnabled = True
        Me.cboLableFormat.Location = New System.Drawing.Point(124, 185)
        Me.cboLableFormat.Name = "cboLableFormat"
        Me.cboLableFormat.Size = New System.Drawing.Size(121, 20)
        Me.cboLableFormat.TabIndex = 11
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(35, 188)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(89, 12)
        Me.Label33.TabIndex = 10
        Me.Label33.Text = "标签指定格式："
        '
        'cboDeliverNo
        '
        Me.cboDeliverNo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDeliverNo.FormattingEnabled = True
        Me.cboDeliverNo.Location = New System.Drawing.Point(124, 152)
        Me.cboDeliverNo.Name = "cboDeliverNo"
        Me.cboDeliverNo.Size = New System.Drawing.Size(121, 20)
        Me.cboDeliverNo.TabIndex = 9
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(23, 157)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(101, 12)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "快递单指定格式："
        '
        'cboSureOrder
        '
        Me.cboSureOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSureOrder.FormattingEnabled = True
        Me.cboSureOrder.Location = New System.Drawing.Point(125, 119)
        Me.cboSureOrder.Name = "cboSureOrder"
        Me.cboSureOrder.Size = New System.Drawing.Size(121, 20)
        Me.cboSureOrder.TabIndex = 7
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(23, 124)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(101, 12)
        Me.Label52.TabIndex = 6
        Me.Label52.Text = "确认单指定格式："
        '
        'cboOuterPrint
        '
        Me.cboOuterPrint.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOuterPrint.FormattingEnabled = True
        Me.cboOuterPrint.Location = New System.Drawing.Point(125, 86)
        Me.cboOuterPrint.Name = "cboOuterPrint"
        Me.cboOuterPrint.Size = New System.Drawing.Size(121, 20)
        Me.cboOuterPrint.TabIndex = 5
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(23, 91)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(101, 12)
        Me.Label51.TabIndex = 4
        Me.Label51.Text = "外返单指定格式："
        '
        'cboInterPrint
        '
        Me.cboInterPrint.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboInterPrint.FormattingEnabled = True
        Me.cboInterPrint.Location = New System.Drawing.Point(125, 53)
        Me.cboInterPrint.Name = "cboInterPrint"
        Me.cboInterPrint.Size = New System.Drawing.Size(121, 20)
        Me.cboInterPrint.TabIndex = 3
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(23, 58)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(101, 12)
        Me.Label50.TabIndex = 2
        Me.Label50.Text = "内返单指定格式："
        '
        'cboSendPrint
        '
        Me.cboSendPrint.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSendPrint.FormattingEnabled = True
        Me.cboSendPrint.Location = New System.Drawing.Point(125, 20)
        Me.cboSendPrint.Name = "cboSendPrint"
        Me.cboSendPrint.Size = New System.Drawing.Size(121, 20)
        Me.cboSendPrint.TabIndex = 1
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(23, 25)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(101, 12)
        Me.Label26.TabIndex = 0
        Me.Label26.Text = "发货单指定格式："
        '
        'pnlSPro
        '
        Me.pnlSPro.Controls.Add(Me.chkLetterCardLeft)
        Me.pnlSPro.Controls.Add(Me.GroupBox16)
        Me.pnlSPro.Controls.Add(Me.GroupBox10)
        Me.pnlSPro.Controls.Add(Me.GroupBox9)
        Me.pnlSPro.Controls.Add(Me.cboSaveAsKind)
        Me.pnlSPro.Controls.Add(Me.Label37)
        Me.pnlSPro.Controls.Add(Me.cboCardFormat)
        Me.pnlSPro.Controls.Add(Me.cboPrintGrid)
        Me.pnlSPro.Controls.Add(Me.lstSequence)
        Me.pnlSPro.Controls.Add(Me.Label27)
        Me.pnlSPro.Controls.Add(Me.Label28)
        Me.pnlSPro.Controls.Add(Me.cboBalance)
        Me.pnlSPro.Controls.Add(Me.Label30)
        Me.pnlSPro.Controls.Add(Me.Label36)
        Me.pnlSPro.Location = New System.Drawing.Point(3, 12)
        Me.pnlSPro.Name = "pnlSPro"
        Me.pnlSPro.Size = New System.Drawing.Size(472, 413)
        Me.pnlSPro.TabIndex = 2
        '
        'chkLetterCardLeft
        '
        Me.chkLetterCardLeft.AutoSize = True
        Me.chkLetterCardLeft.Location = New System.Drawing.Point(125, 6)
        Me.chkLetterCardLeft.Name = "chkLetterCardLeft"
        Me.chkLetterCardLeft.Size = New System.Drawing.Size(84, 16)
        Me.chkLetterCardLeft.TabIndex = 17
        Me.chkLetterCardLeft.Text = "副卡在右侧"
        Me.chkLetterCardLeft.UseVisualStyleBackColor = True
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.lvSearchCol)
        Me.GroupBox16.Controls.Add(Me.btnDownSearch)
        Me.GroupBox16.Controls.Add(Me.btnUpSearch)
        Me.GroupBox16.Location = New System.Drawing.Point(302, 1)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(160, 408)
        Me.GroupBox16.TabIndex = 16
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "列显示设置"
        '
        'lvSearchCol
        '
        Me.lvSearchCol.CheckBoxes = True
        Me.lvSearchCol.Location = New System.Drawing.Point(6, 13)
        Me.lvSearchCol.Name = "lvSearchCol"
        Me.lvSearchCol.Size = New System.Drawing.Size(150, 362)
        Me.lvSearchCol.TabIndex = 15
        Me.lvSearchCol.UseCompatibleStateImageBehavior = False
        Me.lvSearchCol.View = System.Windows.Forms.View.List
        '
        'btnDownSearch
        '
        Me.btnDownSearch.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnDownSearch.Location = New System.Drawing.Point(106, 381)
        Me.btnDownSearch.Name = "btnDownSearch"
        Me.btnDownSearch.Size = New System.Drawing.Size(23, 20)
        Me.btnDownSearch.TabIndex = 13
        Me.btnDownSearch.Text = "∨"
        '
        'btnUpSearch
        '
        Me.btnUpSearch.Location = New System.Drawing.Point(36, 381)
        Me.btnUpSearch.Name = "btnUpSearch"
        Me.btnUpSearch.Size = New System.Drawing.Size(23, 20)
        Me.btnUpSearch.TabIndex = 12
        Me.btnUpSearch.Text = "∧"
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.GroupBox15)
        Me.GroupBox10.Controls.Add(Me.GroupBox14)
        Me.GroupBox10.Controls.Add(Me.GroupBox11)
        Me.GroupBox10.Controls.Add(Me.cboSOrder)
        Me.GroupBox10.Controls.Add(Me.cboWOrder)
        Me.GroupBox10.Controls.Add(Me.Label48)
        Me.GroupBox10.Controls.Add(Me.Label49)
        Me.GroupBox10.Controls.Add(Me.cboFOrder)
        Me.GroupBox10.Controls.Add(Me.Label47)
        Me.GroupBox10.Location = New System.Drawing.Point(0, 261)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(300, 148)
        Me.GroupBox10.TabIndex = 11
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "统计排序设置"
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.rdbWD)
        Me.GroupBox15.Controls.Add(Me.rdbWA)
        Me.GroupBox15.Location = New System.Drawing.Point(167, 100)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(114, 36)
        Me.GroupBox15.TabIndex = 14
        Me.GroupBox15.TabStop = False
        '
        'rdbWD
        '
        Me.rdbWD.AutoSize = True
        Me.rdbWD.Location = New System.Drawing.Point(60, 11)
        Me.rdbWD.Name = "rdbWD"
        Me.rdbWD.Size = New System.Drawing.Size(47, 16)
        Me.rdbWD.TabIndex = 3
        Me.rdbWD.TabStop = True
        Me.rdbWD.Text = "降序"
        Me.rdbWD.UseVisualStyleBackColor = True
        '
        'rdbWA
        '
        Me.rdbWA.AutoSize = True
        Me.rdbWA.Location = New System.Drawing.Point(12, 11)
        Me.rdbWA.Name = "rdbWA"
        Me.rdbWA.Size = New System.Drawing.Size(47, 16)
        Me.rdbWA.TabIndex = 2
        Me.rdbWA.TabStop = True
        Me.rdbWA.Text = "升序"
        Me.rdbWA.UseVisualStyleBackColor = True
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.rdbSD)
        Me.GroupBox14.Controls.Add(Me.rdbSA)
        Me.GroupBox14.Location = New System.Drawing.Point(167, 58)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(114, 36)
        Me.GroupBox14.TabIndex = 13
        Me.GroupBox14.TabStop = False
        '
        'rdbSD
        '
        Me.rdbSD.AutoSize = True
        Me.rdbSD.Location = New System.Drawing.Point(60, 11)
        Me.rdbSD.Name = "rdbSD"
        Me.rdbSD.Size = New System.Drawing.Size(47, 16)
        Me.rdbSD.TabIndex = 3
        Me.rdbSD.TabStop = True
        Me.rdbSD.Text = "降序"
        Me.rdbSD.UseVisualStyleBackColor = True
        '
        'rdbSA
        '
        Me.rdbSA.AutoSize = True
        Me.rdbSA.Location = New System.Drawing.Point(12, 11)
        Me.rdbSA.Name = "rdbSA"
        Me.rdbSA.Size = New System.Drawing.Size(47, 16)
        Me.rdbSA.TabIndex = 2
        Me.rdbSA.TabStop = True
        Me.rdbSA.Text = "升序"
        Me.rdbSA.UseVisualStyleBackColor = True
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.rdbFD)
        Me.GroupBox11.Controls.Add(Me.rdbFA)
        Me.GroupBox11.Location = New System.Drawing.Point(167, 18)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(114, 36)
        Me.GroupBox11.TabIndex = 12
        Me.GroupBox11.TabStop = False
        '
        'rdbFD
        '
        Me.rdbFD.AutoSize = True
        Me.rdbFD.Location = New System.Drawing.Point(60, 12)
        Me.rdbFD.Name = "rdbFD"
        Me.rdbFD.Size = New System.Drawing.Size(47, 16)
        Me.rdbFD.TabIndex = 3
        Me.rdbFD.TabStop = True
        Me.rdbFD.Text = "降序"
        Me.rdbFD.UseVisualStyleBackColor = True
        '
        'rdbFA
        '
        Me.rdbFA.AutoSize = True
        Me.rdbFA.Location = New System.Drawing.Point(12, 12)
        Me.rdbFA.Name = "rdbFA"
        Me.rdbFA.Size = New System.Drawing.Size(47, 16)
        Me.rdbFA.TabIndex = 2
        Me.rdbFA.TabStop = True
        Me.rdbFA.Text = "升序"
        Me.rdbFA.UseVisualStyleBackColor = True
        '
        'cboSOrder
        '
        Me.cboSOrder.FormattingEnabled = True
        Me.cboSOrder.Location = New System.Drawing.Point(41, 69)
        Me.cboSOrder.Name = "cboSOrder"
        Me.cboSOrder.Size = New System.Drawing.Size(121, 20)
        Me.cboSOrder.TabIndex = 5
        Me.tlpMsg.SetToolTip(Me.cboSOrder, "排序字段必须出现在列显示中")
        '
        'cboWOrder
        '
        Me.cboWOrder.FormattingEnabled = True
        Me.cboWOrder.Location = New System.Drawing.Point(41, 111)
        Me.cboWOrder.Name = "cboWOrder"
        Me.cboWOrder.Size = New System.Drawing.Size(121, 20)
        Me.cboWOrder.TabIndex = 9
        Me.tlpMsg.SetToolTip(Me.cboWOrder, "排序字段必须出现在列显示中")
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(31, 54)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(53, 12)
        Me.Label48.TabIndex = 4
        Me.Label48.Text = "第二排序"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(31, 96)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(53, 12)
        Me.Label49.TabIndex = 8
        Me.Label49.Text = "第三排序"
        '
        'cboFOrder
        '
        Me.cboFOrder.FormattingEnabled = True
        Me.cboFOrder.Location = New System.Drawing.Point(41, 29)
        Me.cboFOrder.Name = "cboFOrder"
        Me.cboFOrder.Size = New System.Drawing.Size(121, 20)
        Me.cboFOrder.TabIndex = 1
        Me.tlpMsg.SetToolTip(Me.cboFOrder, "排序字段必须出现在列显示中")
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(31, 14)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(53, 12)
        Me.Label47.TabIndex = 0
        Me.Label47.Text = "第一排序"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.txtNetOrderPrint)
        Me.GroupBox9.Controls.Add(Me.Label41)
        Me.GroupBox9.Controls.Add(Me.txtDeliverPrint)
        Me.GroupBox9.Controls.Add(Me.txtPreport)
        Me.GroupBox9.Controls.Add(Me.txtPcode)
        Me.GroupBox9.Controls.Add(Me.txtPCardName)
        Me.GroupBox9.Controls.Add(Me.txtPPerName)
        Me.GroupBox9.Controls.Add(Me.Label2)
        Me.GroupBox9.Controls.Add(Me.Label46)
        Me.GroupBox9.Controls.Add(Me.Label45)
        Me.GroupBox9.Controls.Add(Me.Label35)
        Me.GroupBox9.Controls.Add(Me.Label34)
        Me.GroupBox9.Location = New System.Drawing.Point(0, 80)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(298, 180)
        Me.GroupBox9.TabIndex = 10
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "打印机设置"
        '
        'txtNetOrderPrint
        '
        Me.txtNetOrderPrint.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNetOrderPrint.Location = New System.Drawing.Point(77, 150)
        Me.txtNetOrderPrint.Name = "txtNetOrderPrint"
        Me.txtNetOrderPrint.Size = New System.Drawing.Size(218, 21)
        Me.txtNetOrderPrint.TabIndex = 14
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(0, 152)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(77, 12)
        Me.Label41.TabIndex = 13
        Me.Label41.Text = "网络单打印机"
        '
        'txtDeliverPrint
        '
        Me.txtDeliverPrint.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDeliverPrint.Location = New System.Drawing.Point(77, 123)
        Me.txtDeliverPrint.Name = "txtDeliverPrint"
        Me.txtDeliverPrint.Size = New System.Drawing.Size(218, 21)
        Me.txtDeliverPrint.TabIndex = 12
        '
        'txtPreport
        '
        Me.txtPreport.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPreport.Location = New System.Drawing.Point(77, 96)
        Me.txtPreport.Name = "txtPreport"
        Me.txtPreport.Size = New System.Drawing.Size(218, 21)
        Me.txtPreport.TabIndex = 10
        '
        'txtPcode
        '
        Me.txtPcode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPcode.Location = New System.Drawing.Point(77, 71)
        Me.txtPcode.Name = "txtPcode"
        Me.txtPcode.Size = New System.Drawing.Size(218, 21)
        Me.txtPcode.TabIndex = 8
        '
        'txtPCardName
        '
        Me.txtPCardName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPCardName.Location = New System.Drawing.Point(77, 21)
        Me.txtPCardName.Name = "txtPCardName"
        Me.txtPCardName.Size = New System.Drawing.Size(218, 21)
        Me.txtPCardName.TabIndex = 6
        '
        'txtPPerName
        '
        Me.txtPPerName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPPerName.Location = New System.Drawing.Point(77, 47)
        Me.txtPPerName.Name = "txtPPerName"
        Me.txtPPerName.Size = New System.Drawing.Size(218, 21)
        Me.txtPPerName.TabIndex = 6
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(0, 129)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(77, 12)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "快递单打印机"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(12, 102)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(65, 12)
        Me.Label46.TabIndex = 9
        Me.Label46.Text = "报表打印机"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(12, 76)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(65, 12)
        Me.Label45.TabIndex = 7
        Me.Label45.Text = "标签打印机"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(12, 51)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(65, 12)
        Me.Label35.TabIndex = 5
        Me.Label35.Text = "单据打印机"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(12, 24)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(65, 12)
        Me.Label34.TabIndex = 5
        Me.Label34.Text = "卡片打印机"
        '
        'cboSaveAsKind
        '
        Me.cboSaveAsKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSaveAsKind.Items.AddRange(New Object() {"国内格式", "国外格式"})
        Me.cboSaveAsKind.Location = New System.Drawing.Point(124, 55)
        Me.cboSaveAsKind.Name = "cboSaveAsKind"
        Me.cboSaveAsKind.Size = New System.Drawing.Size(176, 20)
        Me.cboSaveAsKind.TabIndex = 9
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(53, 58)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(77, 12)
        Me.Label37.TabIndex = 8
        Me.Label37.Text = "另存为使用："
        '
        'cboCardFormat
        '
        Me.cboCardFormat.Items.AddRange(New Object() {"使用细线", "使用粗线"})
        Me.cboCardFormat.Location = New System.Drawing.Point(124, 28)
        Me.cboCardFormat.Name = "cboCardFormat"
        Me.cboCardFormat.Size = New System.Drawing.Size(176, 20)
        Me.cboCardFormat.TabIndex = 7
        '
        'cboPrintGrid
        '
        Me.cboPrintGrid.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrintGrid.Items.AddRange(New Object() {"使用细线", "使用粗线"})
        Me.cboPrintGrid.Location = New System.Drawing.Point(124, 6)
        Me.cboPrintGrid.Name = "cboPrintGrid"
        Me.cboPrintGrid.Size = New System.Drawing.Size(176, 20)
        Me.cboPrintGrid.TabIndex = 3
        Me.cboPrintGrid.Visible = False
        '
        'lstSequence
        '
        Me.lstSequence.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstSequence.ContextMenu = Me.ctmMsg
        Me.lstSequence.ItemHeight = 12
        Me.lstSequence.Location = New System.Drawing.Point(334, 24)
        Me.lstSequence.Name = "lstSequence"
        Me.lstSequence.Size = New System.Drawing.Size(107, 98)
        Me.lstSequence.TabIndex = 4
        Me.tlpMsg.SetToolTip(Me.lstSequence, "请点击右键进行设置。如果需要按单位名称排序，查询的时候请不要选择""分医生统计""")
        Me.lstSequence.Visible = False
        '
        'ctmMsg
        '
        Me.ctmMsg.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuUp, Me.mnuDown, Me.FactureNo, Me.DName, Me.PName, Me.AcceptDate, Me.Remark, Me.HName})
        '
        'mnuUp
        '
        Me.mnuUp.Index = 0
        Me.mnuUp.Text = "提前"
        '
        'mnuDown
        '
        Me.mnuDown.Index = 1
        Me.mnuDown.Text = "退后"
        '
        'FactureNo
        '
        Me.FactureNo.Index = 2
        Me.FactureNo.Text = "制作单号"
        '
        'DName
        '
        Me.DName.Index = 3
        Me.DName.Text = "医生"
        Me.DName.Visible = False
        '
        'PName
        '
        Me.PName.Index = 4
        Me.PName.Text = "患者"
        '
        'AcceptDate
        '
        Me.AcceptDate.Index = 5
        Me.AcceptDate.Text = "收模日期"
        '
        'Remark
        '
        Me.Remark.Index = 6
        Me.Remark.Text = "备注"
        '
        'HName
        '
        Me.HName.Index = 7
        Me.HName.Text = "单位名称"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(5, 9)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(125, 12)
        Me.Label27.TabIndex = 2
        Me.Label27.Text = "订单统计的打印表格："
        Me.Label27.Visible = False
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(260, 334)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(137, 12)
        Me.Label28.TabIndex = 2
        Me.Label28.Text = "订单统计中的结算功能："
        Me.Label28.Visible = False
        '
        'cboBalance
        '
        Me.cboBalance.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBalance.Items.AddRange(New Object() {"不可以进行财务结算", "可以进行财务结算"})
        Me.cboBalance.Location = New System.Drawing.Point(259, 355)
        Me.cboBalance.Name = "cboBalance"
        Me.cboBalance.Size = New System.Drawing.Size(176, 20)
        Me.cboBalance.TabIndex = 3
        Me.cboBalance.Visible = False
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(332, 5)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(65, 12)
        Me.Label30.TabIndex = 2
        Me.Label30.Text = "排序方式↓"
        Me.Label30.Visible = False
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(65, 30)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(65, 12)
        Me.Label36.TabIndex = 2
        Me.Label36.Text = "卡片格式："
        '
        'pnlBooking
        '
        Me.pnlBooking.Controls.Add(Me.chkNotChangeTime)
        Me.pnlBooking.Controls.Add(Me.btnDown)
        Me.pnlBooking.Controls.Add(Me.btnUp)
        Me.pnlBooking.Controls.Add(Me.chkSavePName)
        Me.pnlBooking.Controls.Add(Me.txtFacturePro)
        Me.pnlBooking.Controls.Add(Me.Label109)
        Me.pnlBooking.Controls.Add(Me.chkSaveProceInfo)
        Me.pnlBooking.Controls.Add(Me.GroupBox6)
        Me.pnlBooking.Controls.Add(Me.GroupBox5)
        Me.pnlBooking.Controls.Add(Me.txtDate)
        Me.pnlBooking.Controls.Add(Me.cboBookingNO)
        Me.pnlBooking.Controls.Add(Me.Label20)
        Me.pnlBooking.Controls.Add(Me.Label21)
        Me.pnlBooking.Controls.Add(Me.Label22)
        Me.pnlBooking.Controls.Add(Me.Label23)
        Me.pnlBooking.Controls.Add(Me.Label24)
        Me.pnlBooking.Controls.Add(Me.Label25)
        Me.pnlBooking.Controls.Add(Me.cboHour)
        Me.pnlBooking.Controls.Add(Me.cboMin)
        Me.pnlBooking.Controls.Add(Me.chkTryInput)
        Me.pnlBooking.Location = New System.Drawing.Point(9, 14)
        Me.pnlBooking.Name = "pnlBooking"
        Me.pnlBooking.Size = New System.Drawing.Size(456, 390)
        Me.pnlBooking.TabIndex = 2
        '
        'chkNotChangeTime
        '
        Me.chkNotChangeTime.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkNotChangeTime.Location = New System.Drawing.Point(189, 334)
        Me.chkNotChangeTime.Name = "chkNotChangeTime"
        Me.chkNotChangeTime.Size = New System.Drawing.Size(133, 16)
        Me.chkNotChangeTime.TabIndex = 43
        Me.chkNotChangeTime.Text = "新建时不修改时间"
        '
        'btnDown
        '
        Me.btnDown.ImageIndex = 2
        Me.btnDown.ImageList = Me.ImageList1
        Me.btnDown.Location = New System.Drawing.Point(145, 259)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(19, 23)
        Me.btnDown.TabIndex = 42
        Me.btnDown.UseVisualStyleBackColor = True
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "select_dir_hover.png")
        Me.ImageList1.Images.SetKeyName(1, "up.jpg")
        Me.ImageList1.Images.SetKeyName(2, "down.jpg")
        '
        'btnUp
        '
        Me.btnUp.ImageIndex = 1
        Me.btnUp.ImageList = Me.ImageList1
        Me.btnUp.Location = New System.Drawing.Point(145, 230)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(19, 23)
        Me.btnUp.TabIndex = 41
        Me.btnUp.UseVisualStyleBackColor = True
        '
        'chkSavePName
        '
        Me.chkSavePName.AutoSize = True
        Me.chkSavePName.Location = New System.Drawing.Point(189, 306)
        Me.chkSavePName.Name = "chkSavePName"
        Me.chkSavePName.Size = New System.Drawing.Size(144, 16)
        Me.chkSavePName.TabIndex = 40
        Me.chkSavePName.Text = "医生不定义不允许保存"
        Me.chkSavePName.UseVisualStyleBackColor = True
        '
        'txtFacturePro
        '
        Me.txtFacturePro.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFacturePro.Location = New System.Drawing.Point(264, 356)
        Me.txtFacturePro.Name = "txtFacturePro"
        Me.txtFacturePro.Size = New System.Drawing.Size(55, 21)
        Me.txtFacturePro.TabIndex = 39
        Me.tlpMsg.SetToolTip(Me.txtFacturePro, "只允许输入字母和数字")
        '
        'Label109
        '
        Me.Label109.AutoSize = True
        Me.Label109.Location = New System.Drawing.Point(187, 362)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(77, 12)
        Me.Label109.TabIndex = 38
        Me.Label109.Text = "订单号加前缀"
        '
        'chkSaveProceInfo
        '
        Me.chkSaveProceInfo.AutoSize = True
        Me.chkSaveProceInfo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkSaveProceInfo.Location = New System.Drawing.Point(189, 276)
        Me.chkSaveProceInfo.Name = "chkSaveProceInfo"
        Me.chkSaveProceInfo.Size = New System.Drawing.Size(234, 17)
        Me.chkSaveProceInfo.TabIndex = 0
        Me.chkSaveProceInfo.Text = "在订单录入界面扫描订单时记录流程。"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.lstEnterSeq)
        Me.GroupBox6.Location = New System.Drawing.Point(9, 196)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(136, 172)
        Me.GroupBox6.TabIndex = 10
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "按回车跳转顺序↓"
        '
        'lstEnterSeq
        '
        Me.lstEnterSeq.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstEnterSeq.ContextMenu = Me.ctmEnterSeq
        Me.lstEnterSeq.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstEnterSeq.ItemHeight = 12
        Me.lstEnterSeq.Location = New System.Drawing.Point(3, 17)
        Me.lstEnterSeq.Name = "lstEnterSeq"
        Me.lstEnterSeq.Size = New System.Drawing.Size(130, 152)
        Me.lstEnterSeq.TabIndex = 9
        Me.tlpMsg.SetToolTip(Me.lstEnterSeq, "请点击右键进行设置。如果需要按单位名称排序，查询的时候请不要选择""分医生统计""")
        '
        'ctmEnterSeq
        '
        Me.ctmEnterSeq.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuPre, Me.mnuBack, Me.mnuDel, Me.mnuClear, Me.MenuItem30, Me.MenuItem3, Me.MenuItem4, Me.MenuItem5, Me.MenuItem6, Me.MenuItem7, Me.MenuItem8, Me.MenuItem9, Me.MenuItem10, Me.MenuItem11, Me.MenuItem12, Me.MenuItem13, Me.MenuItem14, Me.MenuItem15, Me.MenuItem16, Me.MenuItem17, Me.MenuItem18, Me.MenuItem19, Me.MenuItem20, Me.MenuItem21, Me.MenuItem1, Me.MenuItem2, Me.MenuItem22, Me.MenuItem23, Me.MenuItem25, Me.MenuItem24, Me.MenuItem26, Me.MenuItem31, Me.MenuItem27})
        '
        'mnuPre
        '
        Me.mnuPre.Enabled = False
        Me.mnuPre.Index = 0
        Me.mnuPre.Text = "提前"
        '
        'mnuBack
        '
        Me.mnuBack.Enabled = False
        Me.mnuBack.Index = 1
        Me.mnuBack.Text = "退后"
        '
        'mnuDel
        '
        Me.mnuDel.Enabled = False
        Me.mnuDel.Index = 2
        Me.mnuDel.Text = "清空"
        '
        'mnuClear
        '
        Me.mnuClear.Enabled = False
        Me.mnuClear.Index = 3
        Me.mnuClear.Text = "删除"
        '
        'MenuItem30
        '
        Me.MenuItem30.Index = 4
        Me.MenuItem30.Text = "-"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 5
        Me.MenuItem3.Text = "制作单号"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 6
        Me.MenuItem4.Text = "盒号"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 7
        Me.MenuItem5.Text = "医院名称"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 8
        Me.MenuItem6.Text = "地区"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 9
        Me.MenuItem7.Text = "医生姓名"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 10
        Me.MenuItem8.Text = "患者姓名"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 11
        Me.MenuItem9.Text = "性别"
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 12
        Me.MenuItem10.Text = "年龄"
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 13
        Me.MenuItem11.Text = "订单类型"
        '
        'MenuItem12
        '
        Me.MenuItem12.Index = 14
        Me.MenuItem12.Text = "收模时间"
        '
        'MenuItem13
        '
        Me.MenuItem13.Index = 15
        Me.MenuItem13.Text = "预交货时间"
        '
        'MenuItem14
        '
        Me.MenuItem14.Index = 16
        Me.MenuItem14.Text = "盒子颜色"
        '
        'MenuItem15
        '
        Me.MenuItem15.Index = 17
        Me.MenuItem15.Text = "业务"
        '
        'MenuItem16
        '
        Me.MenuItem16.Index = 18
        Me.MenuItem16.Text = "试戴类型"
        '
        'MenuItem17
        '
        Me.MenuItem17.Index = 19
        Me.MenuItem17.Text = "制作完成"
        '
        'MenuItem18
        '
        Me.MenuItem18.Index = 20
        Me.MenuItem18.Text = "实际发货"
        '
        'MenuItem19
        '
        Me.MenuItem19.Index = 21
        Me.MenuItem19.Text = "付款类型"
        '
        'MenuItem20
        '
        Me.MenuItem20.Index = 22
        Me.MenuItem20.Text = "备注"
        '
        'MenuItem21
        '
        Me.MenuItem21.Index = 23
        Me.MenuItem21.Text = "客户单号"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 24
        Me.MenuItem1.Text = "模型数量"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 25
        Me.MenuItem2.Text = "金属边"
        '
        'MenuItem22
        '
        Me.MenuItem22.Index = 26
        Me.MenuItem22.Text = "-"
        '
        'MenuItem23
        '
        Me.MenuItem23.Index = 27
        Me.MenuItem23.Text = "大类"
        '
        'MenuItem25
        '
        Me.MenuItem25.Index = 28
        Me.MenuItem25.Text = "义齿"
        '
        'MenuItem24
        '
        Me.MenuItem24.Index = 29
        Me.MenuItem24.Text = "材料"
        '
        'MenuItem26
        '
        Me.MenuItem26.Index = 30
        Me.MenuItem26.Text = "颜色"
        '
        'MenuItem31
        '
        Me.MenuItem31.Index = 31
        Me.MenuItem31.Text = "说明"
        '
        'MenuItem27
        '
        Me.MenuItem27.Index = 32
        Me.MenuItem27.Text = "牙位"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.chkInnerRedo)
        Me.GroupBox5.Controls.Add(Me.chkModify)
        Me.GroupBox5.Controls.Add(Me.Panel2)
        Me.GroupBox5.Controls.Add(Me.Panel1)
        Me.GroupBox5.Controls.Add(Me.chkprintcard)
        Me.GroupBox5.Controls.Add(Me.chkprintcode)
        Me.GroupBox5.Controls.Add(Me.chkprintform)
        Me.GroupBox5.Controls.Add(Me.radPrint)
        Me.GroupBox5.Controls.Add(Me.radPer)
        Me.GroupBox5.Controls.Add(Me.pnlBarPos)
        Me.GroupBox5.Controls.Add(Me.chkPrintBar)
        Me.GroupBox5.Controls.Add(Me.Panel3)
        Me.GroupBox5.Location = New System.Drawing.Point(3, 5)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(448, 185)
        Me.GroupBox5.TabIndex = 7
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "打印设置"
        '
        'chkInnerRedo
        '
        Me.chkInnerRedo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkInnerRedo.Location = New System.Drawing.Point(9, 146)
        Me.chkInnerRedo.Name = "chkInnerRedo"
        Me.chkInnerRedo.Size = New System.Drawing.Size(177, 16)
        Me.chkInnerRedo.TabIndex = 22
        Me.chkInnerRedo.Text = "内返点击保存时打印内返单"
        '
        'chkModify
        '
        Me.chkModify.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkModify.Location = New System.Drawing.Point(9, 98)
        Me.chkModify.Name = "chkModify"
        Me.chkModify.Size = New System.Drawing.Size(153, 16)
        Me.chkModify.TabIndex = 21
        Me.chkModify.Text = "修改订单时打印确认单："
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.txtprintcard)
        Me.Panel2.Controls.Add(Me.Label43)
        Me.Panel2.Enabled = False
        Me.Panel2.Location = New System.Drawing.Point(162, 120)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(281, 25)
        Me.Panel2.TabIndex = 20
        '
        'txtprintcard
        '
        Me.txtprintcard.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtprintcard.Location = New System.Drawing.Point(91, 2)
        Me.txtprintcard.Name = "txtprintcard"
        Me.txtprintcard.Size = New System.Drawing.Size(189, 21)
        Me.txtprintcard.TabIndex = 4
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(2, 5)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(89, 12)
        Me.Label43.TabIndex = 2
        Me.Label43.Text = "卡片打印机名称"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txtprintform)
        Me.Panel1.Controls.Add(Me.Label42)
        Me.Panel1.Enabled = False
        Me.Panel1.Location = New System.Drawing.Point(162, 85)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(281, 25)
        Me.Panel1.TabIndex = 19
        '
        'txtprintform
        '
        Me.txtprintform.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtprintform.Location = New System.Drawing.Point(104, 2)
        Me.txtprintform.Name = "txtprintform"
        Me.txtprintform.Size = New System.Drawing.Size(176, 21)
        Me.txtprintform.TabIndex = 4
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(2, 5)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(101, 12)
        Me.Label42.TabIndex = 2
        Me.Label42.Text = "确认单打印机名称"
        '
        'chkprintcard
        '
        Me.chkprintcard.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkprintcard.Location = New System.Drawing.Point(9, 122)
        Me.chkprintcard.Name = "chkprintcard"
        Me.chkprintcard.Size = New System.Drawing.Size(146, 16)
        Me.chkprintcard.TabIndex = 18
        Me.chkprintcard.Text = "点击保存时打印卡片："
        '
        'chkprintcode
        '
        Me.chkprintcode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkprintcode.Location = New System.Drawing.Point(9, 55)
        Me.chkprintcode.Name = "chkprintcode"
        Me.chkprintcode.Size = New System.Drawing.Size(152, 16)
        Me.chkprintcode.TabIndex = 16
        Me.chkprintcode.Text = "点击保存时打印条形码："
        '
        'chkprintform
        '
        Me.chkprintform.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkprintform.Location = New System.Drawing.Point(9, 77)
        Me.chkprintform.Name = "chkprintform"
        Me.chkprintform.Size = New System.Drawing.Size(153, 16)
        Me.chkprintform.TabIndex = 15
        Me.chkprintform.Text = "点击保存时打印确认单："
        '
        'radPrint
        '
        Me.radPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radPrint.Location = New System.Drawing.Point(200, 13)
        Me.radPrint.Name = "radPrint"
        Me.radPrint.Size = New System.Drawing.Size(87, 12)
        Me.radPrint.TabIndex = 5
        Me.radPrint.Text = "打印不预览"
        '
        'radPer
        '
        Me.radPer.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radPer.Location = New System.Drawing.Point(75, 12)
        Me.radPer.Name = "radPer"
        Me.radPer.Size = New System.Drawing.Size(98, 13)
        Me.radPer.TabIndex = 5
        Me.radPer.Text = "打印时先预览"
        '
        'pnlBarPos
        '
        Me.pnlBarPos.Controls.Add(Me.txtBarPrinter)
        Me.pnlBarPos.Controls.Add(Me.Label62)
        Me.pnlBarPos.Enabled = False
        Me.pnlBarPos.Location = New System.Drawing.Point(241, 26)
        Me.pnlBarPos.Name = "pnlBarPos"
        Me.pnlBarPos.Size = New System.Drawing.Size(203, 27)
        Me.pnlBarPos.TabIndex = 14
        '
        'txtBarPrinter
        '
        Me.txtBarPrinter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBarPrinter.Location = New System.Drawing.Point(91, 2)
        Me.txtBarPrinter.Name = "txtBarPrinter"
        Me.txtBarPrinter.Size = New System.Drawing.Size(111, 21)
        Me.txtBarPrinter.TabIndex = 4
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(2, 5)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(89, 12)
        Me.Label62.TabIndex = 2
        Me.Label62.Text = "条码打印机名称"
        '
        'chkPrintBar
        '
        Me.chkPrintBar.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPrintBar.Location = New System.Drawing.Point(9, 26)
        Me.chkPrintBar.Name = "chkPrintBar"
        Me.chkPrintBar.Size = New System.Drawing.Size(227, 16)
        Me.chkPrintBar.TabIndex = 13
        Me.chkPrintBar.Text = "输入订单号码时按""F6""键打印条码标签"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.txtprintcode)
        Me.Panel3.Controls.Add(Me.Label44)
        Me.Panel3.Enabled = False
        Me.Panel3.Location = New System.Drawing.Point(162, 52)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(281, 25)
        Me.Panel3.TabIndex = 18
        '
        'txtprintcode
        '
        Me.txtprintcode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtprintcode.Location = New System.Drawing.Point(91, 2)
        Me.txtprintcode.Name = "txtprintcode"
        Me.txtprintcode.Size = New System.Drawing.Size(189, 21)
        Me.txtprintcode.TabIndex = 4
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(2, 5)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(89, 12)
        Me.Label44.TabIndex = 2
        Me.Label44.Text = "条码打印机名称"
        '
        'txtDate
        '
        Me.txtDate.Location = New System.Drawing.Point(216, 242)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(40, 21)
        Me.txtDate.TabIndex = 4
        '
        'cboBookingNO
        '
        Me.cboBookingNO.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBookingNO.Items.AddRange(New Object() {"保存、交货时清空医院名称", "保存、交货时保留医院名称"})
        Me.cboBookingNO.Location = New System.Drawing.Point(243, 199)
        Me.cboBookingNO.Name = "cboBookingNO"
        Me.cboBookingNO.Size = New System.Drawing.Size(204, 20)
        Me.cboBookingNO.TabIndex = 6
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(184, 202)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(65, 12)
        Me.Label20.TabIndex = 2
        Me.Label20.Text = "医院名称："
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(186, 224)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(221, 12)
        Me.Label21.TabIndex = 2
        Me.Label21.Text = "默认情况下，预交货日期设置在收模日期"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(186, 246)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(29, 12)
        Me.Label22.TabIndex = 2
        Me.Label22.Text = "后的"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(257, 246)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(17, 12)
        Me.Label23.TabIndex = 2
        Me.Label23.Text = "天"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(320, 246)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(17, 12)
        Me.Label24.TabIndex = 2
        Me.Label24.Text = "时"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(383, 229)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(17, 12)
        Me.Label25.TabIndex = 2
        Me.Label25.Text = "分"
        '
        'cboHour
        '
        Me.cboHour.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHour.Items.AddRange(New Object() {"保存、交货时清空医院名称", "保存、交货时保留医院名称"})
        Me.cboHour.Location = New System.Drawing.Point(275, 243)
        Me.cboHour.Name = "cboHour"
        Me.cboHour.Size = New System.Drawing.Size(44, 20)
        Me.cboHour.TabIndex = 6
        '
        'cboMin
        '
        Me.cboMin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMin.Items.AddRange(New Object() {"保存、交货时清空医院名称", "保存、交货时保留医院名称"})
        Me.cboMin.Location = New System.Drawing.Point(338, 243)
        Me.cboMin.Name = "cboMin"
        Me.cboMin.Size = New System.Drawing.Size(44, 20)
        Me.cboMin.TabIndex = 6
        '
        'chkTryInput
        '
        Me.chkTryInput.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkTryInput.Location = New System.Drawing.Point(188, 271)
        Me.chkTryInput.Name = "chkTryInput"
        Me.chkTryInput.Size = New System.Drawing.Size(264, 26)
        Me.chkTryInput.TabIndex = 0
        Me.chkTryInput.Text = "'试戴中'单据在返回时自动变为'试戴返回'，并取消发货。"
        Me.chkTryInput.Visible = False
        '
        'pnlInput
        '
        Me.pnlInput.Controls.Add(Me.chkMenuBarAutoHide)
        Me.pnlInput.Controls.Add(Me.cboInputKind)
        Me.pnlInput.Controls.Add(Me.Label29)
        Me.pnlInput.Controls.Add(Me.cboInput)
        Me.pnlInput.Controls.Add(Me.Label19)
        Me.pnlInput.Location = New System.Drawing.Point(9, 15)
        Me.pnlInput.Name = "pnlInput"
        Me.pnlInput.Size = New System.Drawing.Size(452, 386)
        Me.pnlInput.TabIndex = 2
        '
        'chkMenuBarAutoHide
        '
        Me.chkMenuBarAutoHide.Location = New System.Drawing.Point(37, 106)
        Me.chkMenuBarAutoHide.Name = "chkMenuBarAutoHide"
        Me.chkMenuBarAutoHide.Size = New System.Drawing.Size(124, 22)
        Me.chkMenuBarAutoHide.TabIndex = 6
        Me.chkMenuBarAutoHide.Text = "自动隐藏左侧菜单"
        '
        'cboInputKind
        '
        Me.cboInputKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboInputKind.Items.AddRange(New Object() {"自动索引输入", "简拼输入"})
        Me.cboInputKind.Location = New System.Drawing.Point(170, 42)
        Me.cboInputKind.Name = "cboInputKind"
        Me.cboInputKind.Size = New System.Drawing.Size(176, 20)
        Me.cboInputKind.TabIndex = 5
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(44, 43)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(125, 12)
        Me.Label29.TabIndex = 4
        Me.Label29.Text = "仓库物品名称输入时："
        '
        'cboInput
        '
        Me.cboInput.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboInput.Items.AddRange(New Object() {"按原始录入顺序排序", "按使用频率排序"})
        Me.cboInput.Location = New System.Drawing.Point(170, 14)
        Me.cboInput.Name = "cboInput"
        Me.cboInput.Size = New System.Drawing.Size(176, 20)
        Me.cboInput.TabIndex = 3
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(7, 16)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(161, 12)
        Me.Label19.TabIndex = 2
        Me.Label19.Text = "订单录入中使用的输入法是："
        '
        'txt14
        '
        Me.txt14.Location = New System.Drawing.Point(846, 130)
        Me.txt14.Name = "txt14"
        Me.txt14.Size = New System.Drawing.Size(45, 21)
        Me.txt14.TabIndex = 4
        Me.txt14.Visible = False
        '
        'txt1
        '
        Me.txt1.Location = New System.Drawing.Point(766, 42)
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(49, 21)
        Me.txt1.TabIndex = 4
        Me.txt1.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(743, 42)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(23, 12)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "1->"
        Me.Label3.Visible = False
        '
        'txt2
        '
        Me.txt2.Location = New System.Drawing.Point(846, 42)
        Me.txt2.Name = "txt2"
        Me.txt2.Size = New System.Drawing.Size(45, 21)
        Me.txt2.TabIndex = 4
        Me.txt2.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(821, 42)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(23, 12)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "2->"
        Me.Label5.Visible = False
        '
        'txt3
        '
        Me.txt3.Location = New System.Drawing.Point(921, 42)
        Me.txt3.Name = "txt3"
        Me.txt3.Size = New System.Drawing.Size(48, 21)
        Me.txt3.TabIndex = 4
        Me.txt3.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(894, 42)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(23, 12)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "3->"
        Me.Label6.Visible = False
        '
        'txt5
        '
        Me.txt5.Location = New System.Drawing.Point(846, 64)
        Me.txt5.Name = "txt5"
        Me.txt5.Size = New System.Drawing.Size(45, 21)
        Me.txt5.TabIndex = 4
        Me.txt5.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(894, 64)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(23, 12)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "6->"
        Me.Label7.Visible = False
        '
        'txt6
        '
        Me.txt6.Location = New System.Drawing.Point(921, 64)
        Me.txt6.Name = "txt6"
        Me.txt6.Size = New System.Drawing.Size(48, 21)
        Me.txt6.TabIndex = 4
        Me.txt6.Visible = False
        '
        'txt4
        '
        Me.txt4.Location = New System.Drawing.Point(766, 64)
        Me.txt4.Name = "txt4"
        Me.txt4.Size = New System.Drawing.Size(49, 21)
        Me.txt4.TabIndex = 4
        Me.txt4.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(821, 64)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(23, 12)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "5->"
        Me.Label8.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(743, 64)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(23, 12)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "4->"
        Me.Label9.Visible = False
        '
        'txt9
        '
        Me.txt9.Location = New System.Drawing.Point(921, 86)
        Me.txt9.Name = "txt9"
        Me.txt9.Size = New System.Drawing.Size(48, 21)
        Me.txt9.TabIndex = 4
        Me.txt9.Visible = False
        '
        'txt12
        '
        Me.txt12.Location = New System.Drawing.Point(921, 108)
        Me.txt12.Name = "txt12"
        Me.txt12.Size = New System.Drawing.Size(48, 21)
        Me.txt12.TabIndex = 4
        Me.txt12.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(893, 108)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(29, 12)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "12->"
        Me.Label10.Visible = False
        '
        'txt11
        '
        Me.txt11.Location = New System.Drawing.Point(846, 108)
        Me.txt11.Name = "txt11"
        Me.txt11.Size = New System.Drawing.Size(45, 21)
        Me.txt11.TabIndex = 4
        Me.txt11.Visible = False
        '
        'txt7
        '
        Me.txt7.Location = New System.Drawing.Point(766, 86)
        Me.txt7.Name = "txt7"
        Me.txt7.Size = New System.Drawing.Size(49, 21)
        Me.txt7.TabIndex = 4
        Me.txt7.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(818, 108)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(29, 12)
        Me.Label11.TabIndex = 3
        Me.Label11.Text = "11->"
        Me.Label11.Visible = False
        '
        'txt10
        '
        Me.txt10.Location = New System.Drawing.Point(766, 108)
        Me.txt10.Name = "txt10"
        Me.txt10.Size = New System.Drawing.Size(49, 21)
        Me.txt10.TabIndex = 4
        Me.txt10.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(894, 86)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(23, 12)
        Me.Label12.TabIndex = 3
        Me.Label12.Text = "9->"
        Me.Label12.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(738, 108)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(29, 12)
        Me.Label13.TabIndex = 3
        Me.Label13.Text = "10->"
        Me.Label13.Visible = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(743, 86)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(23, 12)
        Me.Label14.TabIndex = 3
        Me.Label14.Text = "7->"
        Me.Label14.Visible = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(821, 86)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(23, 12)
        Me.Label15.TabIndex = 3
        Me.Label15.Text = "8->"
        Me.Label15.Visible = False
        '
        'txt8
        '
        Me.txt8.Location = New System.Drawing.Point(846, 86)
        Me.txt8.Name = "txt8"
        Me.txt8.Size = New System.Drawing.Size(45, 21)
        Me.txt8.TabIndex = 4
        Me.txt8.Visible = False
        '
        'txt15
        '
        Me.txt15.Location = New System.Drawing.Point(921, 130)
        Me.txt15.Name = "txt15"
        Me.txt15.Size = New System.Drawing.Size(48, 21)
        Me.txt15.TabIndex = 4
        Me.txt15.Visible = False
        '
        'txt13
        '
        Me.txt13.Location = New System.Drawing.Point(766, 130)
        Me.txt13.Name = "txt13"
        Me.txt13.Size = New System.Drawing.Size(49, 21)
        Me.txt13.TabIndex = 4
        Me.txt13.Visible = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(738, 130)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(29, 12)
        Me.Label16.TabIndex = 3
        Me.Label16.Text = "13->"
        Me.Label16.Visible = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(893, 130)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(29, 12)
        Me.Label17.TabIndex = 3
        Me.Label17.Text = "15->"
        Me.Label17.Visible = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(818, 130)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(29, 12)
        Me.Label18.TabIndex = 3
        Me.Label18.Text = "14->"
        Me.Label18.Visible = False
        '
        'frmParameter
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(637, 482)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.txt3)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txt8)
        Me.Controls.Add(Me.txt5)
        Me.Controls.Add(Me.txt15)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txt13)
        Me.Controls.Add(Me.txt6)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.txt4)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txt9)
        Me.Controls.Add(Me.txt12)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txt14)
        Me.Controls.Add(Me.txt11)
        Me.Controls.Add(Me.txt1)
        Me.Controls.Add(Me.txt7)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txt10)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txt2)
        Me.Controls.Add(Me.Label13)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmParameter"
        Me.Text = "本机设置"
        Me.GroupBox1.ResumeLayout(False)
        Me.pnlRemind.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.pnlWorkCount.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox13.ResumeLayout(False)
        Me.pnlSendPrint.ResumeLayout(False)
        Me.pnlSendPrint.PerformLayout()
        Me.pnlSPro.ResumeLayout(False)
        Me.pnlSPro.PerformLayout()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.pnlBooking.ResumeLayout(False)
        Me.pnlBooking.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlBarPos.ResumeLayout(False)
        Me.pnlBarPos.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.pnlInput.ResumeLayout(False)
        Me.pnlInput.PerformLayout()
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
End Class
