Partial Class frmSearchPro
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSearchPro))
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点2")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点1", New System.Windows.Forms.TreeNode() {TreeNode1})
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点3")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点0", New System.Windows.Forms.TreeNode() {TreeNode2, TreeNode3})
        Me.msgResult = New AxMSFlexGridLib.AxMSFlexGrid()
        Me.grpLeft = New System.Windows.Forms.GroupBox()
        Me.grpTime = New System.Windows.Forms.GroupBox()
        Me.dtpDate = New System.Windows.Forms.DateTimePicker()
        Me.dtpStart = New System.Windows.Forms.DateTimePicker()
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.radDate = New System.Windows.Forms.RadioButton()
        Me.radDates = New System.Windows.Forms.RadioButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.DelayPanel = New System.Windows.Forms.Panel()
        Me.cmbSaleMan = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cboAnser = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cboFinish = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.chkAsking = New System.Windows.Forms.CheckBox()
        Me.cboQuestion = New System.Windows.Forms.ComboBox()
        Me.cboAccept = New System.Windows.Forms.ComboBox()
        Me.DoctorComboBox = New System.Windows.Forms.ComboBox()
        Me.HospitalComboBox = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.PatientTextBox = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TexBoxNo = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TxtNo = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.chkFinishAsk = New System.Windows.Forms.CheckBox()
        Me.pnlFacCondition = New System.Windows.Forms.Panel()
        Me.radDetail = New System.Windows.Forms.RadioButton()
        Me.chkUnDeptFinish = New System.Windows.Forms.CheckBox()
        Me.chkIsDeptFinish = New System.Windows.Forms.CheckBox()
        Me.cboHName = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.chkShowDelay = New System.Windows.Forms.CheckBox()
        Me.cboTimeKind = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.radGather = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cboCountry = New System.Windows.Forms.ComboBox()
        Me.cboArea = New System.Windows.Forms.ComboBox()
        Me.cboHospital = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.cboSearchClass = New System.Windows.Forms.ComboBox()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.cboItem = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtField = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboField = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.cboEmp = New System.Windows.Forms.ComboBox()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.pdoc = New System.Drawing.Printing.PrintDocument()
        Me.cmdSaveAs = New System.Windows.Forms.Button()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.ctmMsg = New System.Windows.Forms.ContextMenu()
        Me.mnuProc = New System.Windows.Forms.MenuItem()
        Me.mnuDel = New System.Windows.Forms.MenuItem()
        Me.cmdDeptWork = New System.Windows.Forms.Button()
        Me.lblCount = New System.Windows.Forms.Label()
        Me.cmdBoxColor = New System.Windows.Forms.Button()
        Me.tlpRemind = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlDelayDetail = New System.Windows.Forms.Panel()
        Me.dgvDelayDetail = New System.Windows.Forms.DataGridView()
        Me.ctmsDetail = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiControl = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDelete = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.msgResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpLeft.SuspendLayout()
        Me.grpTime.SuspendLayout()
        Me.DelayPanel.SuspendLayout()
        Me.pnlFacCondition.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlDelayDetail.SuspendLayout()
        CType(Me.dgvDelayDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ctmsDetail.SuspendLayout()
        Me.SuspendLayout()
        '
        'msgResult
        '
        Me.msgResult.Location = New System.Drawing.Point(188, 6)
        Me.msgResult.Name = "msgResult"
        Me.msgResult.OcxState = CType(resources.GetObject("msgResult.OcxState"), System.Windows.Forms.AxHost.State)
        Me.msgResult.Size = New System.Drawing.Size(541, 472)
        Me.msgResult.TabIndex = 7
        Me.msgResult.TabStop = False
        '
        'grpLeft
        '
        Me.grpLeft.Controls.Add(Me.grpTime)
        Me.grpLeft.Controls.Add(Me.btnSearch)
        Me.grpLeft.Controls.Add(Me.cboSearchClass)
        Me.grpLeft.Controls.Add(Me.TreeView1)
        Me.grpLeft.Controls.Add(Me.cboItem)
        Me.grpLeft.Controls.Add(Me.Label1)
        Me.grpLeft.Controls.Add(Me.Label2)
        Me.grpLeft.Controls.Add(Me.cmdPrint)
        Me.grpLeft.Controls.Add(Me.Panel1)
        Me.grpLeft.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpLeft.Location = New System.Drawing.Point(4, 2)
        Me.grpLeft.Name = "grpLeft"
        Me.grpLeft.Size = New System.Drawing.Size(183, 635)
        Me.grpLeft.TabIndex = 6
        Me.grpLeft.TabStop = False
        Me.grpLeft.Text = "制作流程统计"
        '
        'grpTime
        '
        Me.grpTime.Controls.Add(Me.dtpDate)
        Me.grpTime.Controls.Add(Me.dtpStart)
        Me.grpTime.Controls.Add(Me.dtpEnd)
        Me.grpTime.Controls.Add(Me.Label4)
        Me.grpTime.Controls.Add(Me.radDate)
        Me.grpTime.Controls.Add(Me.radDates)
        Me.grpTime.Controls.Add(Me.Label6)
        Me.grpTime.Controls.Add(Me.DelayPanel)
        Me.grpTime.Controls.Add(Me.pnlFacCondition)
        Me.grpTime.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpTime.Location = New System.Drawing.Point(4, 179)
        Me.grpTime.Name = "grpTime"
        Me.grpTime.Size = New System.Drawing.Size(175, 428)
        Me.grpTime.TabIndex = 4
        Me.grpTime.TabStop = False
        '
        'dtpDate
        '
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDate.Location = New System.Drawing.Point(69, 15)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(96, 21)
        Me.dtpDate.TabIndex = 5
        '
        'dtpStart
        '
        Me.dtpStart.CustomFormat = "yyyy-MM-dd HH:mm:ss"
        Me.dtpStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStart.Location = New System.Drawing.Point(25, 64)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(140, 21)
        Me.dtpStart.TabIndex = 7
        '
        'dtpEnd
        '
        Me.dtpEnd.CustomFormat = "yyyy-MM-dd HH:mm:ss"
        Me.dtpEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEnd.Location = New System.Drawing.Point(25, 90)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.Size = New System.Drawing.Size(140, 21)
        Me.dtpEnd.TabIndex = 8
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(7, 93)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(17, 12)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "到"
        '
        'radDate
        '
        Me.radDate.Checked = True
        Me.radDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radDate.Location = New System.Drawing.Point(4, 17)
        Me.radDate.Name = "radDate"
        Me.radDate.Size = New System.Drawing.Size(59, 19)
        Me.radDate.TabIndex = 11
        Me.radDate.TabStop = True
        Me.radDate.Text = "查一天"
        '
        'radDates
        '
        Me.radDates.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radDates.Location = New System.Drawing.Point(4, 42)
        Me.radDates.Name = "radDates"
        Me.radDates.Size = New System.Drawing.Size(96, 19)
        Me.radDates.TabIndex = 10
        Me.radDates.Text = "查询一段时间"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(7, 68)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(17, 12)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "从"
        '
        'DelayPanel
        '
        Me.DelayPanel.Controls.Add(Me.cmbSaleMan)
        Me.DelayPanel.Controls.Add(Me.Label17)
        Me.DelayPanel.Controls.Add(Me.cboAnser)
        Me.DelayPanel.Controls.Add(Me.Label15)
        Me.DelayPanel.Controls.Add(Me.cboFinish)
        Me.DelayPanel.Controls.Add(Me.Label14)
        Me.DelayPanel.Controls.Add(Me.chkAsking)
        Me.DelayPanel.Controls.Add(Me.cboQuestion)
        Me.DelayPanel.Controls.Add(Me.cboAccept)
        Me.DelayPanel.Controls.Add(Me.DoctorComboBox)
        Me.DelayPanel.Controls.Add(Me.HospitalComboBox)
        Me.DelayPanel.Controls.Add(Me.Label16)
        Me.DelayPanel.Controls.Add(Me.Label13)
        Me.DelayPanel.Controls.Add(Me.PatientTextBox)
        Me.DelayPanel.Controls.Add(Me.Label12)
        Me.DelayPanel.Controls.Add(Me.Label11)
        Me.DelayPanel.Controls.Add(Me.TexBoxNo)
        Me.DelayPanel.Controls.Add(Me.Label9)
        Me.DelayPanel.Controls.Add(Me.TxtNo)
        Me.DelayPanel.Controls.Add(Me.Label8)
        Me.DelayPanel.Controls.Add(Me.Label10)
        Me.DelayPanel.Controls.Add(Me.chkFinishAsk)
        Me.DelayPanel.Location = New System.Drawing.Point(2, 119)
        Me.DelayPanel.Name = "DelayPanel"
        Me.DelayPanel.Size = New System.Drawing.Size(170, 305)
        Me.DelayPanel.TabIndex = 19
        '
        'cmbSaleMan
        '
        Me.cmbSaleMan.Location = New System.Drawing.Point(54, 66)
        Me.cmbSaleMan.Name = "cmbSaleMan"
        Me.cmbSaleMan.Size = New System.Drawing.Size(108, 20)
        Me.cmbSaleMan.TabIndex = 31
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(12, 70)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(41, 12)
        Me.Label17.TabIndex = 30
        Me.Label17.Text = "业务员"
        '
        'cboAnser
        '
        Me.cboAnser.Location = New System.Drawing.Point(54, 263)
        Me.cboAnser.Name = "cboAnser"
        Me.cboAnser.Size = New System.Drawing.Size(108, 20)
        Me.cboAnser.TabIndex = 29
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(24, 266)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(29, 12)
        Me.Label15.TabIndex = 28
        Me.Label15.Text = "回复"
        '
        'cboFinish
        '
        Me.cboFinish.Location = New System.Drawing.Point(54, 207)
        Me.cboFinish.Name = "cboFinish"
        Me.cboFinish.Size = New System.Drawing.Size(108, 20)
        Me.cboFinish.TabIndex = 27
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(12, 210)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(41, 12)
        Me.Label14.TabIndex = 26
        Me.Label14.Text = "完成人"
        '
        'chkAsking
        '
        Me.chkAsking.Location = New System.Drawing.Point(13, 285)
        Me.chkAsking.Name = "chkAsking"
        Me.chkAsking.Size = New System.Drawing.Size(65, 18)
        Me.chkAsking.TabIndex = 25
        Me.chkAsking.Text = "待问中"
        '
        'cboQuestion
        '
        Me.cboQuestion.Location = New System.Drawing.Point(54, 235)
        Me.cboQuestion.Name = "cboQuestion"
        Me.cboQuestion.Size = New System.Drawing.Size(108, 20)
        Me.cboQuestion.TabIndex = 22
        '
        'cboAccept
        '
        Me.cboAccept.Location = New System.Drawing.Point(54, 179)
        Me.cboAccept.Name = "cboAccept"
        Me.cboAccept.Size = New System.Drawing.Size(108, 20)
        Me.cboAccept.TabIndex = 19
        '
        'DoctorComboBox
        '
        Me.DoctorComboBox.Location = New System.Drawing.Point(54, 122)
        Me.DoctorComboBox.Name = "DoctorComboBox"
        Me.DoctorComboBox.Size = New System.Drawing.Size(108, 20)
        Me.DoctorComboBox.TabIndex = 18
        '
        'HospitalComboBox
        '
        Me.HospitalComboBox.Location = New System.Drawing.Point(54, 94)
        Me.HospitalComboBox.Name = "HospitalComboBox"
        Me.HospitalComboBox.Size = New System.Drawing.Size(108, 20)
        Me.HospitalComboBox.TabIndex = 17
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(24, 238)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(29, 12)
        Me.Label16.TabIndex = 16
        Me.Label16.Text = "问题"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(12, 182)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(41, 12)
        Me.Label13.TabIndex = 10
        Me.Label13.Text = "接收人"
        '
        'PatientTextBox
        '
        Me.PatientTextBox.Location = New System.Drawing.Point(54, 150)
        Me.PatientTextBox.Name = "PatientTextBox"
        Me.PatientTextBox.Size = New System.Drawing.Size(108, 21)
        Me.PatientTextBox.TabIndex = 9
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(24, 154)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(29, 12)
        Me.Label12.TabIndex = 8
        Me.Label12.Text = "患者"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(24, 126)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(29, 12)
        Me.Label11.TabIndex = 6
        Me.Label11.Text = "医生"
        '
        'TexBoxNo
        '
        Me.TexBoxNo.Location = New System.Drawing.Point(54, 37)
        Me.TexBoxNo.Name = "TexBoxNo"
        Me.TexBoxNo.Size = New System.Drawing.Size(108, 21)
        Me.TexBoxNo.TabIndex = 3
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(24, 42)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(29, 12)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "盒号"
        '
        'TxtNo
        '
        Me.TxtNo.Location = New System.Drawing.Point(54, 8)
        Me.TxtNo.Name = "TxtNo"
        Me.TxtNo.Size = New System.Drawing.Size(108, 21)
        Me.TxtNo.TabIndex = 1
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(24, 14)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(29, 12)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "单号"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(0, 98)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(53, 12)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "医院名称"
        '
        'chkFinishAsk
        '
        Me.chkFinishAsk.Location = New System.Drawing.Point(89, 285)
        Me.chkFinishAsk.Name = "chkFinishAsk"
        Me.chkFinishAsk.Size = New System.Drawing.Size(76, 18)
        Me.chkFinishAsk.TabIndex = 25
        Me.chkFinishAsk.Text = "待问完成"
        '
        'pnlFacCondition
        '
        Me.pnlFacCondition.Controls.Add(Me.radDetail)
        Me.pnlFacCondition.Controls.Add(Me.chkUnDeptFinish)
        Me.pnlFacCondition.Controls.Add(Me.chkIsDeptFinish)
        Me.pnlFacCondition.Controls.Add(Me.cboHName)
        Me.pnlFacCondition.Controls.Add(Me.Label5)
        Me.pnlFacCondition.Controls.Add(Me.chkShowDelay)
        Me.pnlFacCondition.Controls.Add(Me.cboTimeKind)
        Me.pnlFacCondition.Controls.Add(Me.Label7)
        Me.pnlFacCondition.Controls.Add(Me.radGather)
        Me.pnlFacCondition.Controls.Add(Me.GroupBox1)
        Me.pnlFacCondition.Location = New System.Drawing.Point(5, 117)
        Me.pnlFacCondition.Name = "pnlFacCondition"
        Me.pnlFacCondition.Size = New System.Drawing.Size(165, 286)
        Me.pnlFacCondition.TabIndex = 12
        Me.pnlFacCondition.Visible = False
        '
        'radDetail
        '
        Me.radDetail.Checked = True
        Me.radDetail.Location = New System.Drawing.Point(8, 37)
        Me.radDetail.Name = "radDetail"
        Me.radDetail.Size = New System.Drawing.Size(47, 19)
        Me.radDetail.TabIndex = 104
        Me.radDetail.TabStop = True
        Me.radDetail.Text = "明细"
        '
        'chkUnDeptFinish
        '
        Me.chkUnDeptFinish.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUnDeptFinish.Location = New System.Drawing.Point(88, 105)
        Me.chkUnDeptFinish.Name = "chkUnDeptFinish"
        Me.chkUnDeptFinish.Size = New System.Drawing.Size(59, 19)
        Me.chkUnDeptFinish.TabIndex = 102
        Me.chkUnDeptFinish.Text = "未完成"
        Me.tlpRemind.SetToolTip(Me.chkUnDeptFinish, "组内")
        '
        'chkIsDeptFinish
        '
        Me.chkIsDeptFinish.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIsDeptFinish.Location = New System.Drawing.Point(6, 105)
        Me.chkIsDeptFinish.Name = "chkIsDeptFinish"
        Me.chkIsDeptFinish.Size = New System.Drawing.Size(62, 19)
        Me.chkIsDeptFinish.TabIndex = 103
        Me.chkIsDeptFinish.Text = "已完成"
        Me.tlpRemind.SetToolTip(Me.chkIsDeptFinish, "组内")
        '
        'cboHName
        '
        Me.cboHName.Location = New System.Drawing.Point(55, 70)
        Me.cboHName.Name = "cboHName"
        Me.cboHName.Size = New System.Drawing.Size(107, 20)
        Me.cboHName.TabIndex = 27
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(25, 72)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(35, 12)
        Me.Label5.TabIndex = 26
        Me.Label5.Text = "客户:"
        '
        'chkShowDelay
        '
        Me.chkShowDelay.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkShowDelay.Location = New System.Drawing.Point(6, 131)
        Me.chkShowDelay.Name = "chkShowDelay"
        Me.chkShowDelay.Size = New System.Drawing.Size(137, 19)
        Me.chkShowDelay.TabIndex = 103
        Me.chkShowDelay.Text = "只显示组内超时记录"
        '
        'cboTimeKind
        '
        Me.cboTimeKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTimeKind.Items.AddRange(New Object() {"组内接收时间", "组内完成时间"})
        Me.cboTimeKind.Location = New System.Drawing.Point(55, 7)
        Me.cboTimeKind.Name = "cboTimeKind"
        Me.cboTimeKind.Size = New System.Drawing.Size(107, 20)
        Me.cboTimeKind.TabIndex = 27
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(0, 9)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(59, 12)
        Me.Label7.TabIndex = 26
        Me.Label7.Text = "时间标准:"
        '
        'radGather
        '
        Me.radGather.Location = New System.Drawing.Point(99, 37)
        Me.radGather.Name = "radGather"
        Me.radGather.Size = New System.Drawing.Size(47, 19)
        Me.radGather.TabIndex = 104
        Me.radGather.Text = "汇总"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboCountry)
        Me.GroupBox1.Controls.Add(Me.cboArea)
        Me.GroupBox1.Controls.Add(Me.cboHospital)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 160)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(157, 122)
        Me.GroupBox1.TabIndex = 19
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "盒色汇总条件"
        '
        'cboCountry
        '
        Me.cboCountry.Location = New System.Drawing.Point(39, 27)
        Me.cboCountry.Name = "cboCountry"
        Me.cboCountry.Size = New System.Drawing.Size(107, 20)
        Me.cboCountry.TabIndex = 27
        '
        'cboArea
        '
        Me.cboArea.Location = New System.Drawing.Point(39, 54)
        Me.cboArea.Name = "cboArea"
        Me.cboArea.Size = New System.Drawing.Size(107, 20)
        Me.cboArea.TabIndex = 27
        '
        'cboHospital
        '
        Me.cboHospital.Location = New System.Drawing.Point(39, 81)
        Me.cboHospital.Name = "cboHospital"
        Me.cboHospital.Size = New System.Drawing.Size(107, 20)
        Me.cboHospital.TabIndex = 27
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(9, 29)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(35, 12)
        Me.Label18.TabIndex = 26
        Me.Label18.Text = "国家:"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(9, 56)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(35, 12)
        Me.Label19.TabIndex = 26
        Me.Label19.Text = "地区:"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(9, 83)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(35, 12)
        Me.Label20.TabIndex = 26
        Me.Label20.Text = "医院:"
        '
        'btnSearch
        '
        Me.btnSearch.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSearch.Location = New System.Drawing.Point(100, 88)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(76, 24)
        Me.btnSearch.TabIndex = 2
        Me.btnSearch.Text = "查询(&S)>>"
        '
        'cboSearchClass
        '
        Me.cboSearchClass.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSearchClass.Items.AddRange(New Object() {"产品合格率", "生产产品统计", "发货情况统计", "工作量报表", "延期待问统计"})
        Me.cboSearchClass.Location = New System.Drawing.Point(41, 22)
        Me.cboSearchClass.Name = "cboSearchClass"
        Me.cboSearchClass.Size = New System.Drawing.Size(133, 20)
        Me.cboSearchClass.TabIndex = 0
        '
        'TreeView1
        '
        Me.TreeView1.Location = New System.Drawing.Point(331, 66)
        Me.TreeView1.Name = "TreeView1"
        TreeNode1.Name = ""
        TreeNode1.Text = "节点2"
        TreeNode2.Name = ""
        TreeNode2.Text = "节点1"
        TreeNode3.Name = ""
        TreeNode3.Text = "节点3"
        TreeNode4.Name = ""
        TreeNode4.Text = "节点0"
        Me.TreeView1.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode4})
        Me.TreeView1.Size = New System.Drawing.Size(176, 458)
        Me.TreeView1.TabIndex = 0
        '
        'cboItem
        '
        Me.cboItem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboItem.Items.AddRange(New Object() {"按部门统计", "按员工统计"})
        Me.cboItem.Location = New System.Drawing.Point(39, 54)
        Me.cboItem.Name = "cboItem"
        Me.cboItem.Size = New System.Drawing.Size(135, 20)
        Me.cboItem.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 12)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "类别"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "条件"
        '
        'cmdPrint
        '
        Me.cmdPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdPrint.Location = New System.Drawing.Point(12, 88)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(76, 24)
        Me.cmdPrint.TabIndex = 7
        Me.cmdPrint.TabStop = False
        Me.cmdPrint.Text = "打印(&P)"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txtField)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.cboField)
        Me.Panel1.Controls.Add(Me.Label21)
        Me.Panel1.Controls.Add(Me.cboEmp)
        Me.Panel1.Location = New System.Drawing.Point(8, 118)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(171, 60)
        Me.Panel1.TabIndex = 10
        '
        'txtField
        '
        Me.txtField.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtField.Location = New System.Drawing.Point(37, 5)
        Me.txtField.Name = "txtField"
        Me.txtField.Size = New System.Drawing.Size(113, 21)
        Me.txtField.TabIndex = 9
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(2, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "部门"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboField
        '
        Me.cboField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboField.Location = New System.Drawing.Point(39, 6)
        Me.cboField.Name = "cboField"
        Me.cboField.Size = New System.Drawing.Size(128, 20)
        Me.cboField.TabIndex = 8
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(2, 36)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(29, 12)
        Me.Label21.TabIndex = 3
        Me.Label21.Text = "员工"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboEmp
        '
        Me.cboEmp.Location = New System.Drawing.Point(39, 36)
        Me.cboEmp.Name = "cboEmp"
        Me.cboEmp.Size = New System.Drawing.Size(128, 20)
        Me.cboEmp.TabIndex = 8
        '
        'cmdClose
        '
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdClose.Location = New System.Drawing.Point(643, 493)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(75, 25)
        Me.cmdClose.TabIndex = 5
        Me.cmdClose.Text = "关闭(&C)"
        '
        'cmdSaveAs
        '
        Me.cmdSaveAs.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSaveAs.Location = New System.Drawing.Point(544, 495)
        Me.cmdSaveAs.Name = "cmdSaveAs"
        Me.cmdSaveAs.Size = New System.Drawing.Size(84, 25)
        Me.cmdSaveAs.TabIndex = 5
        Me.cmdSaveAs.Text = "另存为…(&O)"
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
        'ctmMsg
        '
        Me.ctmMsg.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuProc, Me.mnuDel})
        '
        'mnuProc
        '
        Me.mnuProc.Index = 0
        Me.mnuProc.Text = "制作过程"
        '
        'mnuDel
        '
        Me.mnuDel.Index = 1
        Me.mnuDel.Text = "删除"
        Me.mnuDel.Visible = False
        '
        'cmdDeptWork
        '
        Me.cmdDeptWork.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdDeptWork.Location = New System.Drawing.Point(449, 494)
        Me.cmdDeptWork.Name = "cmdDeptWork"
        Me.cmdDeptWork.Size = New System.Drawing.Size(84, 25)
        Me.cmdDeptWork.TabIndex = 8
        Me.cmdDeptWork.Text = "组内汇总(&I)"
        '
        'lblCount
        '
        Me.lblCount.AutoSize = True
        Me.lblCount.Location = New System.Drawing.Point(195, 498)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(59, 12)
        Me.lblCount.TabIndex = 18
        Me.lblCount.Text = "共0条记录"
        '
        'cmdBoxColor
        '
        Me.cmdBoxColor.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdBoxColor.Location = New System.Drawing.Point(355, 497)
        Me.cmdBoxColor.Name = "cmdBoxColor"
        Me.cmdBoxColor.Size = New System.Drawing.Size(84, 25)
        Me.cmdBoxColor.TabIndex = 8
        Me.cmdBoxColor.Text = "盒色汇总(&I)"
        Me.tlpRemind.SetToolTip(Me.cmdBoxColor, "只有在选择某一个部门，并且选中""未完成""时有效")
        '
        'pnlDelayDetail
        '
        Me.pnlDelayDetail.Controls.Add(Me.dgvDelayDetail)
        Me.pnlDelayDetail.Location = New System.Drawing.Point(193, 7)
        Me.pnlDelayDetail.Name = "pnlDelayDetail"
        Me.pnlDelayDetail.Size = New System.Drawing.Size(554, 466)
        Me.pnlDelayDetail.TabIndex = 19
        '
        'dgvDelayDetail
        '
        Me.dgvDelayDetail.AllowUserToResizeRows = False
        Me.dgvDelayDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDelayDetail.ContextMenuStrip = Me.ctmsDetail
        Me.dgvDelayDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDelayDetail.Location = New System.Drawing.Point(0, 0)
        Me.dgvDelayDetail.Name = "dgvDelayDetail"
        Me.dgvDelayDetail.ReadOnly = True
        Me.dgvDelayDetail.RowHeadersVisible = False
        Me.dgvDelayDetail.RowTemplate.Height = 23
        Me.dgvDelayDetail.Size = New System.Drawing.Size(554, 466)
        Me.dgvDelayDetail.TabIndex = 0
        '
        'ctmsDetail
        '
        Me.ctmsDetail.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiControl, Me.tsmiDelete})
        Me.ctmsDetail.Name = "ctmsDetail"
        Me.ctmsDetail.Size = New System.Drawing.Size(140, 48)
        '
        'tsmiControl
        '
        Me.tsmiControl.Name = "tsmiControl"
        Me.tsmiControl.Size = New System.Drawing.Size(139, 22)
        Me.tsmiControl.Text = "制作流程(&P)"
        '
        'tsmiDelete
        '
        Me.tsmiDelete.Name = "tsmiDelete"
        Me.tsmiDelete.Size = New System.Drawing.Size(139, 22)
        Me.tsmiDelete.Text = "删除(&D)"
        '
        'frmSearchPro
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(777, 642)
        Me.Controls.Add(Me.pnlDelayDetail)
        Me.Controls.Add(Me.lblCount)
        Me.Controls.Add(Me.cmdDeptWork)
        Me.Controls.Add(Me.msgResult)
        Me.Controls.Add(Me.grpLeft)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdSaveAs)
        Me.Controls.Add(Me.cmdBoxColor)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSearchPro"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "制作流程统计"
        CType(Me.msgResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpLeft.ResumeLayout(False)
        Me.grpLeft.PerformLayout()
        Me.grpTime.ResumeLayout(False)
        Me.grpTime.PerformLayout()
        Me.DelayPanel.ResumeLayout(False)
        Me.DelayPanel.PerformLayout()
        Me.pnlFacCondition.ResumeLayout(False)
        Me.pnlFacCondition.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlDelayDetail.ResumeLayout(False)
        CType(Me.dgvDelayDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ctmsDetail.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
