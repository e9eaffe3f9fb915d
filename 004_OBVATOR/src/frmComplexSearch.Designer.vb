Partial Class frmComplexSearch
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmComplexSearch))
        Me.cmdOk = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.lstArea = New System.Windows.Forms.ListBox
        Me.ctmMenu = New System.Windows.Forms.ContextMenu
        Me.mnuDel = New System.Windows.Forms.MenuItem
        Me.cboArea = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboHName = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.lstHospital = New System.Windows.Forms.ListBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cboDoctor = New System.Windows.Forms.ComboBox
        Me.lstDoc = New System.Windows.Forms.ListBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.lstPatient = New System.Windows.Forms.ListBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.cboProKind = New System.Windows.Forms.ComboBox
        Me.cboFirstKind = New System.Windows.Forms.ComboBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.lstFirstKind = New System.Windows.Forms.ListBox
        Me.cboProBigKind = New System.Windows.Forms.ComboBox
        Me.lstProKind = New System.Windows.Forms.ListBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.lstProBigKind = New System.Windows.Forms.ListBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.cboNumKind = New System.Windows.Forms.ComboBox
        Me.txtECount = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.lstNum = New System.Windows.Forms.ListBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtSNum = New System.Windows.Forms.TextBox
        Me.txtENum = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtSCount = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmdClsNum = New System.Windows.Forms.Button
        Me.cmdCreatNum = New System.Windows.Forms.Button
        Me.txtNum = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lstBoxColor = New System.Windows.Forms.ListBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.lstCountry = New System.Windows.Forms.ListBox
        Me.cobCountry = New System.Windows.Forms.ComboBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.txtPatient = New System.Windows.Forms.TextBox
        Me.cboBKind = New System.Windows.Forms.ComboBox
        Me.lstBKind = New System.Windows.Forms.ListBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.lstSalesMan = New System.Windows.Forms.ListBox
        Me.cboSalesMan = New System.Windows.Forms.ComboBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.cboTryKind = New System.Windows.Forms.ComboBox
        Me.lstTryKind = New System.Windows.Forms.ListBox
        Me.lblTryKind = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.chkExactly = New System.Windows.Forms.CheckBox
        Me.cboPro = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.cboColor = New System.Windows.Forms.ComboBox
        Me.txtPosition = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.cboMaterial1 = New System.Windows.Forms.ComboBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.cboKind = New System.Windows.Forms.ComboBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.grbPos = New System.Windows.Forms.GroupBox
        Me.chk14 = New System.Windows.Forms.CheckBox
        Me.chk11 = New System.Windows.Forms.CheckBox
        Me.chk16 = New System.Windows.Forms.CheckBox
        Me.chk17 = New System.Windows.Forms.CheckBox
        Me.chk15 = New System.Windows.Forms.CheckBox
        Me.chk18 = New System.Windows.Forms.CheckBox
        Me.chk13 = New System.Windows.Forms.CheckBox
        Me.chk21 = New System.Windows.Forms.CheckBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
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
        Me.Label12 = New System.Windows.Forms.Label
        Me.dtpStart = New System.Windows.Forms.DateTimePicker
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker
        Me.Label13 = New System.Windows.Forms.Label
        Me.tlpRemind = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkSameTime = New System.Windows.Forms.CheckBox
        Me.txtFactureNo = New System.Windows.Forms.TextBox
        Me.txtRemark = New System.Windows.Forms.TextBox
        Me.cboTimeKind = New System.Windows.Forms.ComboBox
        Me.chkUp = New System.Windows.Forms.CheckBox
        Me.chkDown = New System.Windows.Forms.CheckBox
        Me.chkIsFinished = New System.Windows.Forms.CheckBox
        Me.chkUnFinished = New System.Windows.Forms.CheckBox
        Me.pnlSameTime = New System.Windows.Forms.Panel
        Me.Label20 = New System.Windows.Forms.Label
        Me.dtpSTStart = New System.Windows.Forms.DateTimePicker
        Me.dtpSTEnd = New System.Windows.Forms.DateTimePicker
        Me.Label22 = New System.Windows.Forms.Label
        Me.cboSTKind = New System.Windows.Forms.ComboBox
        Me.chkIsSend = New System.Windows.Forms.CheckBox
        Me.chkUnSend = New System.Windows.Forms.CheckBox
        Me.cboOperator = New System.Windows.Forms.ComboBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.cboDept = New System.Windows.Forms.ComboBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.chkCharge = New System.Windows.Forms.CheckBox
        Me.chkFree = New System.Windows.Forms.CheckBox
        Me.cboOperatKind = New System.Windows.Forms.ComboBox
        Me.chkDelay = New System.Windows.Forms.CheckBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.chkFirstDo = New System.Windows.Forms.CheckBox
        Me.chkReDo = New System.Windows.Forms.CheckBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.cboGetPerson = New System.Windows.Forms.ComboBox
        Me.lstGetPerson = New System.Windows.Forms.ListBox
        Me.cboCusKind = New System.Windows.Forms.ComboBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.chkOutSend = New System.Windows.Forms.CheckBox
        Me.chkIsZeroPrice = New System.Windows.Forms.CheckBox
        Me.msgPrice = New AxMSFlexGridLib.AxMSFlexGrid
        Me.gbFormSaver = New System.Windows.Forms.GroupBox
        Me.cboCity = New System.Windows.Forms.ComboBox
        Me.lblItem03 = New System.Windows.Forms.Label
        Me.cboCounty = New System.Windows.Forms.ComboBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.cboArea1 = New System.Windows.Forms.ComboBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.cboBoxColor = New System.Windows.Forms.ComboBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.chkBarring = New System.Windows.Forms.CheckBox
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.chkBinMetal = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.grbPos.SuspendLayout()
        Me.pnlSameTime.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        CType(Me.msgPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox10.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdOk
        '
        Me.cmdOk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOk.Location = New System.Drawing.Point(643, 468)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(77, 27)
        Me.cmdOk.TabIndex = 0
        Me.cmdOk.Text = "确定(&O)"
        '
        'cmdCancel
        '
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCancel.Location = New System.Drawing.Point(555, 468)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(77, 27)
        Me.cmdCancel.TabIndex = 0
        Me.cmdCancel.Text = "取消(&C)"
        '
        'lstArea
        '
        Me.lstArea.ContextMenu = Me.ctmMenu
        Me.lstArea.ItemHeight = 12
        Me.lstArea.Location = New System.Drawing.Point(84, 54)
        Me.lstArea.Name = "lstArea"
        Me.lstArea.Size = New System.Drawing.Size(74, 52)
        Me.lstArea.TabIndex = 1
        '
        'ctmMenu
        '
        Me.ctmMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuDel})
        '
        'mnuDel
        '
        Me.mnuDel.Index = 0
        Me.mnuDel.Text = "删除"
        '
        'cboArea
        '
        Me.cboArea.Location = New System.Drawing.Point(85, 33)
        Me.cboArea.Name = "cboArea"
        Me.cboArea.Size = New System.Drawing.Size(74, 20)
        Me.cboArea.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(85, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 12)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "地区"
        '
        'cboHName
        '
        Me.cboHName.Location = New System.Drawing.Point(162, 33)
        Me.cboHName.Name = "cboHName"
        Me.cboHName.Size = New System.Drawing.Size(133, 20)
        Me.cboHName.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(160, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "医院名称"
        '
        'lstHospital
        '
        Me.lstHospital.ContextMenu = Me.ctmMenu
        Me.lstHospital.ItemHeight = 12
        Me.lstHospital.Location = New System.Drawing.Point(161, 54)
        Me.lstHospital.Name = "lstHospital"
        Me.lstHospital.Size = New System.Drawing.Size(133, 52)
        Me.lstHospital.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(294, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "医生"
        '
        'cboDoctor
        '
        Me.cboDoctor.Location = New System.Drawing.Point(298, 33)
        Me.cboDoctor.Name = "cboDoctor"
        Me.cboDoctor.Size = New System.Drawing.Size(69, 20)
        Me.cboDoctor.TabIndex = 2
        '
        'lstDoc
        '
        Me.lstDoc.ContextMenu = Me.ctmMenu
        Me.lstDoc.ItemHeight = 12
        Me.lstDoc.Location = New System.Drawing.Point(297, 54)
        Me.lstDoc.Name = "lstDoc"
        Me.lstDoc.Size = New System.Drawing.Size(69, 52)
        Me.lstDoc.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(365, 17)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 12)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "患者"
        '
        'lstPatient
        '
        Me.lstPatient.ContextMenu = Me.ctmMenu
        Me.lstPatient.ItemHeight = 12
        Me.lstPatient.Location = New System.Drawing.Point(369, 54)
        Me.lstPatient.Name = "lstPatient"
        Me.lstPatient.Size = New System.Drawing.Size(66, 52)
        Me.lstPatient.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox9)
        Me.GroupBox1.Controls.Add(Me.cboNumKind)
        Me.GroupBox1.Controls.Add(Me.txtECount)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.lstNum)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txtSNum)
        Me.GroupBox1.Controls.Add(Me.txtENum)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txtSCount)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.cmdClsNum)
        Me.GroupBox1.Controls.Add(Me.cmdCreatNum)
        Me.GroupBox1.Controls.Add(Me.txtNum)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(949, 103)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "订单号"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.cboProKind)
        Me.GroupBox9.Controls.Add(Me.cboFirstKind)
        Me.GroupBox9.Controls.Add(Me.Label36)
        Me.GroupBox9.Controls.Add(Me.lstFirstKind)
        Me.GroupBox9.Controls.Add(Me.cboProBigKind)
        Me.GroupBox9.Controls.Add(Me.lstProKind)
        Me.GroupBox9.Controls.Add(Me.Label29)
        Me.GroupBox9.Controls.Add(Me.lstProBigKind)
        Me.GroupBox9.Controls.Add(Me.Label37)
        Me.GroupBox9.Controls.Add(Me.Label17)
        Me.GroupBox9.Location = New System.Drawing.Point(635, 0)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(314, 103)
        Me.GroupBox9.TabIndex = 7
        Me.GroupBox9.TabStop = False
        '
        'cboProKind
        '
        Me.cboProKind.Location = New System.Drawing.Point(114, 26)
        Me.cboProKind.Name = "cboProKind"
        Me.cboProKind.Size = New System.Drawing.Size(129, 20)
        Me.cboProKind.TabIndex = 2
        '
        'cboFirstKind
        '
        Me.cboFirstKind.Location = New System.Drawing.Point(27, 26)
        Me.cboFirstKind.Name = "cboFirstKind"
        Me.cboFirstKind.Size = New System.Drawing.Size(85, 20)
        Me.cboFirstKind.TabIndex = 104
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(22, 10)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(77, 12)
        Me.Label36.TabIndex = 105
        Me.Label36.Text = "产品一级大类"
        '
        'lstFirstKind
        '
        Me.lstFirstKind.ContextMenu = Me.ctmMenu
        Me.lstFirstKind.ItemHeight = 12
        Me.lstFirstKind.Location = New System.Drawing.Point(27, 47)
        Me.lstFirstKind.Name = "lstFirstKind"
        Me.lstFirstKind.Size = New System.Drawing.Size(85, 52)
        Me.lstFirstKind.TabIndex = 103
        '
        'cboProBigKind
        '
        Me.cboProBigKind.Location = New System.Drawing.Point(240, 26)
        Me.cboProBigKind.Name = "cboProBigKind"
        Me.cboProBigKind.Size = New System.Drawing.Size(70, 20)
        Me.cboProBigKind.TabIndex = 101
        '
        'lstProKind
        '
        Me.lstProKind.ContextMenu = Me.ctmMenu
        Me.lstProKind.ItemHeight = 12
        Me.lstProKind.Location = New System.Drawing.Point(114, 47)
        Me.lstProKind.Name = "lstProKind"
        Me.lstProKind.Size = New System.Drawing.Size(124, 52)
        Me.lstProKind.TabIndex = 1
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(240, 9)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(53, 12)
        Me.Label29.TabIndex = 102
        Me.Label29.Text = "产品种类"
        '
        'lstProBigKind
        '
        Me.lstProBigKind.ContextMenu = Me.ctmMenu
        Me.lstProBigKind.ItemHeight = 12
        Me.lstProBigKind.Location = New System.Drawing.Point(240, 47)
        Me.lstProBigKind.Name = "lstProBigKind"
        Me.lstProBigKind.Size = New System.Drawing.Size(68, 52)
        Me.lstProBigKind.TabIndex = 100
        '
        'Label37
        '
        Me.Label37.ForeColor = System.Drawing.Color.Red
        Me.Label37.Location = New System.Drawing.Point(1, 85)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(30, 10)
        Me.Label37.TabIndex = 106
        Me.Label37.Text = "↓↓"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(114, 9)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(53, 12)
        Me.Label17.TabIndex = 3
        Me.Label17.Text = "产品大类"
        '
        'cboNumKind
        '
        Me.cboNumKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNumKind.Items.AddRange(New Object() {"全部", "偶数", "奇数"})
        Me.cboNumKind.Location = New System.Drawing.Point(296, 64)
        Me.cboNumKind.Name = "cboNumKind"
        Me.cboNumKind.Size = New System.Drawing.Size(52, 20)
        Me.cboNumKind.TabIndex = 2
        '
        'txtECount
        '
        Me.txtECount.Location = New System.Drawing.Point(121, 64)
        Me.txtECount.Name = "txtECount"
        Me.txtECount.Size = New System.Drawing.Size(38, 21)
        Me.txtECount.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 32)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(17, 12)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "从"
        '
        'lstNum
        '
        Me.lstNum.ContextMenu = Me.ctmMenu
        Me.lstNum.ItemHeight = 12
        Me.lstNum.Location = New System.Drawing.Point(360, 18)
        Me.lstNum.Name = "lstNum"
        Me.lstNum.Size = New System.Drawing.Size(115, 76)
        Me.lstNum.TabIndex = 2
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(117, 32)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(17, 12)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "到"
        '
        'txtSNum
        '
        Me.txtSNum.Location = New System.Drawing.Point(24, 30)
        Me.txtSNum.Name = "txtSNum"
        Me.txtSNum.Size = New System.Drawing.Size(88, 21)
        Me.txtSNum.TabIndex = 4
        '
        'txtENum
        '
        Me.txtENum.Location = New System.Drawing.Point(136, 30)
        Me.txtENum.Name = "txtENum"
        Me.txtENum.Size = New System.Drawing.Size(93, 21)
        Me.txtENum.TabIndex = 4
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(10, 66)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(29, 12)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "从第"
        '
        'txtSCount
        '
        Me.txtSCount.Location = New System.Drawing.Point(40, 64)
        Me.txtSCount.Name = "txtSCount"
        Me.txtSCount.Size = New System.Drawing.Size(38, 21)
        Me.txtSCount.TabIndex = 4
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(79, 66)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(41, 12)
        Me.Label9.TabIndex = 6
        Me.Label9.Text = "位到第"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(160, 66)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(137, 12)
        Me.Label10.TabIndex = 6
        Me.Label10.Text = "位的数字，并且取其中的"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(479, 23)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 12)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "订单号"
        '
        'cmdClsNum
        '
        Me.cmdClsNum.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdClsNum.Location = New System.Drawing.Point(527, 46)
        Me.cmdClsNum.Name = "cmdClsNum"
        Me.cmdClsNum.Size = New System.Drawing.Size(93, 25)
        Me.cmdClsNum.TabIndex = 3
        Me.cmdClsNum.Text = "清空订单号"
        '
        'cmdCreatNum
        '
        Me.cmdCreatNum.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCreatNum.Location = New System.Drawing.Point(527, 74)
        Me.cmdCreatNum.Name = "cmdCreatNum"
        Me.cmdCreatNum.Size = New System.Drawing.Size(93, 25)
        Me.cmdCreatNum.TabIndex = 3
        Me.cmdCreatNum.Text = "生成订单号"
        '
        'txtNum
        '
        Me.txtNum.Location = New System.Drawing.Point(527, 18)
        Me.txtNum.Name = "txtNum"
        Me.txtNum.Size = New System.Drawing.Size(91, 21)
        Me.txtNum.TabIndex = 4
        Me.tlpRemind.SetToolTip(Me.txtNum, "输入订单号然后按""Enter""键")
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(233, 32)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(113, 12)
        Me.Label19.TabIndex = 6
        Me.Label19.Text = "生成订单号，只变化"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label38)
        Me.GroupBox2.Controls.Add(Me.cboBoxColor)
        Me.GroupBox2.Controls.Add(Me.lstBoxColor)
        Me.GroupBox2.Controls.Add(Me.Label34)
        Me.GroupBox2.Controls.Add(Me.lstCountry)
        Me.GroupBox2.Controls.Add(Me.cobCountry)
        Me.GroupBox2.Controls.Add(Me.Label31)
        Me.GroupBox2.Controls.Add(Me.chkBarring)
        Me.GroupBox2.Controls.Add(Me.txtPatient)
        Me.GroupBox2.Controls.Add(Me.cboArea)
        Me.GroupBox2.Controls.Add(Me.cboHName)
        Me.GroupBox2.Controls.Add(Me.cboDoctor)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.lstArea)
        Me.GroupBox2.Controls.Add(Me.lstPatient)
        Me.GroupBox2.Controls.Add(Me.lstDoc)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.lstHospital)
        Me.GroupBox2.Controls.Add(Me.cboBKind)
        Me.GroupBox2.Controls.Add(Me.lstBKind)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.lstSalesMan)
        Me.GroupBox2.Controls.Add(Me.cboSalesMan)
        Me.GroupBox2.Controls.Add(Me.Label23)
        Me.GroupBox2.Controls.Add(Me.cboTryKind)
        Me.GroupBox2.Controls.Add(Me.lstTryKind)
        Me.GroupBox2.Controls.Add(Me.lblTryKind)
        Me.GroupBox2.Controls.Add(Me.cboGetPerson)
        Me.GroupBox2.Controls.Add(Me.Label32)
        Me.GroupBox2.Controls.Add(Me.lstGetPerson)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox2.Location = New System.Drawing.Point(8, 101)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(947, 112)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        '
        'lstBoxColor
        '
        Me.lstBoxColor.ContextMenu = Me.ctmMenu
        Me.lstBoxColor.ItemHeight = 12
        Me.lstBoxColor.Location = New System.Drawing.Point(656, 54)
        Me.lstBoxColor.Name = "lstBoxColor"
        Me.lstBoxColor.Size = New System.Drawing.Size(46, 52)
        Me.lstBoxColor.TabIndex = 106
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(660, 17)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(29, 12)
        Me.Label34.TabIndex = 108
        Me.Label34.Text = "盒色"
        '
        'lstCountry
        '
        Me.lstCountry.ContextMenu = Me.ctmMenu
        Me.lstCountry.ItemHeight = 12
        Me.lstCountry.Location = New System.Drawing.Point(7, 54)
        Me.lstCountry.Name = "lstCountry"
        Me.lstCountry.Size = New System.Drawing.Size(74, 52)
        Me.lstCountry.TabIndex = 103
        '
        'cobCountry
        '
        Me.cobCountry.Location = New System.Drawing.Point(6, 33)
        Me.cobCountry.Name = "cobCountry"
        Me.cobCountry.Size = New System.Drawing.Size(76, 20)
        Me.cobCountry.TabIndex = 104
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(5, 17)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(29, 12)
        Me.Label31.TabIndex = 105
        Me.Label31.Text = "国家"
        '
        'txtPatient
        '
        Me.txtPatient.Location = New System.Drawing.Point(370, 33)
        Me.txtPatient.Name = "txtPatient"
        Me.txtPatient.Size = New System.Drawing.Size(66, 21)
        Me.txtPatient.TabIndex = 5
        '
        'cboBKind
        '
        Me.cboBKind.Location = New System.Drawing.Point(439, 33)
        Me.cboBKind.Name = "cboBKind"
        Me.cboBKind.Size = New System.Drawing.Size(68, 20)
        Me.cboBKind.TabIndex = 2
        '
        'lstBKind
        '
        Me.lstBKind.ContextMenu = Me.ctmMenu
        Me.lstBKind.ItemHeight = 12
        Me.lstBKind.Location = New System.Drawing.Point(438, 54)
        Me.lstBKind.Name = "lstBKind"
        Me.lstBKind.Size = New System.Drawing.Size(68, 52)
        Me.lstBKind.TabIndex = 1
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(437, 17)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(53, 12)
        Me.Label18.TabIndex = 3
        Me.Label18.Text = "订单类型"
        '
        'lstSalesMan
        '
        Me.lstSalesMan.ContextMenu = Me.ctmMenu
        Me.lstSalesMan.ItemHeight = 12
        Me.lstSalesMan.Location = New System.Drawing.Point(509, 54)
        Me.lstSalesMan.Name = "lstSalesMan"
        Me.lstSalesMan.Size = New System.Drawing.Size(68, 52)
        Me.lstSalesMan.TabIndex = 1
        '
        'cboSalesMan
        '
        Me.cboSalesMan.Location = New System.Drawing.Point(510, 33)
        Me.cboSalesMan.Name = "cboSalesMan"
        Me.cboSalesMan.Size = New System.Drawing.Size(68, 20)
        Me.cboSalesMan.TabIndex = 2
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(509, 17)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(41, 12)
        Me.Label23.TabIndex = 3
        Me.Label23.Text = "业务员"
        '
        'cboTryKind
        '
        Me.cboTryKind.Location = New System.Drawing.Point(581, 33)
        Me.cboTryKind.Name = "cboTryKind"
        Me.cboTryKind.Size = New System.Drawing.Size(73, 20)
        Me.cboTryKind.TabIndex = 2
        '
        'lstTryKind
        '
        Me.lstTryKind.ContextMenu = Me.ctmMenu
        Me.lstTryKind.ItemHeight = 12
        Me.lstTryKind.Location = New System.Drawing.Point(580, 54)
        Me.lstTryKind.Name = "lstTryKind"
        Me.lstTryKind.Size = New System.Drawing.Size(73, 52)
        Me.lstTryKind.TabIndex = 1
        '
        'lblTryKind
        '
        Me.lblTryKind.AutoSize = True
        Me.lblTryKind.Location = New System.Drawing.Point(581, 17)
        Me.lblTryKind.Name = "lblTryKind"
        Me.lblTryKind.Size = New System.Drawing.Size(53, 12)
        Me.lblTryKind.TabIndex = 3
        Me.lblTryKind.Text = "试戴类型"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.chkExactly)
        Me.Panel2.Controls.Add(Me.cboPro)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.cboColor)
        Me.Panel2.Controls.Add(Me.txtPosition)
        Me.Panel2.Controls.Add(Me.Label21)
        Me.Panel2.Controls.Add(Me.Label25)
        Me.Panel2.Controls.Add(Me.cboMaterial1)
        Me.Panel2.Controls.Add(Me.Label30)
        Me.Panel2.Controls.Add(Me.cboKind)
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Location = New System.Drawing.Point(365, 323)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(311, 79)
        Me.Panel2.TabIndex = 77
        '
        'chkExactly
        '
        Me.chkExactly.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkExactly.Location = New System.Drawing.Point(185, 28)
        Me.chkExactly.Name = "chkExactly"
        Me.chkExactly.Size = New System.Drawing.Size(105, 19)
        Me.chkExactly.TabIndex = 98
        Me.chkExactly.TabStop = False
        Me.chkExactly.Text = "精确匹配牙位"
        '
        'cboPro
        '
        Me.cboPro.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cboPro.Location = New System.Drawing.Point(183, 5)
        Me.cboPro.Name = "cboPro"
        Me.cboPro.Size = New System.Drawing.Size(123, 20)
        Me.cboPro.TabIndex = 17
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label11.Location = New System.Drawing.Point(149, 7)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(29, 12)
        Me.Label11.TabIndex = 80
        Me.Label11.Text = "义齿"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboColor
        '
        Me.cboColor.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cboColor.Location = New System.Drawing.Point(27, 53)
        Me.cboColor.Name = "cboColor"
        Me.cboColor.Size = New System.Drawing.Size(110, 20)
        Me.cboColor.TabIndex = 19
        '
        'txtPosition
        '
        Me.txtPosition.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPosition.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtPosition.Location = New System.Drawing.Point(27, 29)
        Me.txtPosition.Name = "txtPosition"
        Me.txtPosition.Size = New System.Drawing.Size(110, 21)
        Me.txtPosition.TabIndex = 18
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label21.Location = New System.Drawing.Point(-3, 55)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(29, 12)
        Me.Label21.TabIndex = 80
        Me.Label21.Text = "颜色"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label25.Location = New System.Drawing.Point(149, 55)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(29, 12)
        Me.Label25.TabIndex = 80
        Me.Label25.Text = "材料"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboMaterial1
        '
        Me.cboMaterial1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cboMaterial1.Location = New System.Drawing.Point(183, 53)
        Me.cboMaterial1.Name = "cboMaterial1"
        Me.cboMaterial1.Size = New System.Drawing.Size(123, 20)
        Me.cboMaterial1.TabIndex = 20
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label30.Location = New System.Drawing.Point(-3, 7)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(29, 12)
        Me.Label30.TabIndex = 80
        Me.Label30.Text = "大类"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboKind
        '
        Me.cboKind.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cboKind.Location = New System.Drawing.Point(27, 5)
        Me.cboKind.Name = "cboKind"
        Me.cboKind.Size = New System.Drawing.Size(110, 20)
        Me.cboKind.TabIndex = 16
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label14.Location = New System.Drawing.Point(-3, 31)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(29, 12)
        Me.Label14.TabIndex = 80
        Me.Label14.Text = "牙位"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grbPos
        '
        Me.grbPos.Controls.Add(Me.chk14)
        Me.grbPos.Controls.Add(Me.chk11)
        Me.grbPos.Controls.Add(Me.chk16)
        Me.grbPos.Controls.Add(Me.chk17)
        Me.grbPos.Controls.Add(Me.chk15)
        Me.grbPos.Controls.Add(Me.chk18)
        Me.grbPos.Controls.Add(Me.chk13)
        Me.grbPos.Controls.Add(Me.chk21)
        Me.grbPos.Controls.Add(Me.Label15)
        Me.grbPos.Controls.Add(Me.Label16)
        Me.grbPos.Controls.Add(Me.chk22)
        Me.grbPos.Controls.Add(Me.chk23)
        Me.grbPos.Controls.Add(Me.chk24)
        Me.grbPos.Controls.Add(Me.chk27)
        Me.grbPos.Controls.Add(Me.chk26)
        Me.grbPos.Controls.Add(Me.chk28)
        Me.grbPos.Controls.Add(Me.chk25)
        Me.grbPos.Controls.Add(Me.chk46)
        Me.grbPos.Controls.Add(Me.chk41)
        Me.grbPos.Controls.Add(Me.chk44)
        Me.grbPos.Controls.Add(Me.chk42)
        Me.grbPos.Controls.Add(Me.chk43)
        Me.grbPos.Controls.Add(Me.chk48)
        Me.grbPos.Controls.Add(Me.chk45)
        Me.grbPos.Controls.Add(Me.chk47)
        Me.grbPos.Controls.Add(Me.chk32)
        Me.grbPos.Controls.Add(Me.chk34)
        Me.grbPos.Controls.Add(Me.chk31)
        Me.grbPos.Controls.Add(Me.chk36)
        Me.grbPos.Controls.Add(Me.chk37)
        Me.grbPos.Controls.Add(Me.chk35)
        Me.grbPos.Controls.Add(Me.chk38)
        Me.grbPos.Controls.Add(Me.chk33)
        Me.grbPos.Controls.Add(Me.chk12)
        Me.grbPos.Location = New System.Drawing.Point(2, 451)
        Me.grbPos.Name = "grbPos"
        Me.grbPos.Size = New System.Drawing.Size(338, 66)
        Me.grbPos.TabIndex = 78
        Me.grbPos.TabStop = False
        '
        'chk14
        '
        Me.chk14.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk14.Location = New System.Drawing.Point(88, 18)
        Me.chk14.Name = "chk14"
        Me.chk14.Size = New System.Drawing.Size(14, 16)
        Me.chk14.TabIndex = 1
        Me.chk14.TabStop = False
        Me.chk14.Text = "CheckBox1"
        Me.tlpRemind.SetToolTip(Me.chk14, "14")
        '
        'chk11
        '
        Me.chk11.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk11.Location = New System.Drawing.Point(148, 18)
        Me.chk11.Name = "chk11"
        Me.chk11.Size = New System.Drawing.Size(14, 16)
        Me.chk11.TabIndex = 1
        Me.chk11.TabStop = False
        Me.chk11.Text = "CheckBox1"
        Me.tlpRemind.SetToolTip(Me.chk11, "11")
        '
        'chk16
        '
        Me.chk16.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk16.Location = New System.Drawing.Point(48, 18)
        Me.chk16.Name = "chk16"
        Me.chk16.Size = New System.Drawing.Size(14, 16)
        Me.chk16.TabIndex = 1
        Me.chk16.TabStop = False
        Me.chk16.Text = "CheckBox1"
        Me.tlpRemind.SetToolTip(Me.chk16, "16")
        '
        'chk17
        '
        Me.chk17.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk17.Location = New System.Drawing.Point(28, 18)
        Me.chk17.Name = "chk17"
        Me.chk17.Size = New System.Drawing.Size(14, 16)
        Me.chk17.TabIndex = 1
        Me.chk17.TabStop = False
        Me.chk17.Text = "CheckBox1"
        Me.tlpRemind.SetToolTip(Me.chk17, "17")
        '
        'chk15
        '
        Me.chk15.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk15.Location = New System.Drawing.Point(68, 18)
        Me.chk15.Name = "chk15"
        Me.chk15.Size = New System.Drawing.Size(14, 16)
        Me.chk15.TabIndex = 1
        Me.chk15.TabStop = False
        Me.chk15.Text = "CheckBox1"
        Me.tlpRemind.SetToolTip(Me.chk15, "15")
        '
        'chk18
        '
        Me.chk18.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk18.Location = New System.Drawing.Point(8, 18)
        Me.chk18.Name = "chk18"
        Me.chk18.Size = New System.Drawing.Size(14, 16)
        Me.chk18.TabIndex = 1
        Me.chk18.TabStop = False
        Me.chk18.Text = "CheckBox1"
        Me.tlpRemind.SetToolTip(Me.chk18, "18")
        '
        'chk13
        '
        Me.chk13.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk13.Location = New System.Drawing.Point(108, 18)
        Me.chk13.Name = "chk13"
        Me.chk13.Size = New System.Drawing.Size(14, 16)
        Me.chk13.TabIndex = 1
        Me.chk13.TabStop = False
        Me.chk13.Text = "CheckBox1"
        Me.tlpRemind.SetToolTip(Me.chk13, "13")
        '
        'chk21
        '
        Me.chk21.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk21.Location = New System.Drawing.Point(174, 18)
        Me.chk21.Name = "chk21"
        Me.chk21.Size = New System.Drawing.Size(14, 16)
        Me.chk21.TabIndex = 1
        Me.chk21.TabStop = False
        Me.chk21.Text = "CheckBox1"
        Me.tlpRemind.SetToolTip(Me.chk21, "21")
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.SystemColors.ControlText
        Me.Label15.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label15.Location = New System.Drawing.Point(6, 36)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(325, 3)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Label2"
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.SystemColors.ControlText
        Me.Label16.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label16.Location = New System.Drawing.Point(166, 13)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(3, 46)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "Label2"
        '
        'chk22
        '
        Me.chk22.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk22.Location = New System.Drawing.Point(194, 18)
        Me.chk22.Name = "chk22"
        Me.chk22.Size = New System.Drawing.Size(14, 16)
        Me.chk22.TabIndex = 1
        Me.chk22.TabStop = False
        Me.chk22.Text = "CheckBox1"
        Me.tlpRemind.SetToolTip(Me.chk22, "22")
        '
        'chk23
        '
        Me.chk23.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk23.Location = New System.Drawing.Point(214, 18)
        Me.chk23.Name = "chk23"
        Me.chk23.Size = New System.Drawing.Size(14, 16)
        Me.chk23.TabIndex = 1
        Me.chk23.TabStop = False
        Me.chk23.Text = "CheckBox1"
        Me.tlpRemind.SetToolTip(Me.chk23, "23")
        '
        'chk24
        '
        Me.chk24.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk24.Location = New System.Drawing.Point(234, 18)
        Me.chk24.Name = "chk24"
        Me.chk24.Size = New System.Drawing.Size(14, 16)
        Me.chk24.TabIndex = 1
        Me.chk24.TabStop = False
        Me.chk24.Text = "CheckBox1"
        Me.tlpRemind.SetToolTip(Me.chk24, "24")
        '
        'chk27
        '
        Me.chk27.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk27.Location = New System.Drawing.Point(294, 18)
        Me.chk27.Name = "chk27"
        Me.chk27.Size = New System.Drawing.Size(14, 16)
        Me.chk27.TabIndex = 1
        Me.chk27.TabStop = False
        Me.chk27.Text = "CheckBox1"
        Me.tlpRemind.SetToolTip(Me.chk27, "27")
        '
        'chk26
        '
        Me.chk26.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk26.Location = New System.Drawing.Point(274, 18)
        Me.chk26.Name = "chk26"
        Me.chk26.Size = New System.Drawing.Size(14, 16)
        Me.chk26.TabIndex = 1
        Me.chk26.TabStop = False
        Me.chk26.Text = "CheckBox1"
        Me.tlpRemind.SetToolTip(Me.chk26, "26")
        '
        'chk28
        '
        Me.chk28.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk28.Location = New System.Drawing.Point(314, 18)
        Me.chk28.Name = "chk28"
        Me.chk28.Size = New System.Drawing.Size(14, 16)
        Me.chk28.TabIndex = 1
        Me.chk28.TabStop = False
        Me.chk28.Text = "CheckBox1"
        Me.tlpRemind.SetToolTip(Me.chk28, "28")
        '
        'chk25
        '
        Me.chk25.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk25.Location = New System.Drawing.Point(254, 18)
        Me.chk25.Name = "chk25"
        Me.chk25.Size = New System.Drawing.Size(14, 16)
        Me.chk25.TabIndex = 1
        Me.chk25.TabStop = False
        Me.chk25.Text = "CheckBox1"
        Me.tlpRemind.SetToolTip(Me.chk25, "25")
        '
        'chk46
        '
        Me.chk46.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk46.Location = New System.Drawing.Point(48, 43)
        Me.chk46.Name = "chk46"
        Me.chk46.Size = New System.Drawing.Size(14, 16)
        Me.chk46.TabIndex = 1
        Me.chk46.TabStop = False
        Me.chk46.Text = "CheckBox1"
        Me.tlpRemind.SetToolTip(Me.chk46, "46")
        '
        'chk41
        '
        Me.chk41.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk41.Location = New System.Drawing.Point(148, 43)
        Me.chk41.Name = "chk41"
        Me.chk41.Size = New System.Drawing.Size(14, 16)
        Me.chk41.TabIndex = 1
        Me.chk41.TabStop = False
        Me.chk41.Text = "CheckBox1"
        Me.tlpRemind.SetToolTip(Me.chk41, "41")
        '
        'chk44
        '
        Me.chk44.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk44.Location = New System.Drawing.Point(88, 43)
        Me.chk44.Name = "chk44"
        Me.chk44.Size = New System.Drawing.Size(14, 16)
        Me.chk44.TabIndex = 1
        Me.chk44.TabStop = False
        Me.chk44.Text = "CheckBox1"
        Me.tlpRemind.SetToolTip(Me.chk44, "44")
        '
        'chk42
        '
        Me.chk42.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk42.Location = New System.Drawing.Point(128, 43)
        Me.chk42.Name = "chk42"
        Me.chk42.Size = New System.Drawing.Size(14, 16)
        Me.chk42.TabIndex = 1
        Me.chk42.TabStop = False
        Me.chk42.Text = "CheckBox1"
        Me.tlpRemind.SetToolTip(Me.chk42, "42")
        '
        'chk43
        '
        Me.chk43.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk43.Location = New System.Drawing.Point(108, 43)
        Me.chk43.Name = "chk43"
        Me.chk43.Size = New System.Drawing.Size(14, 16)
        Me.chk43.TabIndex = 1
        Me.chk43.TabStop = False
        Me.chk43.Text = "CheckBox1"
        Me.tlpRemind.SetToolTip(Me.chk43, "43")
        '
        'chk48
        '
        Me.chk48.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk48.Location = New System.Drawing.Point(8, 43)
        Me.chk48.Name = "chk48"
        Me.chk48.Size = New System.Drawing.Size(14, 16)
        Me.chk48.TabIndex = 1
        Me.chk48.TabStop = False
        Me.chk48.Text = "CheckBox1"
        Me.tlpRemind.SetToolTip(Me.chk48, "48")
        '
        'chk45
        '
        Me.chk45.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk45.Location = New System.Drawing.Point(68, 43)
        Me.chk45.Name = "chk45"
        Me.chk45.Size = New System.Drawing.Size(14, 16)
        Me.chk45.TabIndex = 1
        Me.chk45.TabStop = False
        Me.chk45.Text = "CheckBox1"
        Me.tlpRemind.SetToolTip(Me.chk45, "45")
        '
        'chk47
        '
        Me.chk47.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk47.Location = New System.Drawing.Point(28, 43)
        Me.chk47.Name = "chk47"
        Me.chk47.Size = New System.Drawing.Size(14, 16)
        Me.chk47.TabIndex = 1
        Me.chk47.TabStop = False
        Me.chk47.Text = "CheckBox1"
        Me.tlpRemind.SetToolTip(Me.chk47, "47")
        '
        'chk32
        '
        Me.chk32.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk32.Location = New System.Drawing.Point(194, 43)
        Me.chk32.Name = "chk32"
        Me.chk32.Size = New System.Drawing.Size(14, 16)
        Me.chk32.TabIndex = 1
        Me.chk32.TabStop = False
        Me.chk32.Text = "CheckBox1"
        Me.tlpRemind.SetToolTip(Me.chk32, "32")
        '
        'chk34
        '
        Me.chk34.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk34.Location = New System.Drawing.Point(234, 43)
        Me.chk34.Name = "chk34"
        Me.chk34.Size = New System.Drawing.Size(14, 16)
        Me.chk34.TabIndex = 1
        Me.chk34.TabStop = False
        Me.chk34.Text = "CheckBox1"
        Me.tlpRemind.SetToolTip(Me.chk34, "34")
        '
        'chk31
        '
        Me.chk31.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk31.Location = New System.Drawing.Point(174, 43)
        Me.chk31.Name = "chk31"
        Me.chk31.Size = New System.Drawing.Size(14, 16)
        Me.chk31.TabIndex = 1
        Me.chk31.TabStop = False
        Me.chk31.Text = "CheckBox1"
        Me.tlpRemind.SetToolTip(Me.chk31, "31")
        '
        'chk36
        '
        Me.chk36.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk36.Location = New System.Drawing.Point(274, 43)
        Me.chk36.Name = "chk36"
        Me.chk36.Size = New System.Drawing.Size(14, 16)
        Me.chk36.TabIndex = 1
        Me.chk36.TabStop = False
        Me.chk36.Text = "CheckBox1"
        Me.tlpRemind.SetToolTip(Me.chk36, "36")
        '
        'chk37
        '
        Me.chk37.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk37.Location = New System.Drawing.Point(294, 43)
        Me.chk37.Name = "chk37"
        Me.chk37.Size = New System.Drawing.Size(14, 16)
        Me.chk37.TabIndex = 1
        Me.chk37.TabStop = False
        Me.chk37.Text = "CheckBox1"
        Me.tlpRemind.SetToolTip(Me.chk37, "37")
        '
        'chk35
        '
        Me.chk35.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk35.Location = New System.Drawing.Point(254, 43)
        Me.chk35.Name = "chk35"
        Me.chk35.Size = New System.Drawing.Size(14, 16)
        Me.chk35.TabIndex = 1
        Me.chk35.TabStop = False
        Me.chk35.Text = "CheckBox1"
        Me.tlpRemind.SetToolTip(Me.chk35, "35")
        '
        'chk38
        '
        Me.chk38.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk38.Location = New System.Drawing.Point(314, 43)
        Me.chk38.Name = "chk38"
        Me.chk38.Size = New System.Drawing.Size(14, 16)
        Me.chk38.TabIndex = 1
        Me.chk38.TabStop = False
        Me.chk38.Text = "CheckBox1"
        Me.tlpRemind.SetToolTip(Me.chk38, "38")
        '
        'chk33
        '
        Me.chk33.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk33.Location = New System.Drawing.Point(214, 43)
        Me.chk33.Name = "chk33"
        Me.chk33.Size = New System.Drawing.Size(14, 16)
        Me.chk33.TabIndex = 1
        Me.chk33.TabStop = False
        Me.chk33.Text = "CheckBox1"
        Me.tlpRemind.SetToolTip(Me.chk33, "33")
        '
        'chk12
        '
        Me.chk12.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk12.Location = New System.Drawing.Point(128, 18)
        Me.chk12.Name = "chk12"
        Me.chk12.Size = New System.Drawing.Size(14, 16)
        Me.chk12.TabIndex = 1
        Me.chk12.TabStop = False
        Me.chk12.Text = "CheckBox1"
        Me.tlpRemind.SetToolTip(Me.chk12, "12")
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(289, 217)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(17, 12)
        Me.Label12.TabIndex = 81
        Me.Label12.Text = "到"
        '
        'dtpStart
        '
        Me.dtpStart.CustomFormat = "yyyy-MM-dd HH:mm:ss"
        Me.dtpStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStart.Location = New System.Drawing.Point(167, 215)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(120, 21)
        Me.dtpStart.TabIndex = 80
        '
        'dtpEnd
        '
        Me.dtpEnd.CustomFormat = "yyyy-MM-dd HH:mm:ss"
        Me.dtpEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEnd.Location = New System.Drawing.Point(310, 215)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.Size = New System.Drawing.Size(121, 21)
        Me.dtpEnd.TabIndex = 82
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(149, 217)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(17, 12)
        Me.Label13.TabIndex = 83
        Me.Label13.Text = "从"
        '
        'tlpRemind
        '
        Me.tlpRemind.AutomaticDelay = 100
        Me.tlpRemind.AutoPopDelay = 10000
        Me.tlpRemind.InitialDelay = 100
        Me.tlpRemind.ReshowDelay = 20
        '
        'chkSameTime
        '
        Me.chkSameTime.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkSameTime.Location = New System.Drawing.Point(5, 241)
        Me.chkSameTime.Name = "chkSameTime"
        Me.chkSameTime.Size = New System.Drawing.Size(73, 19)
        Me.chkSameTime.TabIndex = 101
        Me.chkSameTime.Text = "同时限定"
        Me.tlpRemind.SetToolTip(Me.chkSameTime, "同时限定")
        '
        'txtFactureNo
        '
        Me.txtFactureNo.Location = New System.Drawing.Point(57, 24)
        Me.txtFactureNo.Name = "txtFactureNo"
        Me.txtFactureNo.Size = New System.Drawing.Size(91, 21)
        Me.txtFactureNo.TabIndex = 4
        Me.tlpRemind.SetToolTip(Me.txtFactureNo, "输入订单号然后按""Enter""键")
        '
        'txtRemark
        '
        Me.txtRemark.Location = New System.Drawing.Point(196, 24)
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.Size = New System.Drawing.Size(516, 21)
        Me.txtRemark.TabIndex = 4
        Me.tlpRemind.SetToolTip(Me.txtRemark, "输入订单号然后按""Enter""键")
        '
        'cboTimeKind
        '
        Me.cboTimeKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTimeKind.Items.AddRange(New Object() {"收模时间", "预交货时间", "制作完成时间", "实际发货时间"})
        Me.cboTimeKind.Location = New System.Drawing.Point(23, 215)
        Me.cboTimeKind.Name = "cboTimeKind"
        Me.cboTimeKind.Size = New System.Drawing.Size(119, 20)
        Me.cboTimeKind.TabIndex = 2
        '
        'chkUp
        '
        Me.chkUp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUp.Location = New System.Drawing.Point(343, 467)
        Me.chkUp.Name = "chkUp"
        Me.chkUp.Size = New System.Drawing.Size(51, 20)
        Me.chkUp.TabIndex = 97
        Me.chkUp.TabStop = False
        Me.chkUp.Text = "上颌"
        '
        'chkDown
        '
        Me.chkDown.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkDown.Location = New System.Drawing.Point(343, 491)
        Me.chkDown.Name = "chkDown"
        Me.chkDown.Size = New System.Drawing.Size(51, 20)
        Me.chkDown.TabIndex = 96
        Me.chkDown.TabStop = False
        Me.chkDown.Text = "下颌"
        '
        'chkIsFinished
        '
        Me.chkIsFinished.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIsFinished.Location = New System.Drawing.Point(4, 9)
        Me.chkIsFinished.Name = "chkIsFinished"
        Me.chkIsFinished.Size = New System.Drawing.Size(59, 19)
        Me.chkIsFinished.TabIndex = 99
        Me.chkIsFinished.Text = "已交货"
        '
        'chkUnFinished
        '
        Me.chkUnFinished.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUnFinished.Location = New System.Drawing.Point(4, 33)
        Me.chkUnFinished.Name = "chkUnFinished"
        Me.chkUnFinished.Size = New System.Drawing.Size(59, 19)
        Me.chkUnFinished.TabIndex = 98
        Me.chkUnFinished.Text = "未交货"
        '
        'pnlSameTime
        '
        Me.pnlSameTime.Controls.Add(Me.Label20)
        Me.pnlSameTime.Controls.Add(Me.dtpSTStart)
        Me.pnlSameTime.Controls.Add(Me.dtpSTEnd)
        Me.pnlSameTime.Controls.Add(Me.Label22)
        Me.pnlSameTime.Controls.Add(Me.cboSTKind)
        Me.pnlSameTime.Enabled = False
        Me.pnlSameTime.Location = New System.Drawing.Point(19, 237)
        Me.pnlSameTime.Name = "pnlSameTime"
        Me.pnlSameTime.Size = New System.Drawing.Size(412, 27)
        Me.pnlSameTime.TabIndex = 100
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(270, 7)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(17, 12)
        Me.Label20.TabIndex = 81
        Me.Label20.Text = "到"
        '
        'dtpSTStart
        '
        Me.dtpSTStart.CustomFormat = "yyyy-MM-dd HH:mm:ss"
        Me.dtpSTStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpSTStart.Location = New System.Drawing.Point(150, 5)
        Me.dtpSTStart.Name = "dtpSTStart"
        Me.dtpSTStart.Size = New System.Drawing.Size(120, 21)
        Me.dtpSTStart.TabIndex = 80
        '
        'dtpSTEnd
        '
        Me.dtpSTEnd.CustomFormat = "yyyy-MM-dd HH:mm:ss"
        Me.dtpSTEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpSTEnd.Location = New System.Drawing.Point(288, 5)
        Me.dtpSTEnd.Name = "dtpSTEnd"
        Me.dtpSTEnd.Size = New System.Drawing.Size(121, 21)
        Me.dtpSTEnd.TabIndex = 82
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(130, 7)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(17, 12)
        Me.Label22.TabIndex = 83
        Me.Label22.Text = "从"
        '
        'cboSTKind
        '
        Me.cboSTKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSTKind.Items.AddRange(New Object() {"收模时间", "预交货时间", "制作完成时间", "实际发货时间"})
        Me.cboSTKind.Location = New System.Drawing.Point(4, 5)
        Me.cboSTKind.Name = "cboSTKind"
        Me.cboSTKind.Size = New System.Drawing.Size(119, 20)
        Me.cboSTKind.TabIndex = 2
        '
        'chkIsSend
        '
        Me.chkIsSend.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIsSend.Location = New System.Drawing.Point(4, 9)
        Me.chkIsSend.Name = "chkIsSend"
        Me.chkIsSend.Size = New System.Drawing.Size(56, 19)
        Me.chkIsSend.TabIndex = 99
        Me.chkIsSend.Text = "已发货"
        '
        'chkUnSend
        '
        Me.chkUnSend.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUnSend.Location = New System.Drawing.Point(5, 33)
        Me.chkUnSend.Name = "chkUnSend"
        Me.chkUnSend.Size = New System.Drawing.Size(56, 19)
        Me.chkUnSend.TabIndex = 98
        Me.chkUnSend.Text = "未发货"
        '
        'cboOperator
        '
        Me.cboOperator.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cboOperator.Location = New System.Drawing.Point(549, 409)
        Me.cboOperator.Name = "cboOperator"
        Me.cboOperator.Size = New System.Drawing.Size(99, 20)
        Me.cboOperator.TabIndex = 103
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label24.Location = New System.Drawing.Point(508, 411)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(41, 12)
        Me.Label24.TabIndex = 105
        Me.Label24.Text = "操作员"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label26.Location = New System.Drawing.Point(363, 411)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(29, 12)
        Me.Label26.TabIndex = 104
        Me.Label26.Text = "部门"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboDept
        '
        Me.cboDept.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cboDept.Location = New System.Drawing.Point(393, 409)
        Me.cboDept.Name = "cboDept"
        Me.cboDept.Size = New System.Drawing.Size(109, 20)
        Me.cboDept.TabIndex = 102
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label27)
        Me.GroupBox3.Controls.Add(Me.txtFactureNo)
        Me.GroupBox3.Controls.Add(Me.Label28)
        Me.GroupBox3.Controls.Add(Me.txtRemark)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 269)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(722, 51)
        Me.GroupBox3.TabIndex = 106
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "模糊查询"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(9, 26)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(41, 12)
        Me.Label27.TabIndex = 5
        Me.Label27.Text = "订单号"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(161, 26)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(29, 12)
        Me.Label28.TabIndex = 5
        Me.Label28.Text = "备注"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.chkIsFinished)
        Me.GroupBox4.Controls.Add(Me.chkUnFinished)
        Me.GroupBox4.Location = New System.Drawing.Point(437, 208)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(65, 55)
        Me.GroupBox4.TabIndex = 107
        Me.GroupBox4.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.chkIsSend)
        Me.GroupBox5.Controls.Add(Me.chkUnSend)
        Me.GroupBox5.Location = New System.Drawing.Point(504, 208)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(66, 55)
        Me.GroupBox5.TabIndex = 108
        Me.GroupBox5.TabStop = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.chkCharge)
        Me.GroupBox6.Controls.Add(Me.chkFree)
        Me.GroupBox6.Location = New System.Drawing.Point(571, 208)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(55, 55)
        Me.GroupBox6.TabIndex = 109
        Me.GroupBox6.TabStop = False
        '
        'chkCharge
        '
        Me.chkCharge.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCharge.Location = New System.Drawing.Point(5, 10)
        Me.chkCharge.Name = "chkCharge"
        Me.chkCharge.Size = New System.Drawing.Size(47, 17)
        Me.chkCharge.TabIndex = 99
        Me.chkCharge.Text = "收费"
        '
        'chkFree
        '
        Me.chkFree.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFree.Location = New System.Drawing.Point(5, 33)
        Me.chkFree.Name = "chkFree"
        Me.chkFree.Size = New System.Drawing.Size(47, 17)
        Me.chkFree.TabIndex = 98
        Me.chkFree.Text = "免费"
        '
        'cboOperatKind
        '
        Me.cboOperatKind.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cboOperatKind.Items.AddRange(New Object() {"保存", "修改", "删除", "发货", "交货", "试戴", "试戴返回", "取消质检", "取消交货", "转到私人", "转到单位", "转到上月", "转到下月", "导入更新"})
        Me.cboOperatKind.Location = New System.Drawing.Point(650, 409)
        Me.cboOperatKind.Name = "cboOperatKind"
        Me.cboOperatKind.Size = New System.Drawing.Size(88, 20)
        Me.cboOperatKind.TabIndex = 110
        '
        'chkDelay
        '
        Me.chkDelay.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkDelay.Location = New System.Drawing.Point(395, 436)
        Me.chkDelay.Name = "chkDelay"
        Me.chkDelay.Size = New System.Drawing.Size(77, 16)
        Me.chkDelay.TabIndex = 96
        Me.chkDelay.TabStop = False
        Me.chkDelay.Text = "超时发货"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.chkFirstDo)
        Me.GroupBox7.Controls.Add(Me.chkReDo)
        Me.GroupBox7.Location = New System.Drawing.Point(627, 208)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(78, 55)
        Me.GroupBox7.TabIndex = 109
        Me.GroupBox7.TabStop = False
        '
        'chkFirstDo
        '
        Me.chkFirstDo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFirstDo.Location = New System.Drawing.Point(5, 9)
        Me.chkFirstDo.Name = "chkFirstDo"
        Me.chkFirstDo.Size = New System.Drawing.Size(70, 19)
        Me.chkFirstDo.TabIndex = 99
        Me.chkFirstDo.Text = "首次加工"
        '
        'chkReDo
        '
        Me.chkReDo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkReDo.Location = New System.Drawing.Point(5, 33)
        Me.chkReDo.Name = "chkReDo"
        Me.chkReDo.Size = New System.Drawing.Size(56, 19)
        Me.chkReDo.TabIndex = 98
        Me.chkReDo.Text = "返工"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(705, 17)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(41, 12)
        Me.Label32.TabIndex = 3
        Me.Label32.Text = "取模人"
        '
        'cboGetPerson
        '
        Me.cboGetPerson.Location = New System.Drawing.Point(705, 33)
        Me.cboGetPerson.Name = "cboGetPerson"
        Me.cboGetPerson.Size = New System.Drawing.Size(68, 20)
        Me.cboGetPerson.TabIndex = 2
        '
        'lstGetPerson
        '
        Me.lstGetPerson.ItemHeight = 12
        Me.lstGetPerson.Location = New System.Drawing.Point(705, 54)
        Me.lstGetPerson.Name = "lstGetPerson"
        Me.lstGetPerson.Size = New System.Drawing.Size(68, 52)
        Me.lstGetPerson.TabIndex = 1
        '
        'cboCusKind
        '
        Me.cboCusKind.Location = New System.Drawing.Point(729, 326)
        Me.cboCusKind.Name = "cboCusKind"
        Me.cboCusKind.Size = New System.Drawing.Size(111, 20)
        Me.cboCusKind.TabIndex = 111
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(677, 328)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(53, 12)
        Me.Label33.TabIndex = 112
        Me.Label33.Text = "客户类型"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.chkOutSend)
        Me.GroupBox8.Controls.Add(Me.chkIsZeroPrice)
        Me.GroupBox8.Location = New System.Drawing.Point(706, 208)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(83, 55)
        Me.GroupBox8.TabIndex = 113
        Me.GroupBox8.TabStop = False
        '
        'chkOutSend
        '
        Me.chkOutSend.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkOutSend.Location = New System.Drawing.Point(3, 32)
        Me.chkOutSend.Name = "chkOutSend"
        Me.chkOutSend.Size = New System.Drawing.Size(72, 19)
        Me.chkOutSend.TabIndex = 100
        Me.chkOutSend.Text = "外送订单"
        '
        'chkIsZeroPrice
        '
        Me.chkIsZeroPrice.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIsZeroPrice.Location = New System.Drawing.Point(4, 9)
        Me.chkIsZeroPrice.Name = "chkIsZeroPrice"
        Me.chkIsZeroPrice.Size = New System.Drawing.Size(63, 19)
        Me.chkIsZeroPrice.TabIndex = 99
        Me.chkIsZeroPrice.Text = "单价为0"
        '
        'msgPrice
        '
        Me.msgPrice.Location = New System.Drawing.Point(10, 323)
        Me.msgPrice.Name = "msgPrice"
        Me.msgPrice.OcxState = CType(resources.GetObject("msgPrice.OcxState"), System.Windows.Forms.AxHost.State)
        Me.msgPrice.Size = New System.Drawing.Size(353, 132)
        Me.msgPrice.TabIndex = 79
        Me.msgPrice.TabStop = False
        '
        'gbFormSaver
        '
        Me.gbFormSaver.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbFormSaver.Location = New System.Drawing.Point(755, 378)
        Me.gbFormSaver.Name = "gbFormSaver"
        Me.gbFormSaver.Size = New System.Drawing.Size(200, 132)
        Me.gbFormSaver.TabIndex = 118
        Me.gbFormSaver.TabStop = False
        Me.gbFormSaver.Text = "查询方案"
        '
        'cboCity
        '
        Me.cboCity.FormattingEnabled = True
        Me.cboCity.Location = New System.Drawing.Point(803, 353)
        Me.cboCity.Name = "cboCity"
        Me.cboCity.Size = New System.Drawing.Size(75, 20)
        Me.cboCity.TabIndex = 123
        '
        'lblItem03
        '
        Me.lblItem03.AutoSize = True
        Me.lblItem03.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblItem03.Location = New System.Drawing.Point(681, 357)
        Me.lblItem03.Name = "lblItem03"
        Me.lblItem03.Size = New System.Drawing.Size(47, 12)
        Me.lblItem03.TabIndex = 120
        Me.lblItem03.Text = "地区 省"
        Me.lblItem03.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboCounty
        '
        Me.cboCounty.FormattingEnabled = True
        Me.cboCounty.Location = New System.Drawing.Point(909, 351)
        Me.cboCounty.Name = "cboCounty"
        Me.cboCounty.Size = New System.Drawing.Size(56, 20)
        Me.cboCounty.TabIndex = 121
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label39.Location = New System.Drawing.Point(877, 355)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(35, 12)
        Me.Label39.TabIndex = 122
        Me.Label39.Text = "县/区"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboArea1
        '
        Me.cboArea1.Location = New System.Drawing.Point(729, 354)
        Me.cboArea1.Name = "cboArea1"
        Me.cboArea1.Size = New System.Drawing.Size(60, 20)
        Me.cboArea1.TabIndex = 119
        Me.cboArea1.TabStop = False
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(788, 356)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(17, 12)
        Me.Label40.TabIndex = 124
        Me.Label40.Text = "市"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboBoxColor
        '
        Me.cboBoxColor.Location = New System.Drawing.Point(657, 33)
        Me.cboBoxColor.Name = "cboBoxColor"
        Me.cboBoxColor.Size = New System.Drawing.Size(46, 20)
        Me.cboBoxColor.TabIndex = 107
        '
        'Label38
        '
        Me.Label38.ForeColor = System.Drawing.Color.Red
        Me.Label38.Location = New System.Drawing.Point(784, 11)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(30, 10)
        Me.Label38.TabIndex = 109
        Me.Label38.Text = "↑↑"
        '
        'chkBarring
        '
        Me.chkBarring.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkBarring.Location = New System.Drawing.Point(783, 28)
        Me.chkBarring.Name = "chkBarring"
        Me.chkBarring.Size = New System.Drawing.Size(32, 67)
        Me.chkBarring.TabIndex = 99
        Me.chkBarring.Text = "反相"
        Me.tlpRemind.SetToolTip(Me.chkBarring, "反相包含左侧条件")
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.chkBinMetal)
        Me.GroupBox10.Location = New System.Drawing.Point(790, 208)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(88, 55)
        Me.GroupBox10.TabIndex = 125
        Me.GroupBox10.TabStop = False
        '
        'chkBinMetal
        '
        Me.chkBinMetal.AutoSize = True
        Me.chkBinMetal.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkBinMetal.Location = New System.Drawing.Point(3, 10)
        Me.chkBinMetal.Name = "chkBinMetal"
        Me.chkBinMetal.Size = New System.Drawing.Size(78, 17)
        Me.chkBinMetal.TabIndex = 100
        Me.chkBinMetal.Text = "贵金订单"
        '
        'frmComplexSearch
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(967, 522)
        Me.Controls.Add(Me.cboCity)
        Me.Controls.Add(Me.lblItem03)
        Me.Controls.Add(Me.cboCounty)
        Me.Controls.Add(Me.Label39)
        Me.Controls.Add(Me.cboArea1)
        Me.Controls.Add(Me.gbFormSaver)
        Me.Controls.Add(Me.cboCusKind)
        Me.Controls.Add(Me.Label33)
        Me.Controls.Add(Me.cboOperatKind)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.cboOperator)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.cboDept)
        Me.Controls.Add(Me.pnlSameTime)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.chkUp)
        Me.Controls.Add(Me.chkDown)
        Me.Controls.Add(Me.dtpStart)
        Me.Controls.Add(Me.dtpEnd)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.msgPrice)
        Me.Controls.Add(Me.grbPos)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.cboTimeKind)
        Me.Controls.Add(Me.chkSameTime)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.chkDelay)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.Label40)
        Me.Controls.Add(Me.GroupBox10)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmComplexSearch"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "复杂条件查询"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.grbPos.ResumeLayout(False)
        Me.pnlSameTime.ResumeLayout(False)
        Me.pnlSameTime.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        CType(Me.msgPrice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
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
    Friend WithEvents cmdOk As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents lstArea As System.Windows.Forms.ListBox
    Friend WithEvents ctmMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuDel As System.Windows.Forms.MenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboHName As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lstHospital As System.Windows.Forms.ListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboDoctor As System.Windows.Forms.ComboBox
    Friend WithEvents lstDoc As System.Windows.Forms.ListBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lstPatient As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents lstProKind As System.Windows.Forms.ListBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents lstProBigKind As System.Windows.Forms.ListBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cboNumKind As System.Windows.Forms.ComboBox
    Friend WithEvents txtECount As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lstNum As System.Windows.Forms.ListBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtSNum As System.Windows.Forms.TextBox
    Friend WithEvents txtENum As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtSCount As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmdClsNum As System.Windows.Forms.Button
    Friend WithEvents cmdCreatNum As System.Windows.Forms.Button
    Friend WithEvents txtNum As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lstBoxColor As System.Windows.Forms.ListBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents lstCountry As System.Windows.Forms.ListBox
    Friend WithEvents cobCountry As System.Windows.Forms.ComboBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents txtPatient As System.Windows.Forms.TextBox
    Friend WithEvents cboBKind As System.Windows.Forms.ComboBox
    Friend WithEvents lstBKind As System.Windows.Forms.ListBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents lstSalesMan As System.Windows.Forms.ListBox
    Friend WithEvents cboSalesMan As System.Windows.Forms.ComboBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents cboTryKind As System.Windows.Forms.ComboBox
    Friend WithEvents lstTryKind As System.Windows.Forms.ListBox
    Friend WithEvents lblTryKind As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents chkExactly As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtPosition As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents grbPos As System.Windows.Forms.GroupBox
    Friend WithEvents chk14 As System.Windows.Forms.CheckBox
    Friend WithEvents chk11 As System.Windows.Forms.CheckBox
    Friend WithEvents chk16 As System.Windows.Forms.CheckBox
    Friend WithEvents chk17 As System.Windows.Forms.CheckBox
    Friend WithEvents chk15 As System.Windows.Forms.CheckBox
    Friend WithEvents chk18 As System.Windows.Forms.CheckBox
    Friend WithEvents chk13 As System.Windows.Forms.CheckBox
    Friend WithEvents chk21 As System.Windows.Forms.CheckBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents chk22 As System.Windows.Forms.CheckBox
    Friend WithEvents chk23 As System.Windows.Forms.CheckBox
    Friend WithEvents chk24 As System.Windows.Forms.CheckBox
    Friend WithEvents chk27 As System.Windows.Forms.CheckBox
    Friend WithEvents chk26 As System.Windows.Forms.CheckBox
    Friend WithEvents chk28 As System.Windows.Forms.CheckBox
    Friend WithEvents chk25 As System.Windows.Forms.CheckBox
    Friend WithEvents chk46 As System.Windows.Forms.CheckBox
    Friend WithEvents chk41 As System.Windows.Forms.CheckBox
    Friend WithEvents chk44 As System.Windows.Forms.CheckBox
    Friend WithEvents chk42 As System.Windows.Forms.CheckBox
    Friend WithEvents chk43 As System.Windows.Forms.CheckBox
    Friend WithEvents chk48 As System.Windows.Forms.CheckBox
    Friend WithEvents chk45 As System.Windows.Forms.CheckBox
    Friend WithEvents chk47 As System.Windows.Forms.CheckBox
    Friend WithEvents chk32 As System.Windows.Forms.CheckBox
    Friend WithEvents chk34 As System.Windows.Forms.CheckBox
    Friend WithEvents chk31 As System.Windows.Forms.CheckBox
    Friend WithEvents chk36 As System.Windows.Forms.CheckBox
    Friend WithEvents chk37 As System.Windows.Forms.CheckBox
    Friend WithEvents chk35 As System.Windows.Forms.CheckBox
    Friend WithEvents chk38 As System.Windows.Forms.CheckBox
    Friend WithEvents chk33 As System.Windows.Forms.CheckBox
    Friend WithEvents chk12 As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents tlpRemind As System.Windows.Forms.ToolTip
    Friend WithEvents chkSameTime As System.Windows.Forms.CheckBox
    Friend WithEvents txtFactureNo As System.Windows.Forms.TextBox
    Friend WithEvents txtRemark As System.Windows.Forms.TextBox
    Friend WithEvents cboTimeKind As System.Windows.Forms.ComboBox
    Friend WithEvents chkUp As System.Windows.Forms.CheckBox
    Friend WithEvents chkDown As System.Windows.Forms.CheckBox
    Friend WithEvents chkIsFinished As System.Windows.Forms.CheckBox
    Friend WithEvents chkUnFinished As System.Windows.Forms.CheckBox
    Friend WithEvents pnlSameTime As System.Windows.Forms.Panel
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents dtpSTStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpSTEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents cboSTKind As System.Windows.Forms.ComboBox
    Friend WithEvents chkIsSend As System.Windows.Forms.CheckBox
    Friend WithEvents chkUnSend As System.Windows.Forms.CheckBox
    Friend WithEvents cboOperator As System.Windows.Forms.ComboBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents cboDept As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents chkCharge As System.Windows.Forms.CheckBox
    Friend WithEvents chkFree As System.Windows.Forms.CheckBox
    Friend WithEvents cboOperatKind As System.Windows.Forms.ComboBox
    Friend WithEvents chkDelay As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents chkFirstDo As System.Windows.Forms.CheckBox
    Friend WithEvents chkReDo As System.Windows.Forms.CheckBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents cboGetPerson As System.Windows.Forms.ComboBox
    Friend WithEvents lstGetPerson As System.Windows.Forms.ListBox
    Friend WithEvents cboCusKind As System.Windows.Forms.ComboBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents chkOutSend As System.Windows.Forms.CheckBox
    Friend WithEvents chkIsZeroPrice As System.Windows.Forms.CheckBox
    Friend WithEvents msgPrice As AxMSFlexGridLib.AxMSFlexGrid
    Friend WithEvents gbFormSaver As System.Windows.Forms.GroupBox
    Friend WithEvents cboCity As System.Windows.Forms.ComboBox
    Friend WithEvents lblItem03 As System.Windows.Forms.Label
    Friend WithEvents cboCounty As System.Windows.Forms.ComboBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents cboArea1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents cboBoxColor As System.Windows.Forms.ComboBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents chkBarring As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents chkBinMetal As System.Windows.Forms.CheckBox
End Class
