'系统设置窗体的布局：左侧参数列表，右侧每组设置一页，组内控件顺序排列
Partial Class frmSystem
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        InitComboItems()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private tabSet As System.Windows.Forms.TabControl

    '一个容器内的控件按顺序自动排列
    Private Function NewFlow(ByVal ctlParent As System.Windows.Forms.Control) As System.Windows.Forms.FlowLayoutPanel
        Dim flp As New System.Windows.Forms.FlowLayoutPanel
        flp.Dock = System.Windows.Forms.DockStyle.Fill
        flp.AutoScroll = True
        ctlParent.Controls.Add(flp)
        Return flp
    End Function

    '放入容器：标签、勾选框、单选框、按钮、分组框以 strText 为文字，其余按种类取大小
    Private Sub Place(ByVal flp As System.Windows.Forms.FlowLayoutPanel, ByVal ctl As System.Windows.Forms.Control, ByVal strName As String, Optional ByVal strText As String = "")
        ctl.Name = strName
        If TypeOf ctl Is System.Windows.Forms.Label Or TypeOf ctl Is System.Windows.Forms.CheckBox Or TypeOf ctl Is System.Windows.Forms.RadioButton Then
            ctl.AutoSize = True
            ctl.Text = strText
        ElseIf TypeOf ctl Is System.Windows.Forms.Button Then
            ctl.Size = New System.Drawing.Size(90, 25)
            ctl.Text = strText
        ElseIf TypeOf ctl Is System.Windows.Forms.GroupBox Then
            ctl.Size = New System.Drawing.Size(460, 220)
            ctl.Text = strText
        ElseIf TypeOf ctl Is System.Windows.Forms.ListBox Then
            ctl.Size = New System.Drawing.Size(150, 100)
        ElseIf TypeOf ctl Is System.Windows.Forms.DataGridView Or TypeOf ctl Is AxMSFlexGridLib.AxMSFlexGrid Then
            ctl.Size = New System.Drawing.Size(420, 160)
        ElseIf TypeOf ctl Is System.Windows.Forms.ListView Or TypeOf ctl Is System.Windows.Forms.TreeView Or TypeOf ctl Is System.Windows.Forms.PictureBox Then
            ctl.Size = New System.Drawing.Size(200, 120)
        Else
            ctl.Size = New System.Drawing.Size(140, 21)
        End If
        flp.Controls.Add(ctl)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.cmdClose = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lstPar = New System.Windows.Forms.ListBox
        Me.cmdSave = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.pnlBooking = New System.Windows.Forms.Panel
        Me.cboBookingNO = New System.Windows.Forms.ComboBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboPriced = New System.Windows.Forms.ComboBox
        Me.pnlOutSet = New System.Windows.Forms.Panel
        Me.cboOutKind = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.pnlReDoReason = New System.Windows.Forms.Panel
        Me.ctmMsg = New System.Windows.Forms.ContextMenu
        Me.mnuDel = New System.Windows.Forms.MenuItem
        Me.Label16 = New System.Windows.Forms.Label
        Me.cboProPriceKind = New System.Windows.Forms.ComboBox
        Me.pnlProcedure = New System.Windows.Forms.Panel
        Me.ctmMsgMP = New System.Windows.Forms.ContextMenu
        Me.mnuMPDel = New System.Windows.Forms.MenuItem
        Me.pnlToothPro = New System.Windows.Forms.Panel
        Me.lstAnnex = New System.Windows.Forms.ListBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.txtAnnex = New System.Windows.Forms.TextBox
        Me.lstMQuality = New System.Windows.Forms.ListBox
        Me.txtMQuality = New System.Windows.Forms.TextBox
        Me.tlpMSG = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label29 = New System.Windows.Forms.Label
        Me.txtProKind = New System.Windows.Forms.TextBox
        Me.lstProKind = New System.Windows.Forms.ListBox
        Me.pnlComInfo = New System.Windows.Forms.Panel
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.Label44 = New System.Windows.Forms.Label
        Me.txtCapName = New System.Windows.Forms.TextBox
        Me.txtCapTel = New System.Windows.Forms.TextBox
        Me.txtCapNo1 = New System.Windows.Forms.TextBox
        Me.txtCapNo2 = New System.Windows.Forms.TextBox
        Me.txtCapFax = New System.Windows.Forms.TextBox
        Me.txtCapAddress = New System.Windows.Forms.TextBox
        Me.txtCapAD = New System.Windows.Forms.TextBox
        Me.picCapLog = New System.Windows.Forms.PictureBox
        Me.cmdCapLogInput = New System.Windows.Forms.Button
        Me.ofdPic = New System.Windows.Forms.OpenFileDialog
        Me.Label48 = New System.Windows.Forms.Label
        Me.txtWeb = New System.Windows.Forms.TextBox
        Me.chkRemindUnDefCus = New System.Windows.Forms.CheckBox
        Me.chkRemindUnDefPro = New System.Windows.Forms.CheckBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtPreDoDay = New System.Windows.Forms.TextBox
        Me.Label49 = New System.Windows.Forms.Label
        Me.Label50 = New System.Windows.Forms.Label
        Me.txtFNMax = New System.Windows.Forms.TextBox
        Me.pnlProduce = New System.Windows.Forms.Panel
        Me.lstBoxColor = New System.Windows.Forms.ListBox
        Me.Label53 = New System.Windows.Forms.Label
        Me.txtBoxColor = New System.Windows.Forms.TextBox
        Me.cboBoxColorDay = New System.Windows.Forms.ComboBox
        Me.chkAutoIndex = New System.Windows.Forms.CheckBox
        Me.chkAllowDefProOnly = New System.Windows.Forms.CheckBox
        Me.chkEmployDept = New System.Windows.Forms.CheckBox
        Me.chkIsNotChangeFTime = New System.Windows.Forms.CheckBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.msgDeptPeople = New AxMSFlexGridLib.AxMSFlexGrid
        Me.cboDeptOperator = New System.Windows.Forms.ComboBox
        Me.txtIP = New System.Windows.Forms.TextBox
        Me.chkDivision = New System.Windows.Forms.CheckBox
        Me.dtpDivision = New System.Windows.Forms.DateTimePicker
        Me.Label61 = New System.Windows.Forms.Label
        Me.Label63 = New System.Windows.Forms.Label
        Me.Label64 = New System.Windows.Forms.Label
        Me.cmdDelAll = New System.Windows.Forms.Button
        Me.cmdAddAll = New System.Windows.Forms.Button
        Me.cboKind = New System.Windows.Forms.ComboBox
        Me.lstAll = New System.Windows.Forms.ListBox
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.cmdDel = New System.Windows.Forms.Button
        Me.lstPart = New System.Windows.Forms.ListBox
        Me.lstPro = New System.Windows.Forms.ListBox
        Me.cboProkind = New System.Windows.Forms.ComboBox
        Me.Label65 = New System.Windows.Forms.Label
        Me.lstRemark = New System.Windows.Forms.ListBox
        Me.txtInputRemark = New System.Windows.Forms.TextBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.lblTryKindDef = New System.Windows.Forms.Label
        Me.chkAverage = New System.Windows.Forms.CheckBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.radPos0 = New System.Windows.Forms.RadioButton
        Me.Label67 = New System.Windows.Forms.Label
        Me.lstChina = New System.Windows.Forms.ListBox
        Me.lstEurope = New System.Windows.Forms.ListBox
        Me.lstUSA = New System.Windows.Forms.ListBox
        Me.radPos1 = New System.Windows.Forms.RadioButton
        Me.radPos2 = New System.Windows.Forms.RadioButton
        Me.lstAllCountry = New System.Windows.Forms.ListBox
        Me.ctmOutMsg = New System.Windows.Forms.ContextMenu
        Me.mnuOutDel = New System.Windows.Forms.MenuItem
        Me.lstLostPosPro = New System.Windows.Forms.ListBox
        Me.Label68 = New System.Windows.Forms.Label
        Me.cboProName = New System.Windows.Forms.ComboBox
        Me.cboProceReDoSet = New System.Windows.Forms.ComboBox
        Me.chkUseChPro = New System.Windows.Forms.CheckBox
        Me.chkNoAddToHos = New System.Windows.Forms.CheckBox
        Me.chkAssessor = New System.Windows.Forms.CheckBox
        Me.chkWorkerSelf = New System.Windows.Forms.CheckBox
        Me.pnlContrast = New System.Windows.Forms.Panel
        Me.Label77 = New System.Windows.Forms.Label
        Me.Label78 = New System.Windows.Forms.Label
        Me.txtFinish = New System.Windows.Forms.TextBox
        Me.txtSend = New System.Windows.Forms.TextBox
        Me.chkAutoChangeTryState = New System.Windows.Forms.CheckBox
        Me.Label79 = New System.Windows.Forms.Label
        Me.Label80 = New System.Windows.Forms.Label
        Me.txtCerNum1 = New System.Windows.Forms.TextBox
        Me.txtCerNum2 = New System.Windows.Forms.TextBox
        Me.txtPosUp = New System.Windows.Forms.TextBox
        Me.Label81 = New System.Windows.Forms.Label
        Me.txtPosDown = New System.Windows.Forms.TextBox
        Me.Label82 = New System.Windows.Forms.Label
        Me.chkAutoShowInput = New System.Windows.Forms.CheckBox
        Me.chkAutoShowFinish = New System.Windows.Forms.CheckBox
        Me.Label83 = New System.Windows.Forms.Label
        Me.cboDealUnfinishRecord = New System.Windows.Forms.ComboBox
        Me.chkAutoChangeTBState = New System.Windows.Forms.CheckBox
        Me.chkSaveMakePerson = New System.Windows.Forms.CheckBox
        Me.Label86 = New System.Windows.Forms.Label
        Me.Label87 = New System.Windows.Forms.Label
        Me.txtTryKind = New System.Windows.Forms.TextBox
        Me.txtSex = New System.Windows.Forms.TextBox
        Me.lblPSex = New System.Windows.Forms.Label
        Me.txtPSex = New System.Windows.Forms.TextBox
        Me.lstPSex = New System.Windows.Forms.ListBox
        Me.pnlCustom = New System.Windows.Forms.Panel
        Me.Label90 = New System.Windows.Forms.Label
        Me.cboCustomKind = New System.Windows.Forms.ComboBox
        Me.lstCustomKind = New System.Windows.Forms.ListBox
        Me.Label91 = New System.Windows.Forms.Label
        Me.chkBigDeptProOnly = New System.Windows.Forms.CheckBox
        Me.Label55 = New System.Windows.Forms.Label
        Me.txtReasonDept = New System.Windows.Forms.TextBox
        Me.cboBoxColorTime = New System.Windows.Forms.ComboBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.lstAutoRemark = New System.Windows.Forms.ListBox
        Me.cboAutoRemark = New System.Windows.Forms.ComboBox
        Me.Label85 = New System.Windows.Forms.Label
        Me.Label92 = New System.Windows.Forms.Label
        Me.lstCusEmp = New System.Windows.Forms.ListBox
        Me.cboCusKind = New System.Windows.Forms.ComboBox
        Me.cboSpeEmp = New System.Windows.Forms.ComboBox
        Me.Label93 = New System.Windows.Forms.Label
        Me.Label94 = New System.Windows.Forms.Label
        Me.cboSpeDept = New System.Windows.Forms.ComboBox
        Me.lstReDoEmp = New System.Windows.Forms.ListBox
        Me.Label95 = New System.Windows.Forms.Label
        Me.radCusEmp = New System.Windows.Forms.RadioButton
        Me.radReDoEmp = New System.Windows.Forms.RadioButton
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.pnlAskDelay = New System.Windows.Forms.Panel
        Me.lstADAnswer = New System.Windows.Forms.ListBox
        Me.lstADQuestion = New System.Windows.Forms.ListBox
        Me.txtADQuestion = New System.Windows.Forms.TextBox
        Me.txtADAnswer = New System.Windows.Forms.TextBox
        Me.pnlMQC = New System.Windows.Forms.Panel
        Me.Label96 = New System.Windows.Forms.Label
        Me.Label98 = New System.Windows.Forms.Label
        Me.Label99 = New System.Windows.Forms.Label
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.Label97 = New System.Windows.Forms.Label
        Me.lstWorkDept = New System.Windows.Forms.ListBox
        Me.lstMQCDept = New System.Windows.Forms.ListBox
        Me.lstMQCcontent = New System.Windows.Forms.ListBox
        Me.radCeramic = New System.Windows.Forms.RadioButton
        Me.radFound = New System.Windows.Forms.RadioButton
        Me.radActive = New System.Windows.Forms.RadioButton
        Me.lstMQCclass = New System.Windows.Forms.ListBox
        Me.cboMQCclass = New System.Windows.Forms.ComboBox
        Me.txtMQCcontent = New System.Windows.Forms.TextBox
        Me.cbokindProduct = New System.Windows.Forms.ComboBox
        Me.btnCiFenAddAll = New System.Windows.Forms.Button
        Me.btnCiFenAdd = New System.Windows.Forms.Button
        Me.btnCifenDel = New System.Windows.Forms.Button
        Me.btnCiFenDelAll = New System.Windows.Forms.Button
        Me.btnHeJinDelAll = New System.Windows.Forms.Button
        Me.btnHeJinDel = New System.Windows.Forms.Button
        Me.btnHeJinAdd = New System.Windows.Forms.Button
        Me.btnHeJinAddAll = New System.Windows.Forms.Button
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.chkIsFinish = New System.Windows.Forms.CheckBox
        Me.cboSellDept = New System.Windows.Forms.ComboBox
        Me.Label119 = New System.Windows.Forms.Label
        Me.txtLimitTime = New System.Windows.Forms.TextBox
        Me.Label121 = New System.Windows.Forms.Label
        Me.Label122 = New System.Windows.Forms.Label
        Me.txtCapNo0 = New System.Windows.Forms.TextBox
        Me.lstNobleMDept = New System.Windows.Forms.ListBox
        Me.Label123 = New System.Windows.Forms.Label
        Me.txtAddNMDept = New System.Windows.Forms.TextBox
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.txtSendNum = New System.Windows.Forms.TextBox
        Me.txtSendCom = New System.Windows.Forms.TextBox
        Me.msgSendCom = New AxMSFlexGridLib.AxMSFlexGrid
        Me.Label126 = New System.Windows.Forms.Label
        Me.Label127 = New System.Windows.Forms.Label
        Me.Label128 = New System.Windows.Forms.Label
        Me.txtQCKind1 = New System.Windows.Forms.TextBox
        Me.txtQCKind2 = New System.Windows.Forms.TextBox
        Me.txtQCKind3 = New System.Windows.Forms.TextBox
        Me.cmdQCPersonDept = New System.Windows.Forms.Button
        Me.chkAutoQC = New System.Windows.Forms.CheckBox
        Me.lstWareHouseClass = New System.Windows.Forms.ListBox
        Me.Label129 = New System.Windows.Forms.Label
        Me.cboWareHouseClass = New System.Windows.Forms.ComboBox
        Me.chkAutoDistinct = New System.Windows.Forms.CheckBox
        Me.chkGetAtFirst = New System.Windows.Forms.CheckBox
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.PlnAsk = New System.Windows.Forms.Panel
        Me.GroupBox12 = New System.Windows.Forms.GroupBox
        Me.txtAQuestion = New System.Windows.Forms.TextBox
        Me.lstAsk = New System.Windows.Forms.ListBox
        Me.GroupBox13 = New System.Windows.Forms.GroupBox
        Me.chkNewDoctor = New System.Windows.Forms.CheckBox
        Me.chkNewHospital = New System.Windows.Forms.CheckBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtDay = New System.Windows.Forms.TextBox
        Me.chkLater = New System.Windows.Forms.CheckBox
        Me.dtpLater = New System.Windows.Forms.DateTimePicker
        Me.GroupBox14 = New System.Windows.Forms.GroupBox
        Me.chkRPrice = New System.Windows.Forms.CheckBox
        Me.chkPrice = New System.Windows.Forms.CheckBox
        Me.Label47 = New System.Windows.Forms.Label
        Me.txtRedoNum = New System.Windows.Forms.TextBox
        Me.Label132 = New System.Windows.Forms.Label
        Me.txtRepairNum = New System.Windows.Forms.TextBox
        Me.Label131 = New System.Windows.Forms.Label
        Me.chkWHPrintDetail = New System.Windows.Forms.CheckBox
        Me.chkWHPrintSum = New System.Windows.Forms.CheckBox
        Me.chkSelectHospital = New System.Windows.Forms.CheckBox
        Me.chkPic = New System.Windows.Forms.CheckBox
        Me.chkOldAuto = New System.Windows.Forms.CheckBox
        Me.Label133 = New System.Windows.Forms.Label
        Me.chkNewAuto = New System.Windows.Forms.CheckBox
        Me.txtPrice = New System.Windows.Forms.TextBox
        Me.txtRPrice = New System.Windows.Forms.TextBox
        Me.Label135 = New System.Windows.Forms.Label
        Me.Label136 = New System.Windows.Forms.Label
        Me.Label137 = New System.Windows.Forms.Label
        Me.txtFNMin = New System.Windows.Forms.TextBox
        Me.Label138 = New System.Windows.Forms.Label
        Me.txtProcessMax = New System.Windows.Forms.TextBox
        Me.Label139 = New System.Windows.Forms.Label
        Me.GroupBox16 = New System.Windows.Forms.GroupBox
        Me.chkWorkCount = New System.Windows.Forms.CheckBox
        Me.GroupBox17 = New System.Windows.Forms.GroupBox
        Me.cboEDept = New System.Windows.Forms.ComboBox
        Me.Label141 = New System.Windows.Forms.Label
        Me.Label140 = New System.Windows.Forms.Label
        Me.lstEmploy = New System.Windows.Forms.ListBox
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CmnuDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.lstRedoEmploy = New System.Windows.Forms.ListBox
        Me.chkRedoPerson = New System.Windows.Forms.CheckBox
        Me.chkSavePName = New System.Windows.Forms.CheckBox
        Me.DataGridViewComboBoxColumn1 = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.DataGridViewComboBoxColumn2 = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TsmDeleteDgv = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox18 = New System.Windows.Forms.GroupBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.txtMoney = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.gpbKindAndFactor = New System.Windows.Forms.GroupBox
        Me.dgvFactor = New System.Windows.Forms.DataGridView
        Me.Label60 = New System.Windows.Forms.Label
        Me.cboDateKind = New System.Windows.Forms.ComboBox
        Me.Label142 = New System.Windows.Forms.Label
        Me.chkRedoAll = New System.Windows.Forms.CheckBox
        Me.chkTryShelf = New System.Windows.Forms.CheckBox
        Me.GroupBox20 = New System.Windows.Forms.GroupBox
        Me.rdbLevel = New System.Windows.Forms.RadioButton
        Me.Label143 = New System.Windows.Forms.Label
        Me.rdbNoLevel = New System.Windows.Forms.RadioButton
        Me.cboPicSave = New System.Windows.Forms.ComboBox
        Me.Label144 = New System.Windows.Forms.Label
        Me.txtURL = New System.Windows.Forms.TextBox
        Me.Label146 = New System.Windows.Forms.Label
        Me.Label147 = New System.Windows.Forms.Label
        Me.Label148 = New System.Windows.Forms.Label
        Me.pnlIP = New System.Windows.Forms.Panel
        Me.txtUserPass = New System.Windows.Forms.TextBox
        Me.Label145 = New System.Windows.Forms.Label
        Me.txtUserName = New System.Windows.Forms.TextBox
        Me.chkAutoAccept = New System.Windows.Forms.CheckBox
        Me.txtProcedureDay = New System.Windows.Forms.TextBox
        Me.Label54 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label151 = New System.Windows.Forms.Label
        Me.cboOutputDisinfect = New System.Windows.Forms.ComboBox
        Me.Label150 = New System.Windows.Forms.Label
        Me.txtCustomerNo = New System.Windows.Forms.TextBox
        Me.Label107 = New System.Windows.Forms.Label
        Me.chkOpenProduceTemp = New System.Windows.Forms.CheckBox
        Me.chkPreDays = New System.Windows.Forms.CheckBox
        Me.chkRollBackState = New System.Windows.Forms.CheckBox
        Me.txtQRCode = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.GroupBox21 = New System.Windows.Forms.GroupBox
        Me.cmbInQC = New System.Windows.Forms.ComboBox
        Me.chkFacReason = New System.Windows.Forms.CheckBox
        Me.chkProductPrice = New System.Windows.Forms.CheckBox
        Me.chkQCresult = New System.Windows.Forms.CheckBox
        Me.GroupBox22 = New System.Windows.Forms.GroupBox
        Me.cboOutputQC = New System.Windows.Forms.ComboBox
        Me.Label113 = New System.Windows.Forms.Label
        Me.chkStarNewTry = New System.Windows.Forms.CheckBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.cboCoderKind = New System.Windows.Forms.ComboBox
        Me.Label134 = New System.Windows.Forms.Label
        Me.chkChangeSend = New System.Windows.Forms.CheckBox
        Me.chkChangeFinish = New System.Windows.Forms.CheckBox
        Me.chkChangeAccept = New System.Windows.Forms.CheckBox
        Me.lvRequireOptions = New System.Windows.Forms.ListView
        Me.cboRequireOptions = New System.Windows.Forms.ComboBox
        Me.GroupBox24 = New System.Windows.Forms.GroupBox
        Me.GroupBox23 = New System.Windows.Forms.GroupBox
        Me.GroupBox25 = New System.Windows.Forms.GroupBox
        Me.GroupBox26 = New System.Windows.Forms.GroupBox
        Me.picDesign1 = New System.Windows.Forms.PictureBox
        Me.picDesign2 = New System.Windows.Forms.PictureBox
        Me.cmdDesign1 = New System.Windows.Forms.Button
        Me.cmdDesign2 = New System.Windows.Forms.Button
        Me.chkEndExplorer = New System.Windows.Forms.CheckBox
        Me.chkSignOut = New System.Windows.Forms.CheckBox
        Me.chkIsOnlyCode = New System.Windows.Forms.CheckBox
        Me.PanelWarehouse = New System.Windows.Forms.Panel
        Me.chknoWarehouse = New System.Windows.Forms.CheckBox
        Me.lstMetal = New System.Windows.Forms.ListBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtMetal = New System.Windows.Forms.TextBox
        Me.txtFroTime = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtFirmNo = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.chkAutoFinish = New System.Windows.Forms.CheckBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.cboHospitalRequire = New System.Windows.Forms.ComboBox
        Me.lvHopitalRequireOption = New System.Windows.Forms.ListView
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.cboQCPerson = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.cboAuditorPerson = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.chkRedoMust = New System.Windows.Forms.CheckBox
        Me.chkReSave = New System.Windows.Forms.CheckBox
        Me.chkAutoTransfer = New System.Windows.Forms.CheckBox
        Me.chkBox = New System.Windows.Forms.CheckBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.cboProcess = New System.Windows.Forms.ComboBox
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.lstDirectFinish = New System.Windows.Forms.ListBox
        Me.GroupBox15 = New System.Windows.Forms.GroupBox
        Me.lstNotFinished = New System.Windows.Forms.ListBox
        Me.chkMustFinished = New System.Windows.Forms.CheckBox
        Me.cboDept1 = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.txtIntervalTime = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.chkRedoFree = New System.Windows.Forms.CheckBox
        Me.cboMaterial = New System.Windows.Forms.ComboBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.cboCounty = New System.Windows.Forms.ComboBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.cboCity = New System.Windows.Forms.ComboBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.cboProvince = New System.Windows.Forms.ComboBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.GroupBox19 = New System.Windows.Forms.GroupBox
        Me.dgvAreaDetail = New System.Windows.Forms.DataGridView
        Me.tvEmploy = New System.Windows.Forms.TreeView
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Area = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.chk = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.pnlNetOrder = New System.Windows.Forms.Panel
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.txtFTPPassword = New System.Windows.Forms.TextBox
        Me.txtFTPUser = New System.Windows.Forms.TextBox
        Me.txtFTPAddress = New System.Windows.Forms.TextBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.dtpCapCreationTime = New System.Windows.Forms.DateTimePicker
        Me.Label34 = New System.Windows.Forms.Label
        Me.chkSaveThenPrint = New System.Windows.Forms.CheckBox
        Me.chkShowHospitalProduct = New System.Windows.Forms.CheckBox
        Me.chkFacDeleteReason = New System.Windows.Forms.CheckBox
        Me.chkAskQues = New System.Windows.Forms.CheckBox
        Me.chkTryCanRedo = New System.Windows.Forms.CheckBox
        Me.lstMainMaterial = New System.Windows.Forms.ListBox
        Me.cboMainMaterial = New System.Windows.Forms.ComboBox
        Me.txtDisinfectTime = New System.Windows.Forms.TextBox
        Me.Label100 = New System.Windows.Forms.Label
        Me.Label101 = New System.Windows.Forms.Label
        Me.cmdAddDept = New System.Windows.Forms.Button
        Me.cmdDelDept = New System.Windows.Forms.Button
        Me.cmdDelAllDept = New System.Windows.Forms.Button
        Me.cmdAddAllDept = New System.Windows.Forms.Button
        Me.QCPanel = New System.Windows.Forms.Panel
        Me.QCContentTextBox = New System.Windows.Forms.TextBox
        Me.Label102 = New System.Windows.Forms.Label
        Me.Label103 = New System.Windows.Forms.Label
        Me.Label104 = New System.Windows.Forms.Label
        Me.DelQCButton = New System.Windows.Forms.Button
        Me.AddQCButton = New System.Windows.Forms.Button
        Me.QCContentListBox = New System.Windows.Forms.ListBox
        Me.QCListBox = New System.Windows.Forms.ListBox
        Me.KindComboBox = New System.Windows.Forms.ComboBox
        Me.AllListBox = New System.Windows.Forms.ListBox
        Me.Label105 = New System.Windows.Forms.Label
        Me.ProviderJudgePanel = New System.Windows.Forms.Panel
        Me.ProviderJudgeTextBox = New System.Windows.Forms.TextBox
        Me.ProviderJudgeListBox = New System.Windows.Forms.ListBox
        Me.Label106 = New System.Windows.Forms.Label
        Me.QCContentDelContextMenu = New System.Windows.Forms.ContextMenu
        Me.mnuQCContentDel = New System.Windows.Forms.MenuItem
        Me.ctmProInfo = New System.Windows.Forms.ContextMenu
        Me.mnuProInfoDel = New System.Windows.Forms.MenuItem
        Me.cboInputDisinfect = New System.Windows.Forms.ComboBox
        Me.chkRecordOnlySeq = New System.Windows.Forms.CheckBox
        Me.chkUseEmployBar = New System.Windows.Forms.CheckBox
        Me.lstDirectOut = New System.Windows.Forms.ListBox
        Me.cboDirectOut = New System.Windows.Forms.ComboBox
        Me.Label108 = New System.Windows.Forms.Label
        Me.Label109 = New System.Windows.Forms.Label
        Me.cboSendFinishTime = New System.Windows.Forms.ComboBox
        Me.plnWasteSteel = New System.Windows.Forms.Panel
        Me.ListBoxWasteName = New System.Windows.Forms.ListBox
        Me.ListBoxWasteReason = New System.Windows.Forms.ListBox
        Me.ListBoxDealMethod = New System.Windows.Forms.ListBox
        Me.Label110 = New System.Windows.Forms.Label
        Me.Label111 = New System.Windows.Forms.Label
        Me.Label112 = New System.Windows.Forms.Label
        Me.txtWasteName = New System.Windows.Forms.TextBox
        Me.txtWasteReason = New System.Windows.Forms.TextBox
        Me.txtDealMethod = New System.Windows.Forms.TextBox
        Me.Label114 = New System.Windows.Forms.Label
        Me.DutyListBox = New System.Windows.Forms.ListBox
        Me.cboDuty = New System.Windows.Forms.ComboBox
        Me.plnDuty = New System.Windows.Forms.Panel
        Me.Label116 = New System.Windows.Forms.Label
        Me.Label117 = New System.Windows.Forms.Label
        Me.Label118 = New System.Windows.Forms.Label
        Me.listAllProduct = New System.Windows.Forms.ListBox
        Me.ListHeJin = New System.Windows.Forms.ListBox
        Me.ListCiFen = New System.Windows.Forms.ListBox
        Me.tabSet = New System.Windows.Forms.TabControl
        Me.SuspendLayout()
        '
        'pnlBooking
        '
        Me.pnlBooking.Name = "pnlBooking"
        Me.pnlBooking.Dock = System.Windows.Forms.DockStyle.Fill
        Dim tabpnlBooking As New System.Windows.Forms.TabPage("pnlBooking")
        tabpnlBooking.Controls.Add(Me.pnlBooking)
        Me.tabSet.TabPages.Add(tabpnlBooking)
        Dim flppnlBooking As System.Windows.Forms.FlowLayoutPanel = NewFlow(Me.pnlBooking)
        Place(flppnlBooking, Me.cboBookingNO, "cboBookingNO")
        Place(flppnlBooking, Me.Label20, "Label20", "订单号")
        Place(flppnlBooking, Me.Label1, "Label1", "实付金额")
        Place(flppnlBooking, Me.cboPriced, "cboPriced")
        '
        'pnlOutSet
        '
        Me.pnlOutSet.Name = "pnlOutSet"
        Me.pnlOutSet.Dock = System.Windows.Forms.DockStyle.Fill
        Dim tabpnlOutSet As New System.Windows.Forms.TabPage("pnlOutSet")
        tabpnlOutSet.Controls.Add(Me.pnlOutSet)
        Me.tabSet.TabPages.Add(tabpnlOutSet)
        Dim flppnlOutSet As System.Windows.Forms.FlowLayoutPanel = NewFlow(Me.pnlOutSet)
        Place(flppnlOutSet, Me.cboOutKind, "cboOutKind")
        Place(flppnlOutSet, Me.Label3, "Label3", "出库方式")
        Place(flppnlOutSet, Me.chknoWarehouse, "chknoWarehouse", "材料存入原料仓库")
        '
        'pnlReDoReason
        '
        Me.pnlReDoReason.Name = "pnlReDoReason"
        Me.pnlReDoReason.Dock = System.Windows.Forms.DockStyle.Fill
        Dim tabpnlReDoReason As New System.Windows.Forms.TabPage("pnlReDoReason")
        tabpnlReDoReason.Controls.Add(Me.pnlReDoReason)
        Me.tabSet.TabPages.Add(tabpnlReDoReason)
        Dim flppnlReDoReason As System.Windows.Forms.FlowLayoutPanel = NewFlow(Me.pnlReDoReason)
        Place(flppnlReDoReason, Me.Label16, "Label16", "默认产品价格")
        Place(flppnlReDoReason, Me.cboProPriceKind, "cboProPriceKind")
        Place(flppnlReDoReason, Me.Label142, "Label142", "返工")
        Place(flppnlReDoReason, Me.chkRedoAll, "chkRedoAll", "返工保存牙位")
        '
        'pnlProcedure
        '
        Me.pnlProcedure.Name = "pnlProcedure"
        Me.pnlProcedure.Dock = System.Windows.Forms.DockStyle.Fill
        Dim tabpnlProcedure As New System.Windows.Forms.TabPage("pnlProcedure")
        tabpnlProcedure.Controls.Add(Me.pnlProcedure)
        Me.tabSet.TabPages.Add(tabpnlProcedure)
        Dim flppnlProcedure As System.Windows.Forms.FlowLayoutPanel = NewFlow(Me.pnlProcedure)
        '
        'pnlToothPro
        '
        Me.pnlToothPro.Name = "pnlToothPro"
        Me.pnlToothPro.Dock = System.Windows.Forms.DockStyle.Fill
        Dim tabpnlToothPro As New System.Windows.Forms.TabPage("pnlToothPro")
        tabpnlToothPro.Controls.Add(Me.pnlToothPro)
        Me.tabSet.TabPages.Add(tabpnlToothPro)
        Dim flppnlToothPro As System.Windows.Forms.FlowLayoutPanel = NewFlow(Me.pnlToothPro)
        Place(flppnlToothPro, Me.lstAnnex, "lstAnnex")
        Place(flppnlToothPro, Me.Label27, "Label27", "配件")
        Place(flppnlToothPro, Me.txtAnnex, "txtAnnex")
        Place(flppnlToothPro, Me.lstMQuality, "lstMQuality")
        Place(flppnlToothPro, Me.txtMQuality, "txtMQuality")
        Place(flppnlToothPro, Me.Label29, "Label29", "修复种类")
        Place(flppnlToothPro, Me.txtProKind, "txtProKind")
        Place(flppnlToothPro, Me.lstProKind, "lstProKind")
        '
        'pnlComInfo
        '
        Me.pnlComInfo.Name = "pnlComInfo"
        Me.pnlComInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Dim tabpnlComInfo As New System.Windows.Forms.TabPage("pnlComInfo")
        tabpnlComInfo.Controls.Add(Me.pnlComInfo)
        Me.tabSet.TabPages.Add(tabpnlComInfo)
        Dim flppnlComInfo As System.Windows.Forms.FlowLayoutPanel = NewFlow(Me.pnlComInfo)
        Place(flppnlComInfo, Me.Label39, "Label39", "公司名称")
        Place(flppnlComInfo, Me.Label40, "Label40", "电话")
        Place(flppnlComInfo, Me.Label41, "Label41", "生产许可证号")
        Place(flppnlComInfo, Me.Label42, "Label42", "医疗器械许可号")
        Place(flppnlComInfo, Me.Label38, "Label38", "传真")
        Place(flppnlComInfo, Me.Label46, "Label46", "地址")
        Place(flppnlComInfo, Me.Label43, "Label43", "宣传语")
        Place(flppnlComInfo, Me.Label44, "Label44", "公司标志")
        Place(flppnlComInfo, Me.txtCapName, "txtCapName")
        Place(flppnlComInfo, Me.txtCapTel, "txtCapTel")
        Place(flppnlComInfo, Me.txtCapNo1, "txtCapNo1")
        Place(flppnlComInfo, Me.txtCapNo2, "txtCapNo2")
        Place(flppnlComInfo, Me.txtCapFax, "txtCapFax")
        Place(flppnlComInfo, Me.txtCapAddress, "txtCapAddress")
        Place(flppnlComInfo, Me.txtCapAD, "txtCapAD")
        Place(flppnlComInfo, Me.picCapLog, "picCapLog")
        Place(flppnlComInfo, Me.cmdCapLogInput, "cmdCapLogInput", "导入标志")
        Place(flppnlComInfo, Me.Label48, "Label48", "网址")
        Place(flppnlComInfo, Me.txtWeb, "txtWeb")
        Place(flppnlComInfo, Me.chkRemindUnDefCus, "chkRemindUnDefCus", "医院未定义时提醒，不能保存")
        Place(flppnlComInfo, Me.chkRemindUnDefPro, "chkRemindUnDefPro", "产品、材料未定义或未定价时提醒")
        Place(flppnlComInfo, Me.Label15, "Label15", "制作天数")
        Place(flppnlComInfo, Me.txtPreDoDay, "txtPreDoDay")
        Place(flppnlComInfo, Me.Label49, "Label49", "订单号")
        Place(flppnlComInfo, Me.Label50, "Label50", "最大位数")
        Place(flppnlComInfo, Me.txtFNMax, "txtFNMax")
        '
        'pnlProduce
        '
        Me.pnlProduce.Name = "pnlProduce"
        Me.pnlProduce.Dock = System.Windows.Forms.DockStyle.Fill
        Dim tabpnlProduce As New System.Windows.Forms.TabPage("pnlProduce")
        tabpnlProduce.Controls.Add(Me.pnlProduce)
        Me.tabSet.TabPages.Add(tabpnlProduce)
        Dim flppnlProduce As System.Windows.Forms.FlowLayoutPanel = NewFlow(Me.pnlProduce)
        Place(flppnlProduce, Me.chkTryShelf, "chkTryShelf", "发货时可选试戴带架")
        Place(flppnlProduce, Me.lstBoxColor, "lstBoxColor")
        Place(flppnlProduce, Me.Label53, "Label53", "盒子颜色")
        Place(flppnlProduce, Me.txtBoxColor, "txtBoxColor")
        Place(flppnlProduce, Me.cboBoxColorDay, "cboBoxColorDay")
        Place(flppnlProduce, Me.chkAutoIndex, "chkAutoIndex", "新订单不自动生成订单号")
        Place(flppnlProduce, Me.chkAllowDefProOnly, "chkAllowDefProOnly", "只允许录入已定义的产品")
        Place(flppnlProduce, Me.chkEmployDept, "chkEmployDept", "审核人与制作人须同部门")
        Place(flppnlProduce, Me.chkIsNotChangeFTime, "chkIsNotChangeFTime", "再次交货不修改完成日期")
        Place(flppnlProduce, Me.GroupBox4, "GroupBox4", "部门自动登录")
        Dim flpGroupBox4 As System.Windows.Forms.FlowLayoutPanel = NewFlow(Me.GroupBox4)
        Place(flpGroupBox4, Me.msgDeptPeople, "msgDeptPeople")
        Me.msgDeptPeople.Cols = 3
        Me.msgDeptPeople.set_TextMatrix(0, 1, "系统用户")
        Me.msgDeptPeople.set_TextMatrix(0, 2, "登陆用户")
        Place(flpGroupBox4, Me.cboDeptOperator, "cboDeptOperator")
        Place(flpGroupBox4, Me.txtIP, "txtIP")
        Place(flpGroupBox4, Me.chkDivision, "chkDivision", "分诊时间")
        Place(flpGroupBox4, Me.dtpDivision, "dtpDivision")
        Place(flpGroupBox4, Me.Label61, "Label61", "产品大类")
        Place(flpGroupBox4, Me.Label63, "Label63", "可选产品")
        Place(flpGroupBox4, Me.Label64, "Label64", "已选产品")
        Place(flpGroupBox4, Me.cmdDelAll, "cmdDelAll", "全部删除")
        Place(flpGroupBox4, Me.cmdAddAll, "cmdAddAll", "全部添加")
        Place(flpGroupBox4, Me.cboKind, "cboKind")
        Place(flpGroupBox4, Me.lstAll, "lstAll")
        Place(flpGroupBox4, Me.cmdAdd, "cmdAdd", "添加")
        Place(flpGroupBox4, Me.cmdDel, "cmdDel", "删除")
        Place(flpGroupBox4, Me.lstPart, "lstPart")
        Place(flpGroupBox4, Me.lstPro, "lstPro")
        Place(flpGroupBox4, Me.cboProkind, "cboProkind")
        Place(flpGroupBox4, Me.Label65, "Label65", "备注")
        Place(flpGroupBox4, Me.lstRemark, "lstRemark")
        Place(flpGroupBox4, Me.txtInputRemark, "txtInputRemark")
        Place(flpGroupBox4, Me.PictureBox3, "PictureBox3")
        Place(flpGroupBox4, Me.lblTryKindDef, "lblTryKindDef", "试戴类型")
        Place(flpGroupBox4, Me.chkAverage, "chkAverage", "按生产日期出库")
        Place(flpGroupBox4, Me.Label28, "Label28", "牙位格式")
        Place(flpGroupBox4, Me.radPos0, "radPos0", "中国")
        Place(flpGroupBox4, Me.Label67, "Label67", "使用该格式的国家")
        Place(flpGroupBox4, Me.lstChina, "lstChina")
        Place(flpGroupBox4, Me.lstEurope, "lstEurope")
        Place(flpGroupBox4, Me.lstUSA, "lstUSA")
        Place(flpGroupBox4, Me.radPos1, "radPos1", "欧洲")
        Place(flpGroupBox4, Me.radPos2, "radPos2", "美国")
        Place(flpGroupBox4, Me.lstAllCountry, "lstAllCountry")
        Place(flpGroupBox4, Me.lstLostPosPro, "lstLostPosPro")
        Place(flpGroupBox4, Me.Label68, "Label68", "产品名称")
        Place(flpGroupBox4, Me.cboProName, "cboProName")
        Place(flpGroupBox4, Me.cboProceReDoSet, "cboProceReDoSet")
        Place(flpGroupBox4, Me.chkUseChPro, "chkUseChPro", "不按客户国家筛选产品")
        Place(flpGroupBox4, Me.chkNoAddToHos, "chkNoAddToHos", "新产品不加入医院价格表")
        Place(flpGroupBox4, Me.chkAssessor, "chkAssessor", "检验须审核人")
        Place(flpGroupBox4, Me.chkWorkerSelf, "chkWorkerSelf", "制作人自行派工")
        '
        'pnlContrast
        '
        Me.pnlContrast.Name = "pnlContrast"
        Me.pnlContrast.Dock = System.Windows.Forms.DockStyle.Fill
        Dim tabpnlContrast As New System.Windows.Forms.TabPage("pnlContrast")
        tabpnlContrast.Controls.Add(Me.pnlContrast)
        Me.tabSet.TabPages.Add(tabpnlContrast)
        Dim flppnlContrast As System.Windows.Forms.FlowLayoutPanel = NewFlow(Me.pnlContrast)
        Place(flppnlContrast, Me.Label77, "Label77", "质检")
        Place(flppnlContrast, Me.Label78, "Label78", "发货")
        Place(flppnlContrast, Me.txtFinish, "txtFinish")
        Place(flppnlContrast, Me.txtSend, "txtSend")
        Place(flppnlContrast, Me.chkAutoChangeTryState, "chkAutoChangeTryState", "发货时自动改变试戴状态")
        Place(flppnlContrast, Me.Label79, "Label79", "认证号1")
        Place(flppnlContrast, Me.Label80, "Label80", "认证号2")
        Place(flppnlContrast, Me.txtCerNum1, "txtCerNum1")
        Place(flppnlContrast, Me.txtCerNum2, "txtCerNum2")
        Place(flppnlContrast, Me.txtPosUp, "txtPosUp")
        Place(flppnlContrast, Me.Label81, "Label81", "上颌")
        Place(flppnlContrast, Me.txtPosDown, "txtPosDown")
        Place(flppnlContrast, Me.Label82, "Label82", "下颌")
        Place(flppnlContrast, Me.chkAutoShowInput, "chkAutoShowInput", "订单录入记入制作流程")
        Place(flppnlContrast, Me.chkAutoShowFinish, "chkAutoShowFinish", "质检发货记入制作流程")
        Place(flppnlContrast, Me.Label83, "Label83", "未完成流程的处理方式")
        Place(flppnlContrast, Me.cboDealUnfinishRecord, "cboDealUnfinishRecord")
        Place(flppnlContrast, Me.chkAutoChangeTBState, "chkAutoChangeTBState", "打印印模、咬合板印模标识")
        Place(flppnlContrast, Me.chkSaveMakePerson, "chkSaveMakePerson", "保存制作人")
        Place(flppnlContrast, Me.Label86, "Label86", "试戴类型")
        Place(flppnlContrast, Me.Label87, "Label87", "性别")
        Place(flppnlContrast, Me.txtTryKind, "txtTryKind")
        Place(flppnlContrast, Me.txtSex, "txtSex")
        Place(flppnlContrast, Me.lblPSex, "lblPSex", "病人性别")
        Place(flppnlContrast, Me.txtPSex, "txtPSex")
        Place(flppnlContrast, Me.lstPSex, "lstPSex")
        '
        'pnlCustom
        '
        Me.pnlCustom.Name = "pnlCustom"
        Me.pnlCustom.Dock = System.Windows.Forms.DockStyle.Fill
        Dim tabpnlCustom As New System.Windows.Forms.TabPage("pnlCustom")
        tabpnlCustom.Controls.Add(Me.pnlCustom)
        Me.tabSet.TabPages.Add(tabpnlCustom)
        Dim flppnlCustom As System.Windows.Forms.FlowLayoutPanel = NewFlow(Me.pnlCustom)
        Place(flppnlCustom, Me.Label90, "Label90", "不打印金额的客户类型")
        Place(flppnlCustom, Me.cboCustomKind, "cboCustomKind")
        Place(flppnlCustom, Me.lstCustomKind, "lstCustomKind")
        Place(flppnlCustom, Me.Label91, "Label91", "盒子颜色依据")
        Place(flppnlCustom, Me.chkBigDeptProOnly, "chkBigDeptProOnly", "只显示本直属部门的产品")
        Place(flppnlCustom, Me.Label55, "Label55", "订单类型")
        Place(flppnlCustom, Me.txtReasonDept, "txtReasonDept")
        Place(flppnlCustom, Me.cboBoxColorTime, "cboBoxColorTime")
        Place(flppnlCustom, Me.Label14, "Label14", "自动备注的窗口")
        Place(flppnlCustom, Me.lstAutoRemark, "lstAutoRemark")
        Place(flppnlCustom, Me.cboAutoRemark, "cboAutoRemark")
        Place(flppnlCustom, Me.Label85, "Label85", "客户类型")
        Place(flppnlCustom, Me.Label92, "Label92", "专门员工")
        Place(flppnlCustom, Me.lstCusEmp, "lstCusEmp")
        Place(flppnlCustom, Me.cboCusKind, "cboCusKind")
        Place(flppnlCustom, Me.cboSpeEmp, "cboSpeEmp")
        Place(flppnlCustom, Me.Label93, "Label93", "专门部门")
        Place(flppnlCustom, Me.Label94, "Label94", "返工员工")
        Place(flppnlCustom, Me.cboSpeDept, "cboSpeDept")
        Place(flppnlCustom, Me.lstReDoEmp, "lstReDoEmp")
        Place(flppnlCustom, Me.Label95, "Label95", "指定方式")
        Place(flppnlCustom, Me.radCusEmp, "radCusEmp", "按客户类型指定员工")
        Place(flppnlCustom, Me.radReDoEmp, "radReDoEmp", "指定返工员工")
        Place(flppnlCustom, Me.GroupBox7, "GroupBox7", "")
        Dim flpGroupBox7 As System.Windows.Forms.FlowLayoutPanel = NewFlow(Me.GroupBox7)
        Place(flppnlCustom, Me.GroupBox8, "GroupBox8", "")
        Dim flpGroupBox8 As System.Windows.Forms.FlowLayoutPanel = NewFlow(Me.GroupBox8)
        '
        'pnlAskDelay
        '
        Me.pnlAskDelay.Name = "pnlAskDelay"
        Me.pnlAskDelay.Dock = System.Windows.Forms.DockStyle.Fill
        Dim tabpnlAskDelay As New System.Windows.Forms.TabPage("pnlAskDelay")
        tabpnlAskDelay.Controls.Add(Me.pnlAskDelay)
        Me.tabSet.TabPages.Add(tabpnlAskDelay)
        Dim flppnlAskDelay As System.Windows.Forms.FlowLayoutPanel = NewFlow(Me.pnlAskDelay)
        Place(flppnlAskDelay, Me.lstADAnswer, "lstADAnswer")
        Place(flppnlAskDelay, Me.lstADQuestion, "lstADQuestion")
        Place(flppnlAskDelay, Me.txtADQuestion, "txtADQuestion")
        Place(flppnlAskDelay, Me.txtADAnswer, "txtADAnswer")
        '
        'pnlMQC
        '
        Me.pnlMQC.Name = "pnlMQC"
        Me.pnlMQC.Dock = System.Windows.Forms.DockStyle.Fill
        Dim tabpnlMQC As New System.Windows.Forms.TabPage("pnlMQC")
        tabpnlMQC.Controls.Add(Me.pnlMQC)
        Me.tabSet.TabPages.Add(tabpnlMQC)
        Dim flppnlMQC As System.Windows.Forms.FlowLayoutPanel = NewFlow(Me.pnlMQC)
        Place(flppnlMQC, Me.Label96, "Label96", "生产工序")
        Place(flppnlMQC, Me.Label98, "Label98", "质检工序")
        Place(flppnlMQC, Me.Label99, "Label99", "质检内容")
        Place(flppnlMQC, Me.GroupBox9, "GroupBox9", "过程质检工序")
        Dim flpGroupBox9 As System.Windows.Forms.FlowLayoutPanel = NewFlow(Me.GroupBox9)
        Place(flpGroupBox9, Me.Label97, "Label97", "质检类别")
        Place(flpGroupBox9, Me.lstWorkDept, "lstWorkDept")
        Place(flpGroupBox9, Me.lstMQCDept, "lstMQCDept")
        Place(flpGroupBox9, Me.lstMQCcontent, "lstMQCcontent")
        Place(flpGroupBox9, Me.radCeramic, "radCeramic", "烤瓷")
        Place(flpGroupBox9, Me.radFound, "radFound", "铸造冠")
        Place(flpGroupBox9, Me.radActive, "radActive", "活动")
        Place(flpGroupBox9, Me.lstMQCclass, "lstMQCclass")
        Place(flpGroupBox9, Me.cboMQCclass, "cboMQCclass")
        Place(flpGroupBox9, Me.txtMQCcontent, "txtMQCcontent")
        Place(flpGroupBox9, Me.cbokindProduct, "cbokindProduct")
        Place(flpGroupBox9, Me.btnCiFenAddAll, "btnCiFenAddAll", "全部加入瓷粉")
        Place(flpGroupBox9, Me.btnCiFenAdd, "btnCiFenAdd", "加入瓷粉")
        Place(flpGroupBox9, Me.btnCifenDel, "btnCifenDel", "删除瓷粉")
        Place(flpGroupBox9, Me.btnCiFenDelAll, "btnCiFenDelAll", "删除全部瓷粉")
        Place(flpGroupBox9, Me.btnHeJinDelAll, "btnHeJinDelAll", "删除全部合金")
        Place(flpGroupBox9, Me.btnHeJinDel, "btnHeJinDel", "删除合金")
        Place(flpGroupBox9, Me.btnHeJinAdd, "btnHeJinAdd", "加入合金")
        Place(flpGroupBox9, Me.btnHeJinAddAll, "btnHeJinAddAll", "全部加入合金")
        Place(flpGroupBox9, Me.PictureBox5, "PictureBox5")
        Place(flpGroupBox9, Me.chkIsFinish, "chkIsFinish", "完成")
        Place(flpGroupBox9, Me.cboSellDept, "cboSellDept")
        Place(flpGroupBox9, Me.Label119, "Label119", "修改时限")
        Place(flpGroupBox9, Me.txtLimitTime, "txtLimitTime")
        Place(flpGroupBox9, Me.Label121, "Label121", "小时")
        Place(flpGroupBox9, Me.Label122, "Label122", "工商注册号")
        Place(flpGroupBox9, Me.txtCapNo0, "txtCapNo0")
        Place(flpGroupBox9, Me.lstNobleMDept, "lstNobleMDept")
        Place(flpGroupBox9, Me.Label123, "Label123", "敏感部门")
        Place(flpGroupBox9, Me.txtAddNMDept, "txtAddNMDept")
        Place(flppnlMQC, Me.GroupBox11, "GroupBox11", "快递公司设置")
        Dim flpGroupBox11 As System.Windows.Forms.FlowLayoutPanel = NewFlow(Me.GroupBox11)
        Place(flpGroupBox11, Me.txtSendNum, "txtSendNum")
        Place(flpGroupBox11, Me.txtSendCom, "txtSendCom")
        Place(flpGroupBox11, Me.msgSendCom, "msgSendCom")
        Me.msgSendCom.Cols = 3
        Me.msgSendCom.set_TextMatrix(0, 1, "单号前三位")
        Me.msgSendCom.set_TextMatrix(0, 2, "快递公司")
        Place(flpGroupBox11, Me.Label126, "Label126", "烤瓷")
        Place(flpGroupBox11, Me.Label127, "Label127", "铸造冠")
        Place(flpGroupBox11, Me.Label128, "Label128", "活动")
        Place(flpGroupBox11, Me.txtQCKind1, "txtQCKind1")
        Place(flpGroupBox11, Me.txtQCKind2, "txtQCKind2")
        Place(flpGroupBox11, Me.txtQCKind3, "txtQCKind3")
        Place(flpGroupBox11, Me.cmdQCPersonDept, "cmdQCPersonDept", "质检工序人员")
        Place(flpGroupBox11, Me.chkAutoQC, "chkAutoQC", "自动质检")
        Place(flpGroupBox11, Me.lstWareHouseClass, "lstWareHouseClass")
        Place(flpGroupBox11, Me.Label129, "Label129", "库管目录")
        Place(flpGroupBox11, Me.cboWareHouseClass, "cboWareHouseClass")
        Place(flpGroupBox11, Me.chkAutoDistinct, "chkAutoDistinct", "自动区分")
        Place(flpGroupBox11, Me.chkGetAtFirst, "chkGetAtFirst", "按第一个接收人的时间计算工时")
        Place(flpGroupBox11, Me.RadioButton1, "RadioButton1", "加天数方式1")
        Place(flpGroupBox11, Me.RadioButton2, "RadioButton2", "加天数方式2")
        '
        'PlnAsk
        '
        Me.PlnAsk.Name = "PlnAsk"
        Me.PlnAsk.Dock = System.Windows.Forms.DockStyle.Fill
        Dim tabPlnAsk As New System.Windows.Forms.TabPage("PlnAsk")
        tabPlnAsk.Controls.Add(Me.PlnAsk)
        Me.tabSet.TabPages.Add(tabPlnAsk)
        Dim flpPlnAsk As System.Windows.Forms.FlowLayoutPanel = NewFlow(Me.PlnAsk)
        Place(flpPlnAsk, Me.GroupBox12, "GroupBox12", "封蜡问题")
        Dim flpGroupBox12 As System.Windows.Forms.FlowLayoutPanel = NewFlow(Me.GroupBox12)
        Place(flpGroupBox12, Me.txtAQuestion, "txtAQuestion")
        Place(flpGroupBox12, Me.lstAsk, "lstAsk")
        Place(flpPlnAsk, Me.GroupBox13, "GroupBox13", "新医生、新医院")
        Dim flpGroupBox13 As System.Windows.Forms.FlowLayoutPanel = NewFlow(Me.GroupBox13)
        Place(flpGroupBox13, Me.chkNewDoctor, "chkNewDoctor", "新医生")
        Place(flpGroupBox13, Me.chkNewHospital, "chkNewHospital", "新医院")
        Place(flpGroupBox13, Me.Label12, "Label12", "天数")
        Place(flpGroupBox13, Me.txtDay, "txtDay")
        Place(flpGroupBox13, Me.chkLater, "chkLater", "延迟时间")
        Place(flpGroupBox13, Me.dtpLater, "dtpLater")
        Place(flpPlnAsk, Me.GroupBox14, "GroupBox14", "订单录入")
        Dim flpGroupBox14 As System.Windows.Forms.FlowLayoutPanel = NewFlow(Me.GroupBox14)
        Place(flpGroupBox14, Me.chkRPrice, "chkRPrice", "实价")
        Place(flpGroupBox14, Me.chkPrice, "chkPrice", "报价")
        Place(flpGroupBox14, Me.Label47, "Label47", "重做费")
        Place(flpGroupBox14, Me.txtRedoNum, "txtRedoNum")
        Place(flpGroupBox14, Me.Label132, "Label132", "返修费")
        Place(flpGroupBox14, Me.txtRepairNum, "txtRepairNum")
        Place(flpGroupBox14, Me.Label131, "Label131", "（0-10）")
        Place(flpGroupBox14, Me.chkWHPrintDetail, "chkWHPrintDetail", "申领单打印明细")
        Place(flpGroupBox14, Me.chkWHPrintSum, "chkWHPrintSum", "申领单打印汇总")
        Place(flpGroupBox14, Me.chkSelectHospital, "chkSelectHospital", "选择送货单位")
        Place(flpGroupBox14, Me.chkPic, "chkPic", "订单拍照")
        Place(flpGroupBox14, Me.chkOldAuto, "chkOldAuto", "修改订单时")
        Place(flpGroupBox14, Me.Label133, "Label133", "自动保存照片：")
        Place(flpGroupBox14, Me.chkNewAuto, "chkNewAuto", "新建订单时")
        Place(flpGroupBox14, Me.txtPrice, "txtPrice")
        Place(flpGroupBox14, Me.txtRPrice, "txtRPrice")
        Place(flpGroupBox14, Me.Label135, "Label135", "报价")
        Place(flpGroupBox14, Me.Label136, "Label136", "实价")
        Place(flpGroupBox14, Me.Label137, "Label137", "订单号最小位数")
        Place(flpGroupBox14, Me.txtFNMin, "txtFNMin")
        Place(flpGroupBox14, Me.Label138, "Label138", "工序最大位数")
        Place(flpGroupBox14, Me.txtProcessMax, "txtProcessMax")
        Place(flpGroupBox14, Me.Label139, "Label139", "位")
        Place(flpPlnAsk, Me.GroupBox16, "GroupBox16", "工作量统计")
        Dim flpGroupBox16 As System.Windows.Forms.FlowLayoutPanel = NewFlow(Me.GroupBox16)
        Place(flpGroupBox16, Me.chkWorkCount, "chkWorkCount", "统计工作量")
        Place(flpPlnAsk, Me.GroupBox17, "GroupBox17", "内返权限人")
        Dim flpGroupBox17 As System.Windows.Forms.FlowLayoutPanel = NewFlow(Me.GroupBox17)
        Place(flpGroupBox17, Me.cboEDept, "cboEDept")
        Place(flpGroupBox17, Me.Label141, "Label141", "部门员工")
        Place(flpGroupBox17, Me.Label140, "Label140", "内返权限人")
        Place(flpGroupBox17, Me.lstEmploy, "lstEmploy")
        Place(flpGroupBox17, Me.lstRedoEmploy, "lstRedoEmploy")
        Place(flpGroupBox17, Me.chkRedoPerson, "chkRedoPerson", "重做员工输入工号")
        Place(flpGroupBox17, Me.chkSavePName, "chkSavePName", "医生不定义不允许保存")
        '
        'gpbKindAndFactor
        '
        Me.gpbKindAndFactor.Name = "gpbKindAndFactor"
        Me.gpbKindAndFactor.Dock = System.Windows.Forms.DockStyle.Fill
        Dim tabgpbKindAndFactor As New System.Windows.Forms.TabPage("gpbKindAndFactor")
        tabgpbKindAndFactor.Controls.Add(Me.gpbKindAndFactor)
        Me.tabSet.TabPages.Add(tabgpbKindAndFactor)
        Dim flpgpbKindAndFactor As System.Windows.Forms.FlowLayoutPanel = NewFlow(Me.gpbKindAndFactor)
        Place(flpgpbKindAndFactor, Me.dgvFactor, "dgvFactor")
        Place(flpgpbKindAndFactor, Me.Label60, "Label60", "统计日期")
        Place(flpgpbKindAndFactor, Me.cboDateKind, "cboDateKind")
        '工资计算和每点金额在系数组之外：不按工种系数会停用系数组
        Dim flpDodSet As System.Windows.Forms.FlowLayoutPanel = NewFlow(tabgpbKindAndFactor)
        flpDodSet.Dock = System.Windows.Forms.DockStyle.Top
        flpDodSet.Height = 70
        Place(flpDodSet, Me.GroupBox20, "GroupBox20", "工资计算")
        Me.GroupBox20.Size = New System.Drawing.Size(320, 60)
        Dim flpGroupBox20 As System.Windows.Forms.FlowLayoutPanel = NewFlow(Me.GroupBox20)
        Place(flpGroupBox20, Me.rdbLevel, "rdbLevel", "按工种系数")
        Place(flpGroupBox20, Me.Label143, "Label143", "或")
        Place(flpGroupBox20, Me.rdbNoLevel, "rdbNoLevel", "不按工种系数")
        Place(flpDodSet, Me.GroupBox18, "GroupBox18", "工资")
        Me.GroupBox18.Size = New System.Drawing.Size(320, 60)
        Dim flpGroupBox18 As System.Windows.Forms.FlowLayoutPanel = NewFlow(Me.GroupBox18)
        Place(flpGroupBox18, Me.Label23, "Label23", "每点金额")
        Place(flpGroupBox18, Me.txtMoney, "txtMoney")
        Place(flpGroupBox18, Me.Label22, "Label22", "元")
        '
        'pnlIP
        '
        Me.pnlIP.Name = "pnlIP"
        Me.pnlIP.Dock = System.Windows.Forms.DockStyle.Fill
        Dim tabpnlIP As New System.Windows.Forms.TabPage("pnlIP")
        tabpnlIP.Controls.Add(Me.pnlIP)
        Me.tabSet.TabPages.Add(tabpnlIP)
        Dim flppnlIP As System.Windows.Forms.FlowLayoutPanel = NewFlow(Me.pnlIP)
        Place(flppnlIP, Me.txtUserPass, "txtUserPass")
        Place(flppnlIP, Me.Label145, "Label145", "用户名")
        Place(flppnlIP, Me.txtUserName, "txtUserName")
        Place(flppnlIP, Me.chkAutoAccept, "chkAutoAccept", "自动验收")
        Place(flppnlIP, Me.txtProcedureDay, "txtProcedureDay")
        Place(flppnlIP, Me.Label54, "Label54", "工序天数")
        Place(flppnlIP, Me.Label146, "Label146", "图片保存位置")
        Place(flppnlIP, Me.cboPicSave, "cboPicSave")
        Place(flppnlIP, Me.Label144, "Label144", "远程地址")
        Place(flppnlIP, Me.txtURL, "txtURL")
        Place(flppnlIP, Me.Label147, "Label147", "登录用户")
        Place(flppnlIP, Me.Label148, "Label148", "登录密码")
        '
        'Panel1
        '
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Dim tabPanel1 As New System.Windows.Forms.TabPage("Panel1")
        tabPanel1.Controls.Add(Me.Panel1)
        Me.tabSet.TabPages.Add(tabPanel1)
        Dim flpPanel1 As System.Windows.Forms.FlowLayoutPanel = NewFlow(Me.Panel1)
        Place(flpPanel1, Me.Label151, "Label151", "出厂消毒工序")
        Place(flpPanel1, Me.cboOutputDisinfect, "cboOutputDisinfect")
        Place(flpPanel1, Me.Label150, "Label150", "客户编号")
        Place(flpPanel1, Me.txtCustomerNo, "txtCustomerNo")
        Place(flpPanel1, Me.Label107, "Label107", "制作流程")
        Place(flpPanel1, Me.chkOpenProduceTemp, "chkOpenProduceTemp", "使用临时制作过程表")
        Place(flpPanel1, Me.chkPreDays, "chkPreDays", "按产品所含天数")
        Place(flpPanel1, Me.chkRollBackState, "chkRollBackState", "回退时确定员工")
        Place(flpPanel1, Me.txtQRCode, "txtQRCode")
        Place(flpPanel1, Me.Label25, "Label25", "二维码格式")
        Place(flpPanel1, Me.Label26, "Label26", "")
        Place(flpPanel1, Me.GroupBox21, "GroupBox21", "入厂质检")
        Dim flpGroupBox21 As System.Windows.Forms.FlowLayoutPanel = NewFlow(Me.GroupBox21)
        Place(flpGroupBox21, Me.cmbInQC, "cmbInQC")
        Place(flpGroupBox21, Me.chkFacReason, "chkFacReason", "修改订单时录入原因")
        Place(flpGroupBox21, Me.chkProductPrice, "chkProductPrice", "按产品的免费设置计价")
        Place(flpGroupBox21, Me.chkQCresult, "chkQCresult", "质检结果")
        Place(flpPanel1, Me.GroupBox22, "GroupBox22", "出厂质检")
        Dim flpGroupBox22 As System.Windows.Forms.FlowLayoutPanel = NewFlow(Me.GroupBox22)
        Place(flpGroupBox22, Me.cboOutputQC, "cboOutputQC")
        Place(flpGroupBox22, Me.Label113, "Label113", "出厂质检工序")
        Place(flpGroupBox22, Me.chkStarNewTry, "chkStarNewTry", "试戴订单开新单重新开始流程")
        '
        'Panel3
        '
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Dim tabPanel3 As New System.Windows.Forms.TabPage("Panel3")
        tabPanel3.Controls.Add(Me.Panel3)
        Me.tabSet.TabPages.Add(tabPanel3)
        Dim flpPanel3 As System.Windows.Forms.FlowLayoutPanel = NewFlow(Me.Panel3)
        Place(flpPanel3, Me.cboCoderKind, "cboCoderKind")
        Place(flpPanel3, Me.Label134, "Label134", "不能修改的时间")
        Place(flpPanel3, Me.chkChangeSend, "chkChangeSend", "发货时间")
        Place(flpPanel3, Me.chkChangeFinish, "chkChangeFinish", "完成时间")
        Place(flpPanel3, Me.chkChangeAccept, "chkChangeAccept", "收模时间")
        Place(flpPanel3, Me.lvRequireOptions, "lvRequireOptions")
        Place(flpPanel3, Me.cboRequireOptions, "cboRequireOptions")
        Place(flpPanel3, Me.GroupBox24, "GroupBox24", "")
        Dim flpGroupBox24 As System.Windows.Forms.FlowLayoutPanel = NewFlow(Me.GroupBox24)
        Place(flpPanel3, Me.GroupBox23, "GroupBox23", "")
        Dim flpGroupBox23 As System.Windows.Forms.FlowLayoutPanel = NewFlow(Me.GroupBox23)
        Place(flpPanel3, Me.GroupBox25, "GroupBox25", "")
        Dim flpGroupBox25 As System.Windows.Forms.FlowLayoutPanel = NewFlow(Me.GroupBox25)
        Place(flpPanel3, Me.GroupBox26, "GroupBox26", "设计单")
        Dim flpGroupBox26 As System.Windows.Forms.FlowLayoutPanel = NewFlow(Me.GroupBox26)
        Place(flpGroupBox26, Me.picDesign1, "picDesign1")
        Place(flpGroupBox26, Me.picDesign2, "picDesign2")
        Place(flpGroupBox26, Me.cmdDesign1, "cmdDesign1", "导入支架设计单")
        Place(flpGroupBox26, Me.cmdDesign2, "cmdDesign2", "导入基牙设计单")
        Place(flpGroupBox26, Me.chkEndExplorer, "chkEndExplorer", "结束资源管理器")
        Place(flpGroupBox26, Me.chkSignOut, "chkSignOut", "退出时注销系统用户")
        Place(flpGroupBox26, Me.chkIsOnlyCode, "chkIsOnlyCode", "医院简写")
        '
        'PanelWarehouse
        '
        Me.PanelWarehouse.Name = "PanelWarehouse"
        Me.PanelWarehouse.Dock = System.Windows.Forms.DockStyle.Fill
        Dim tabPanelWarehouse As New System.Windows.Forms.TabPage("PanelWarehouse")
        tabPanelWarehouse.Controls.Add(Me.PanelWarehouse)
        Me.tabSet.TabPages.Add(tabPanelWarehouse)
        Dim flpPanelWarehouse As System.Windows.Forms.FlowLayoutPanel = NewFlow(Me.PanelWarehouse)
        Place(flpPanelWarehouse, Me.lstMetal, "lstMetal")
        Place(flpPanelWarehouse, Me.Label2, "Label2", "默认贵金属")
        Place(flpPanelWarehouse, Me.txtMetal, "txtMetal")
        Place(flpPanelWarehouse, Me.txtFroTime, "txtFroTime")
        Place(flpPanelWarehouse, Me.Label5, "Label5", "客户合作次数")
        Place(flpPanelWarehouse, Me.Label4, "Label4", "厂商编号")
        Place(flpPanelWarehouse, Me.txtFirmNo, "txtFirmNo")
        Place(flpPanelWarehouse, Me.Label6, "Label6", "")
        Place(flpPanelWarehouse, Me.chkAutoFinish, "chkAutoFinish", "自动完工")
        Place(flpPanelWarehouse, Me.GroupBox3, "GroupBox3", "医院必填项")
        Dim flpGroupBox3 As System.Windows.Forms.FlowLayoutPanel = NewFlow(Me.GroupBox3)
        Place(flpGroupBox3, Me.cboHospitalRequire, "cboHospitalRequire")
        Place(flpGroupBox3, Me.lvHopitalRequireOption, "lvHopitalRequireOption")
        Place(flpPanelWarehouse, Me.GroupBox5, "GroupBox5", "质检人")
        Dim flpGroupBox5 As System.Windows.Forms.FlowLayoutPanel = NewFlow(Me.GroupBox5)
        Place(flpGroupBox5, Me.cboQCPerson, "cboQCPerson")
        Place(flpGroupBox5, Me.Label7, "Label7", "质检员")
        Place(flpPanelWarehouse, Me.GroupBox6, "GroupBox6", "审核人")
        Dim flpGroupBox6 As System.Windows.Forms.FlowLayoutPanel = NewFlow(Me.GroupBox6)
        Place(flpGroupBox6, Me.cboAuditorPerson, "cboAuditorPerson")
        Place(flpGroupBox6, Me.Label8, "Label8", "审核人")
        Place(flpGroupBox6, Me.chkRedoMust, "chkRedoMust", "返工必填")
        Place(flpGroupBox6, Me.chkReSave, "chkReSave", "返工重新保存")
        Place(flpGroupBox6, Me.chkAutoTransfer, "chkAutoTransfer", "部门返工自动转外发返工")
        Place(flpGroupBox6, Me.chkBox, "chkBox", "生成口腔科箱号")
        Place(flpGroupBox6, Me.Label9, "Label9", "直接完成的工序")
        Place(flpGroupBox6, Me.cboProcess, "cboProcess")
        Place(flpPanelWarehouse, Me.GroupBox10, "GroupBox10", "直接完成的工序")
        Dim flpGroupBox10 As System.Windows.Forms.FlowLayoutPanel = NewFlow(Me.GroupBox10)
        Place(flpGroupBox10, Me.lstDirectFinish, "lstDirectFinish")
        Place(flpPanelWarehouse, Me.GroupBox15, "GroupBox15", "必须完成的工序")
        Dim flpGroupBox15 As System.Windows.Forms.FlowLayoutPanel = NewFlow(Me.GroupBox15)
        Place(flpGroupBox15, Me.lstNotFinished, "lstNotFinished")
        Place(flpGroupBox15, Me.chkMustFinished, "chkMustFinished", "强制完成")
        Place(flpGroupBox15, Me.cboDept1, "cboDept1")
        Place(flpGroupBox15, Me.Label10, "Label10", "工序")
        '
        'Panel4
        '
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Dim tabPanel4 As New System.Windows.Forms.TabPage("Panel4")
        tabPanel4.Controls.Add(Me.Panel4)
        Me.tabSet.TabPages.Add(tabPanel4)
        Dim flpPanel4 As System.Windows.Forms.FlowLayoutPanel = NewFlow(Me.Panel4)
        '
        'Panel2
        '
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Dim tabPanel2 As New System.Windows.Forms.TabPage("Panel2")
        tabPanel2.Controls.Add(Me.Panel2)
        Me.tabSet.TabPages.Add(tabPanel2)
        Dim flpPanel2 As System.Windows.Forms.FlowLayoutPanel = NewFlow(Me.Panel2)
        Place(flpPanel2, Me.txtIntervalTime, "txtIntervalTime")
        Place(flpPanel2, Me.Label13, "Label13", "间隔时间")
        Place(flpPanel2, Me.Label11, "Label11", "")
        Place(flpPanel2, Me.chkRedoFree, "chkRedoFree", "重做默认免费")
        Place(flpPanel2, Me.cboMaterial, "cboMaterial")
        Place(flpPanel2, Me.Label17, "Label17", "发货时编流水号")
        Place(flpPanel2, Me.Label30, "Label30", "县区")
        Place(flpPanel2, Me.cboCounty, "cboCounty")
        Place(flpPanel2, Me.Label21, "Label21", "城市")
        Place(flpPanel2, Me.cboCity, "cboCity")
        Place(flpPanel2, Me.Label19, "Label19", "省份")
        Place(flpPanel2, Me.cboProvince, "cboProvince")
        Place(flpPanel2, Me.Label18, "Label18", "公司所在地")
        Place(flpPanel2, Me.GroupBox19, "GroupBox19", "业务员地区")
        Dim flpGroupBox19 As System.Windows.Forms.FlowLayoutPanel = NewFlow(Me.GroupBox19)
        Place(flpGroupBox19, Me.dgvAreaDetail, "dgvAreaDetail")
        Place(flpGroupBox19, Me.tvEmploy, "tvEmploy")
        '
        'pnlNetOrder
        '
        Me.pnlNetOrder.Name = "pnlNetOrder"
        Me.pnlNetOrder.Dock = System.Windows.Forms.DockStyle.Fill
        Dim tabpnlNetOrder As New System.Windows.Forms.TabPage("pnlNetOrder")
        tabpnlNetOrder.Controls.Add(Me.pnlNetOrder)
        Me.tabSet.TabPages.Add(tabpnlNetOrder)
        Dim flppnlNetOrder As System.Windows.Forms.FlowLayoutPanel = NewFlow(Me.pnlNetOrder)
        '
        'Panel5
        '
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Dim tabPanel5 As New System.Windows.Forms.TabPage("Panel5")
        tabPanel5.Controls.Add(Me.Panel5)
        Me.tabSet.TabPages.Add(tabPanel5)
        Dim flpPanel5 As System.Windows.Forms.FlowLayoutPanel = NewFlow(Me.Panel5)
        Place(flpPanel5, Me.txtFTPPassword, "txtFTPPassword")
        Place(flpPanel5, Me.txtFTPUser, "txtFTPUser")
        Place(flpPanel5, Me.txtFTPAddress, "txtFTPAddress")
        Place(flpPanel5, Me.Label33, "Label33", "FTP密码")
        Place(flpPanel5, Me.Label32, "Label32", "FTP用户")
        Place(flpPanel5, Me.Label31, "Label31", "FTP地址")
        Place(flpPanel5, Me.dtpCapCreationTime, "dtpCapCreationTime")
        Place(flpPanel5, Me.Label34, "Label34", "公司创建时间")
        Place(flpPanel5, Me.chkSaveThenPrint, "chkSaveThenPrint", "保存后自动打印")
        Place(flpPanel5, Me.chkShowHospitalProduct, "chkShowHospitalProduct", "只显示医院定价的产品")
        Place(flpPanel5, Me.chkFacDeleteReason, "chkFacDeleteReason", "扣单录入原因")
        Place(flpPanel5, Me.chkAskQues, "chkAskQues", "待问问题")
        Place(flpPanel5, Me.chkTryCanRedo, "chkTryCanRedo", "试戴返回可重做流程")
        Place(flpPanel5, Me.lstMainMaterial, "lstMainMaterial")
        Place(flpPanel5, Me.cboMainMaterial, "cboMainMaterial")
        Place(flpPanel5, Me.txtDisinfectTime, "txtDisinfectTime")
        Place(flpPanel5, Me.Label100, "Label100", "消毒时间")
        Place(flpPanel5, Me.Label101, "Label101", "消毒主材")
        Place(flpPanel5, Me.cmdAddDept, "cmdAddDept", "加入质检工序")
        Place(flpPanel5, Me.cmdDelDept, "cmdDelDept", "移出质检工序")
        Place(flpPanel5, Me.cmdDelAllDept, "cmdDelAllDept", "全部移出")
        Place(flpPanel5, Me.cmdAddAllDept, "cmdAddAllDept", "全部加入")
        '
        'QCPanel
        '
        Me.QCPanel.Name = "QCPanel"
        Me.QCPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Dim tabQCPanel As New System.Windows.Forms.TabPage("QCPanel")
        tabQCPanel.Controls.Add(Me.QCPanel)
        Me.tabSet.TabPages.Add(tabQCPanel)
        Dim flpQCPanel As System.Windows.Forms.FlowLayoutPanel = NewFlow(Me.QCPanel)
        Place(flpQCPanel, Me.QCContentTextBox, "QCContentTextBox")
        Place(flpQCPanel, Me.Label102, "Label102", "质检内容")
        Place(flpQCPanel, Me.Label103, "Label103", "已有质检内容的材料")
        Place(flpQCPanel, Me.Label104, "Label104", "材料类别")
        Place(flpQCPanel, Me.DelQCButton, "DelQCButton", "删除")
        Place(flpQCPanel, Me.AddQCButton, "AddQCButton", "添加")
        Place(flpQCPanel, Me.QCContentListBox, "QCContentListBox")
        Place(flpQCPanel, Me.QCListBox, "QCListBox")
        Place(flpQCPanel, Me.KindComboBox, "KindComboBox")
        Place(flpQCPanel, Me.AllListBox, "AllListBox")
        Place(flpQCPanel, Me.Label105, "Label105", "全部材料")
        '
        'ProviderJudgePanel
        '
        Me.ProviderJudgePanel.Name = "ProviderJudgePanel"
        Me.ProviderJudgePanel.Dock = System.Windows.Forms.DockStyle.Fill
        Dim tabProviderJudgePanel As New System.Windows.Forms.TabPage("ProviderJudgePanel")
        tabProviderJudgePanel.Controls.Add(Me.ProviderJudgePanel)
        Me.tabSet.TabPages.Add(tabProviderJudgePanel)
        Dim flpProviderJudgePanel As System.Windows.Forms.FlowLayoutPanel = NewFlow(Me.ProviderJudgePanel)
        Place(flpProviderJudgePanel, Me.ProviderJudgeTextBox, "ProviderJudgeTextBox")
        Place(flpProviderJudgePanel, Me.ProviderJudgeListBox, "ProviderJudgeListBox")
        Place(flpProviderJudgePanel, Me.Label106, "Label106", "进厂消毒工序")
        Place(flpProviderJudgePanel, Me.cboInputDisinfect, "cboInputDisinfect")
        Place(flpProviderJudgePanel, Me.chkRecordOnlySeq, "chkRecordOnlySeq", "工卡号仅按序号保存")
        Place(flpProviderJudgePanel, Me.chkUseEmployBar, "chkUseEmployBar", "使用员工条码")
        Place(flpProviderJudgePanel, Me.lstDirectOut, "lstDirectOut")
        Place(flpProviderJudgePanel, Me.cboDirectOut, "cboDirectOut")
        Place(flpProviderJudgePanel, Me.Label108, "Label108", "直出工序")
        Place(flpProviderJudgePanel, Me.Label109, "Label109", "发货查询时间")
        Place(flpProviderJudgePanel, Me.cboSendFinishTime, "cboSendFinishTime")
        '
        'plnWasteSteel
        '
        Me.plnWasteSteel.Name = "plnWasteSteel"
        Me.plnWasteSteel.Dock = System.Windows.Forms.DockStyle.Fill
        Dim tabplnWasteSteel As New System.Windows.Forms.TabPage("plnWasteSteel")
        tabplnWasteSteel.Controls.Add(Me.plnWasteSteel)
        Me.tabSet.TabPages.Add(tabplnWasteSteel)
        Dim flpplnWasteSteel As System.Windows.Forms.FlowLayoutPanel = NewFlow(Me.plnWasteSteel)
        Place(flpplnWasteSteel, Me.ListBoxWasteName, "ListBoxWasteName")
        Place(flpplnWasteSteel, Me.ListBoxWasteReason, "ListBoxWasteReason")
        Place(flpplnWasteSteel, Me.ListBoxDealMethod, "ListBoxDealMethod")
        Place(flpplnWasteSteel, Me.Label110, "Label110", "废料名称")
        Place(flpplnWasteSteel, Me.Label111, "Label111", "废料原因")
        Place(flpplnWasteSteel, Me.Label112, "Label112", "处理方式")
        Place(flpplnWasteSteel, Me.txtWasteName, "txtWasteName")
        Place(flpplnWasteSteel, Me.txtWasteReason, "txtWasteReason")
        Place(flpplnWasteSteel, Me.txtDealMethod, "txtDealMethod")
        Place(flpplnWasteSteel, Me.Label114, "Label114", "上报职务")
        Place(flpplnWasteSteel, Me.DutyListBox, "DutyListBox")
        Place(flpplnWasteSteel, Me.cboDuty, "cboDuty")
        '
        'plnDuty
        '
        Me.plnDuty.Name = "plnDuty"
        Me.plnDuty.Dock = System.Windows.Forms.DockStyle.Fill
        Dim tabplnDuty As New System.Windows.Forms.TabPage("plnDuty")
        tabplnDuty.Controls.Add(Me.plnDuty)
        Me.tabSet.TabPages.Add(tabplnDuty)
        Dim flpplnDuty As System.Windows.Forms.FlowLayoutPanel = NewFlow(Me.plnDuty)
        Place(flpplnDuty, Me.Label116, "Label116", "全部材料")
        Place(flpplnDuty, Me.Label117, "Label117", "合金")
        Place(flpplnDuty, Me.Label118, "Label118", "瓷粉")
        Place(flpplnDuty, Me.listAllProduct, "listAllProduct")
        Place(flpplnDuty, Me.ListHeJin, "ListHeJin")
        Place(flpplnDuty, Me.ListCiFen, "ListCiFen")
        Me.dgvAreaDetail.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Area, Me.Column3, Me.chk})
        Me.Column1.Name = "Column1"
        Me.Column1.HeaderText = "序号"
        Me.Area.Name = "Area"
        Me.Area.HeaderText = "地区"
        Me.Column3.Name = "Column3"
        Me.chk.Name = "chk"
        Me.chk.HeaderText = "选择"
        Me.dgvAreaDetail.AllowUserToAddRows = False
        Me.dgvFactor.Columns.Add("工种", "工种")
        Me.dgvFactor.Columns.Add("系数", "系数")
        Me.dgvFactor.Columns.Add("FID", "FID")
        Me.dgvFactor.Columns("FID").Visible = False
        Me.ctmMsg.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuDel})
        Me.mnuDel.Text = "删除"
        Me.ctmMsgMP.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuMPDel})
        Me.mnuMPDel.Text = "删除"
        Me.ctmOutMsg.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuOutDel})
        Me.mnuOutDel.Text = "删除"
        Me.QCContentDelContextMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuQCContentDel})
        Me.mnuQCContentDel.Text = "删除"
        Me.ctmProInfo.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuProInfoDel})
        Me.mnuProInfoDel.Text = "删除"
        Me.QCContentListBox.ContextMenu = Me.QCContentDelContextMenu
        Me.ProviderJudgeListBox.ContextMenu = Me.ctmProInfo
        Me.ContextMenuStrip1.Items.Add(Me.CmnuDelete)
        Me.CmnuDelete.Text = "删除"
        Me.ContextMenuStrip2.Items.Add(Me.TsmDeleteDgv)
        Me.TsmDeleteDgv.Text = "删除"
        '
        'GroupBox1
        '
        Me.lstPar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstPar.Name = "lstPar"
        Me.GroupBox1.Controls.Add(Me.lstPar)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Width = 160
        Me.GroupBox1.Text = "参数"
        '
        'GroupBox2
        '
        Me.tabSet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Controls.Add(Me.tabSet)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Name = "GroupBox2"
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Text = "保存(&S)"
        Me.cmdSave.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Text = "关闭(&C)"
        Me.cmdClose.Dock = System.Windows.Forms.DockStyle.Right
        Dim pnlBottom As New System.Windows.Forms.Panel
        pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        pnlBottom.Height = 32
        pnlBottom.Controls.Add(Me.cmdSave)
        pnlBottom.Controls.Add(Me.cmdClose)
        '
        'frmSystem
        '
        Me.ClientSize = New System.Drawing.Size(900, 620)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(pnlBottom)
        Me.Name = "frmSystem"
        Me.Text = "系统设置"
        Me.ResumeLayout(False)
    End Sub
End Class
