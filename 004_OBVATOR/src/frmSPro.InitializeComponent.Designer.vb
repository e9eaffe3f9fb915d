Partial Class frmSPro
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSPro))
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.grpLeft = New System.Windows.Forms.GroupBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.pnlMainContent = New System.Windows.Forms.Panel
        Me.pnlConcretion = New System.Windows.Forms.Panel
        Me.cboArea = New System.Windows.Forms.ComboBox
        Me.cboCity = New System.Windows.Forms.ComboBox
        Me.cboCounty = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cboArea1 = New System.Windows.Forms.ComboBox
        Me.cboHName = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.pnlDoctor = New System.Windows.Forms.Panel
        Me.cboPro = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.cboProKind = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboSaleMan = New System.Windows.Forms.ComboBox
        Me.cboDoctor = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtPatient = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.cboCusKind = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.txtBoxNo = New System.Windows.Forms.TextBox
        Me.pnlLeftBottom = New System.Windows.Forms.Panel
        Me.pnlMostEnd = New System.Windows.Forms.Panel
        Me.radDate = New System.Windows.Forms.RadioButton
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker
        Me.dtpDate = New System.Windows.Forms.DateTimePicker
        Me.dtpStart = New System.Windows.Forms.DateTimePicker
        Me.radDates = New System.Windows.Forms.RadioButton
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.radFNo = New System.Windows.Forms.RadioButton
        Me.radCusNo = New System.Windows.Forms.RadioButton
        Me.chkOnlyClickS = New System.Windows.Forms.CheckBox
        Me.cmdCSearch = New System.Windows.Forms.Button
        Me.txtCustomNum = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtNum = New System.Windows.Forms.TextBox
        Me.cmdSearchByID = New System.Windows.Forms.Button
        Me.cboTimeKind = New System.Windows.Forms.ComboBox
        Me.lstNum = New System.Windows.Forms.ListBox
        Me.cmnuClear = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmnuDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.ccmnuClear = New System.Windows.Forms.ToolStripMenuItem
        Me.pnlLeftTop = New System.Windows.Forms.Panel
        Me.btnSearch = New System.Windows.Forms.Button
        Me.chkNotShowDetail = New System.Windows.Forms.CheckBox
        Me.chkTry = New System.Windows.Forms.CheckBox
        Me.chkUnFree = New System.Windows.Forms.CheckBox
        Me.chkFirstTry = New System.Windows.Forms.CheckBox
        Me.chkFree = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.pnlTry = New System.Windows.Forms.Panel
        Me.chkReturn = New System.Windows.Forms.CheckBox
        Me.chkBefore = New System.Windows.Forms.CheckBox
        Me.chkmid = New System.Windows.Forms.CheckBox
        Me.chkNotCancel = New System.Windows.Forms.CheckBox
        Me.chkOrderByCompany = New System.Windows.Forms.CheckBox
        Me.chkCancel = New System.Windows.Forms.CheckBox
        Me.chkFirst = New System.Windows.Forms.CheckBox
        Me.chkReDo = New System.Windows.Forms.CheckBox
        Me.chkUnFinished = New System.Windows.Forms.CheckBox
        Me.chkUnSend = New System.Windows.Forms.CheckBox
        Me.chkIsFinished = New System.Windows.Forms.CheckBox
        Me.chkIsSend = New System.Windows.Forms.CheckBox
        Me.chkDoctor = New System.Windows.Forms.CheckBox
        Me.chkRPrice = New System.Windows.Forms.CheckBox
        Me.chkMoney = New System.Windows.Forms.CheckBox
        Me.cboReDoKind = New System.Windows.Forms.ComboBox
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.lblShowRows = New System.Windows.Forms.Label
        Me.cmdPrintFinished = New System.Windows.Forms.Button
        Me.PrintPreTest = New System.Windows.Forms.PrintPreviewDialog
        Me.pdocDefCard = New System.Drawing.Printing.PrintDocument
        Me.PrintPreFinish = New System.Windows.Forms.PrintPreviewDialog
        Me.PrintPreNeedF = New System.Windows.Forms.PrintPreviewDialog
        Me.tlpRemind = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnOutputAll = New System.Windows.Forms.Button
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.btnSend = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdCard = New System.Windows.Forms.Button
        Me.picLogo = New System.Windows.Forms.PictureBox
        Me.PanBBDY = New System.Windows.Forms.Panel
        Me.btnAptPrint = New System.Windows.Forms.Button
        Me.cboApt = New System.Windows.Forms.ComboBox
        Me.PanZDYdc = New System.Windows.Forms.Panel
        Me.cmbMBname = New System.Windows.Forms.ComboBox
        Me.btnZDYExport = New System.Windows.Forms.Button
        Me.PanDY = New System.Windows.Forms.Panel
        Me.cboPrint = New System.Windows.Forms.ComboBox
        Me.btnPrint = New System.Windows.Forms.Button
        Me.chkPrintOther = New System.Windows.Forms.CheckBox
        Me.pnlTable = New System.Windows.Forms.Panel
        Me.dgwDetail = New System.Windows.Forms.DataGridView
        Me.CContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmnuFinished = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuDel = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuCard = New System.Windows.Forms.ToolStripMenuItem
        Me.CmnuPrintFinished = New System.Windows.Forms.ToolStripMenuItem
        Me.CmnuPrintLable = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuProc = New System.Windows.Forms.ToolStripMenuItem
        Me.cUnDoFinished = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuCancel = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuUnCancel = New System.Windows.Forms.ToolStripMenuItem
        Me.新发货单ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuRemove = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuSendToFinish = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuViewPic = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiModifyFinishDate = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiModifyPrice = New System.Windows.Forms.ToolStripMenuItem
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.grpLeft.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlMainContent.SuspendLayout()
        Me.pnlConcretion.SuspendLayout()
        Me.pnlDoctor.SuspendLayout()
        Me.pnlLeftBottom.SuspendLayout()
        Me.pnlMostEnd.SuspendLayout()
        Me.cmnuClear.SuspendLayout()
        Me.pnlLeftTop.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.pnlTry.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanBBDY.SuspendLayout()
        Me.PanZDYdc.SuspendLayout()
        Me.PanDY.SuspendLayout()
        Me.pnlTable.SuspendLayout()
        CType(Me.dgwDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpLeft
        '
        Me.grpLeft.Controls.Add(Me.Panel1)
        Me.grpLeft.Controls.Add(Me.pnlLeftBottom)
        Me.grpLeft.Controls.Add(Me.pnlLeftTop)
        Me.grpLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.grpLeft.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpLeft.Location = New System.Drawing.Point(0, 0)
        Me.grpLeft.Name = "grpLeft"
        Me.grpLeft.Size = New System.Drawing.Size(209, 672)
        Me.grpLeft.TabIndex = 0
        Me.grpLeft.TabStop = False
        Me.grpLeft.Text = "订单统计"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.pnlMainContent)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 209)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(203, 244)
        Me.Panel1.TabIndex = 112
        '
        'pnlMainContent
        '
        Me.pnlMainContent.AutoScroll = True
        Me.pnlMainContent.Controls.Add(Me.pnlConcretion)
        Me.pnlMainContent.Controls.Add(Me.pnlDoctor)
        Me.pnlMainContent.Controls.Add(Me.Label28)
        Me.pnlMainContent.Controls.Add(Me.txtBoxNo)
        Me.pnlMainContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMainContent.Location = New System.Drawing.Point(0, 0)
        Me.pnlMainContent.Name = "pnlMainContent"
        Me.pnlMainContent.Size = New System.Drawing.Size(203, 244)
        Me.pnlMainContent.TabIndex = 110
        '
        'pnlConcretion
        '
        Me.pnlConcretion.Controls.Add(Me.cboArea)
        Me.pnlConcretion.Controls.Add(Me.cboCity)
        Me.pnlConcretion.Controls.Add(Me.cboCounty)
        Me.pnlConcretion.Controls.Add(Me.Label3)
        Me.pnlConcretion.Controls.Add(Me.cboArea1)
        Me.pnlConcretion.Controls.Add(Me.cboHName)
        Me.pnlConcretion.Controls.Add(Me.Label7)
        Me.pnlConcretion.Location = New System.Drawing.Point(3, 2)
        Me.pnlConcretion.Name = "pnlConcretion"
        Me.pnlConcretion.Size = New System.Drawing.Size(177, 90)
        Me.pnlConcretion.TabIndex = 14
        '
        'cboArea
        '
        Me.cboArea.Location = New System.Drawing.Point(32, 2)
        Me.cboArea.Name = "cboArea"
        Me.cboArea.Size = New System.Drawing.Size(142, 20)
        Me.cboArea.TabIndex = 127
        Me.cboArea.TabStop = False
        '
        'cboCity
        '
        Me.cboCity.FormattingEnabled = True
        Me.cboCity.Location = New System.Drawing.Point(95, 25)
        Me.cboCity.Name = "cboCity"
        Me.cboCity.Size = New System.Drawing.Size(79, 20)
        Me.cboCity.TabIndex = 126
        '
        'cboCounty
        '
        Me.cboCounty.FormattingEnabled = True
        Me.cboCounty.Location = New System.Drawing.Point(32, 45)
        Me.cboCounty.Name = "cboCounty"
        Me.cboCounty.Size = New System.Drawing.Size(142, 20)
        Me.cboCounty.TabIndex = 125
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(2, 70)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "医院"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboArea1
        '
        Me.cboArea1.Location = New System.Drawing.Point(32, 25)
        Me.cboArea1.Name = "cboArea1"
        Me.cboArea1.Size = New System.Drawing.Size(60, 20)
        Me.cboArea1.TabIndex = 124
        Me.cboArea1.TabStop = False
        '
        'cboHName
        '
        Me.cboHName.Location = New System.Drawing.Point(32, 67)
        Me.cboHName.Name = "cboHName"
        Me.cboHName.Size = New System.Drawing.Size(142, 20)
        Me.cboHName.TabIndex = 1
        Me.cboHName.TabStop = False
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label7.Location = New System.Drawing.Point(5, 4)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(20, 37)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "地区"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlDoctor
        '
        Me.pnlDoctor.Controls.Add(Me.cboPro)
        Me.pnlDoctor.Controls.Add(Me.Label6)
        Me.pnlDoctor.Controls.Add(Me.cboProKind)
        Me.pnlDoctor.Controls.Add(Me.Label2)
        Me.pnlDoctor.Controls.Add(Me.cboSaleMan)
        Me.pnlDoctor.Controls.Add(Me.cboDoctor)
        Me.pnlDoctor.Controls.Add(Me.Label5)
        Me.pnlDoctor.Controls.Add(Me.txtPatient)
        Me.pnlDoctor.Controls.Add(Me.Label8)
        Me.pnlDoctor.Controls.Add(Me.Label9)
        Me.pnlDoctor.Controls.Add(Me.cboCusKind)
        Me.pnlDoctor.Controls.Add(Me.Label10)
        Me.pnlDoctor.Location = New System.Drawing.Point(3, 94)
        Me.pnlDoctor.Name = "pnlDoctor"
        Me.pnlDoctor.Size = New System.Drawing.Size(177, 123)
        Me.pnlDoctor.TabIndex = 15
        '
        'cboPro
        '
        Me.cboPro.Location = New System.Drawing.Point(50, 102)
        Me.cboPro.Name = "cboPro"
        Me.cboPro.Size = New System.Drawing.Size(123, 20)
        Me.cboPro.TabIndex = 12
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(-2, 107)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 12)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "义齿产品"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboProKind
        '
        Me.cboProKind.Location = New System.Drawing.Point(50, 82)
        Me.cboProKind.Name = "cboProKind"
        Me.cboProKind.Size = New System.Drawing.Size(123, 20)
        Me.cboProKind.TabIndex = 10
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(-1, 86)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "订单类型"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboSaleMan
        '
        Me.cboSaleMan.Location = New System.Drawing.Point(32, 41)
        Me.cboSaleMan.Name = "cboSaleMan"
        Me.cboSaleMan.Size = New System.Drawing.Size(142, 20)
        Me.cboSaleMan.TabIndex = 2
        '
        'cboDoctor
        '
        Me.cboDoctor.Location = New System.Drawing.Point(32, 0)
        Me.cboDoctor.Name = "cboDoctor"
        Me.cboDoctor.Size = New System.Drawing.Size(142, 20)
        Me.cboDoctor.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label5.Location = New System.Drawing.Point(0, 1)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 12)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "医生"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPatient
        '
        Me.txtPatient.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPatient.Location = New System.Drawing.Point(32, 20)
        Me.txtPatient.Name = "txtPatient"
        Me.txtPatient.Size = New System.Drawing.Size(143, 21)
        Me.txtPatient.TabIndex = 1
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(1, 20)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(29, 12)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "患者"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(0, 43)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(29, 12)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "业务"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboCusKind
        '
        Me.cboCusKind.Location = New System.Drawing.Point(50, 62)
        Me.cboCusKind.Name = "cboCusKind"
        Me.cboCusKind.Size = New System.Drawing.Size(124, 20)
        Me.cboCusKind.TabIndex = 2
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(-2, 64)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(53, 12)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "客户类型"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label28.Location = New System.Drawing.Point(16, 223)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(29, 12)
        Me.Label28.TabIndex = 61
        Me.Label28.Text = "盒号"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtBoxNo
        '
        Me.txtBoxNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBoxNo.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtBoxNo.Location = New System.Drawing.Point(49, 220)
        Me.txtBoxNo.Name = "txtBoxNo"
        Me.txtBoxNo.Size = New System.Drawing.Size(127, 21)
        Me.txtBoxNo.TabIndex = 16
        '
        'pnlLeftBottom
        '
        Me.pnlLeftBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlLeftBottom.Controls.Add(Me.pnlMostEnd)
        Me.pnlLeftBottom.Controls.Add(Me.radFNo)
        Me.pnlLeftBottom.Controls.Add(Me.radCusNo)
        Me.pnlLeftBottom.Controls.Add(Me.chkOnlyClickS)
        Me.pnlLeftBottom.Controls.Add(Me.cmdCSearch)
        Me.pnlLeftBottom.Controls.Add(Me.txtCustomNum)
        Me.pnlLeftBottom.Controls.Add(Me.Label12)
        Me.pnlLeftBottom.Controls.Add(Me.txtNum)
        Me.pnlLeftBottom.Controls.Add(Me.cmdSearchByID)
        Me.pnlLeftBottom.Controls.Add(Me.cboTimeKind)
        Me.pnlLeftBottom.Controls.Add(Me.lstNum)
        Me.pnlLeftBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlLeftBottom.Location = New System.Drawing.Point(3, 453)
        Me.pnlLeftBottom.Name = "pnlLeftBottom"
        Me.pnlLeftBottom.Size = New System.Drawing.Size(203, 216)
        Me.pnlLeftBottom.TabIndex = 111
        '
        'pnlMostEnd
        '
        Me.pnlMostEnd.Controls.Add(Me.radDate)
        Me.pnlMostEnd.Controls.Add(Me.dtpEnd)
        Me.pnlMostEnd.Controls.Add(Me.dtpDate)
        Me.pnlMostEnd.Controls.Add(Me.dtpStart)
        Me.pnlMostEnd.Controls.Add(Me.radDates)
        Me.pnlMostEnd.Controls.Add(Me.Label4)
        Me.pnlMostEnd.Controls.Add(Me.Label1)
        Me.pnlMostEnd.Location = New System.Drawing.Point(5, 1)
        Me.pnlMostEnd.Name = "pnlMostEnd"
        Me.pnlMostEnd.Size = New System.Drawing.Size(169, 73)
        Me.pnlMostEnd.TabIndex = 106
        '
        'radDate
        '
        Me.radDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radDate.Location = New System.Drawing.Point(3, 5)
        Me.radDate.Name = "radDate"
        Me.radDate.Size = New System.Drawing.Size(16, 14)
        Me.radDate.TabIndex = 0
        Me.radDate.Text = "查询某一天"
        '
        'dtpEnd
        '
        Me.dtpEnd.CustomFormat = "yyyy-MM-dd HH:mm"
        Me.dtpEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEnd.Location = New System.Drawing.Point(42, 51)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.Size = New System.Drawing.Size(123, 21)
        Me.dtpEnd.TabIndex = 4
        '
        'dtpDate
        '
        Me.dtpDate.CustomFormat = "yyyy-MM-dd HH:mm"
        Me.dtpDate.Location = New System.Drawing.Point(25, 2)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(140, 21)
        Me.dtpDate.TabIndex = 1
        '
        'dtpStart
        '
        Me.dtpStart.CustomFormat = "yyyy-MM-dd HH:mm"
        Me.dtpStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStart.Location = New System.Drawing.Point(42, 30)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(123, 21)
        Me.dtpStart.TabIndex = 3
        '
        'radDates
        '
        Me.radDates.Checked = True
        Me.radDates.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radDates.Location = New System.Drawing.Point(3, 30)
        Me.radDates.Name = "radDates"
        Me.radDates.Size = New System.Drawing.Size(16, 18)
        Me.radDates.TabIndex = 2
        Me.radDates.TabStop = True
        Me.radDates.Text = "查询某一段时间"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(20, 53)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(17, 12)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "到"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(17, 12)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "从"
        '
        'radFNo
        '
        Me.radFNo.Checked = True
        Me.radFNo.Location = New System.Drawing.Point(113, 102)
        Me.radFNo.Name = "radFNo"
        Me.radFNo.Size = New System.Drawing.Size(72, 18)
        Me.radFNo.TabIndex = 105
        Me.radFNo.TabStop = True
        Me.radFNo.Text = "制作单号"
        '
        'radCusNo
        '
        Me.radCusNo.Location = New System.Drawing.Point(113, 148)
        Me.radCusNo.Name = "radCusNo"
        Me.radCusNo.Size = New System.Drawing.Size(72, 18)
        Me.radCusNo.TabIndex = 105
        Me.radCusNo.Text = "客户单号"
        '
        'chkOnlyClickS
        '
        Me.chkOnlyClickS.Location = New System.Drawing.Point(6, 168)
        Me.chkOnlyClickS.Name = "chkOnlyClickS"
        Me.chkOnlyClickS.Size = New System.Drawing.Size(18, 19)
        Me.chkOnlyClickS.TabIndex = 104
        Me.chkOnlyClickS.Text = "CheckBox1"
        Me.tlpRemind.SetToolTip(Me.chkOnlyClickS, "不单个查询")
        '
        'cmdCSearch
        '
        Me.cmdCSearch.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCSearch.Location = New System.Drawing.Point(11, 73)
        Me.cmdCSearch.Name = "cmdCSearch"
        Me.cmdCSearch.Size = New System.Drawing.Size(169, 23)
        Me.cmdCSearch.TabIndex = 20
        Me.cmdCSearch.TabStop = False
        Me.cmdCSearch.Text = "详细查询(&X)"
        '
        'txtCustomNum
        '
        Me.txtCustomNum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCustomNum.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtCustomNum.Location = New System.Drawing.Point(111, 167)
        Me.txtCustomNum.Name = "txtCustomNum"
        Me.txtCustomNum.Size = New System.Drawing.Size(72, 21)
        Me.txtCustomNum.TabIndex = 16
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label12.Location = New System.Drawing.Point(9, 192)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(53, 12)
        Me.Label12.TabIndex = 103
        Me.Label12.Text = "时间标准"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNum
        '
        Me.txtNum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNum.Location = New System.Drawing.Point(113, 122)
        Me.txtNum.Name = "txtNum"
        Me.txtNum.Size = New System.Drawing.Size(70, 21)
        Me.txtNum.TabIndex = 17
        '
        'cmdSearchByID
        '
        Me.cmdSearchByID.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSearchByID.Location = New System.Drawing.Point(23, 167)
        Me.cmdSearchByID.Name = "cmdSearchByID"
        Me.cmdSearchByID.Size = New System.Drawing.Size(85, 22)
        Me.cmdSearchByID.TabIndex = 19
        Me.cmdSearchByID.TabStop = False
        Me.cmdSearchByID.Text = "批量查询(&B)"
        Me.tlpRemind.SetToolTip(Me.cmdSearchByID, "批量订单号查询")
        '
        'cboTimeKind
        '
        Me.cboTimeKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTimeKind.Items.AddRange(New Object() {"收模时间", "预交货时间", "制作完成时间", "实际发货时间", "扫描时间", "退货时间", "结算时间"})
        Me.cboTimeKind.Location = New System.Drawing.Point(64, 191)
        Me.cboTimeKind.Name = "cboTimeKind"
        Me.cboTimeKind.Size = New System.Drawing.Size(119, 20)
        Me.cboTimeKind.TabIndex = 102
        '
        'lstNum
        '
        Me.lstNum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstNum.ContextMenuStrip = Me.cmnuClear
        Me.lstNum.ItemHeight = 12
        Me.lstNum.Location = New System.Drawing.Point(6, 103)
        Me.lstNum.Name = "lstNum"
        Me.lstNum.Size = New System.Drawing.Size(105, 62)
        Me.lstNum.TabIndex = 18
        '
        'cmnuClear
        '
        Me.cmnuClear.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmnuDelete, Me.ccmnuClear})
        Me.cmnuClear.Name = "cmnuClear"
        Me.cmnuClear.Size = New System.Drawing.Size(101, 48)
        '
        'cmnuDelete
        '
        Me.cmnuDelete.Name = "cmnuDelete"
        Me.cmnuDelete.Size = New System.Drawing.Size(100, 22)
        Me.cmnuDelete.Text = "删除"
        '
        'ccmnuClear
        '
        Me.ccmnuClear.Name = "ccmnuClear"
        Me.ccmnuClear.Size = New System.Drawing.Size(100, 22)
        Me.ccmnuClear.Text = "清空"
        '
        'pnlLeftTop
        '
        Me.pnlLeftTop.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlLeftTop.Controls.Add(Me.btnSearch)
        Me.pnlLeftTop.Controls.Add(Me.chkNotShowDetail)
        Me.pnlLeftTop.Controls.Add(Me.chkTry)
        Me.pnlLeftTop.Controls.Add(Me.chkUnFree)
        Me.pnlLeftTop.Controls.Add(Me.chkFirstTry)
        Me.pnlLeftTop.Controls.Add(Me.chkFree)
        Me.pnlLeftTop.Controls.Add(Me.GroupBox1)
        Me.pnlLeftTop.Controls.Add(Me.chkNotCancel)
        Me.pnlLeftTop.Controls.Add(Me.chkOrderByCompany)
        Me.pnlLeftTop.Controls.Add(Me.chkCancel)
        Me.pnlLeftTop.Controls.Add(Me.chkFirst)
        Me.pnlLeftTop.Controls.Add(Me.chkReDo)
        Me.pnlLeftTop.Controls.Add(Me.chkUnFinished)
        Me.pnlLeftTop.Controls.Add(Me.chkUnSend)
        Me.pnlLeftTop.Controls.Add(Me.chkIsFinished)
        Me.pnlLeftTop.Controls.Add(Me.chkIsSend)
        Me.pnlLeftTop.Controls.Add(Me.chkDoctor)
        Me.pnlLeftTop.Controls.Add(Me.chkRPrice)
        Me.pnlLeftTop.Controls.Add(Me.chkMoney)
        Me.pnlLeftTop.Controls.Add(Me.cboReDoKind)
        Me.pnlLeftTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlLeftTop.Location = New System.Drawing.Point(3, 17)
        Me.pnlLeftTop.Name = "pnlLeftTop"
        Me.pnlLeftTop.Size = New System.Drawing.Size(203, 192)
        Me.pnlLeftTop.TabIndex = 109
        '
        'btnSearch
        '
        Me.btnSearch.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSearch.Location = New System.Drawing.Point(85, 164)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(93, 27)
        Me.btnSearch.TabIndex = 21
        Me.btnSearch.TabStop = False
        Me.btnSearch.Text = "查询(&S)>>"
        '
        'chkNotShowDetail
        '
        Me.chkNotShowDetail.Location = New System.Drawing.Point(7, 0)
        Me.chkNotShowDetail.Name = "chkNotShowDetail"
        Me.chkNotShowDetail.Size = New System.Drawing.Size(76, 19)
        Me.chkNotShowDetail.TabIndex = 68
        Me.chkNotShowDetail.Text = "隐藏明细"
        Me.tlpRemind.SetToolTip(Me.chkNotShowDetail, "隐藏订单明细")
        '
        'chkTry
        '
        Me.chkTry.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkTry.Location = New System.Drawing.Point(105, 34)
        Me.chkTry.Name = "chkTry"
        Me.chkTry.Size = New System.Drawing.Size(76, 19)
        Me.chkTry.TabIndex = 9
        Me.chkTry.Text = "再次试戴"
        '
        'chkUnFree
        '
        Me.chkUnFree.Location = New System.Drawing.Point(105, 149)
        Me.chkUnFree.Name = "chkUnFree"
        Me.chkUnFree.Size = New System.Drawing.Size(53, 19)
        Me.chkUnFree.TabIndex = 69
        Me.chkUnFree.Text = "收费"
        Me.tlpRemind.SetToolTip(Me.chkUnFree, "只显示免费订单")
        '
        'chkFirstTry
        '
        Me.chkFirstTry.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFirstTry.Location = New System.Drawing.Point(7, 34)
        Me.chkFirstTry.Name = "chkFirstTry"
        Me.chkFirstTry.Size = New System.Drawing.Size(69, 18)
        Me.chkFirstTry.TabIndex = 1
        Me.chkFirstTry.Text = "首次试戴"
        '
        'chkFree
        '
        Me.chkFree.Location = New System.Drawing.Point(7, 150)
        Me.chkFree.Name = "chkFree"
        Me.chkFree.Size = New System.Drawing.Size(53, 19)
        Me.chkFree.TabIndex = 69
        Me.chkFree.Text = "免费"
        Me.tlpRemind.SetToolTip(Me.chkFree, "只显示免费订单")
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.pnlTry)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 36)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(170, 38)
        Me.GroupBox1.TabIndex = 108
        Me.GroupBox1.TabStop = False
        '
        'pnlTry
        '
        Me.pnlTry.Controls.Add(Me.chkReturn)
        Me.pnlTry.Controls.Add(Me.chkBefore)
        Me.pnlTry.Controls.Add(Me.chkmid)
        Me.pnlTry.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTry.Enabled = False
        Me.pnlTry.Location = New System.Drawing.Point(3, 17)
        Me.pnlTry.Name = "pnlTry"
        Me.pnlTry.Size = New System.Drawing.Size(164, 18)
        Me.pnlTry.TabIndex = 106
        '
        'chkReturn
        '
        Me.chkReturn.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkReturn.Location = New System.Drawing.Point(110, 1)
        Me.chkReturn.Name = "chkReturn"
        Me.chkReturn.Size = New System.Drawing.Size(48, 12)
        Me.chkReturn.TabIndex = 12
        Me.chkReturn.Text = "返回"
        '
        'chkBefore
        '
        Me.chkBefore.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkBefore.Location = New System.Drawing.Point(9, 2)
        Me.chkBefore.Name = "chkBefore"
        Me.chkBefore.Size = New System.Drawing.Size(50, 12)
        Me.chkBefore.TabIndex = 11
        Me.chkBefore.Text = "前"
        '
        'chkmid
        '
        Me.chkmid.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkmid.Location = New System.Drawing.Point(67, 1)
        Me.chkmid.Name = "chkmid"
        Me.chkmid.Size = New System.Drawing.Size(35, 12)
        Me.chkmid.TabIndex = 10
        Me.chkmid.Text = "中"
        '
        'chkNotCancel
        '
        Me.chkNotCancel.Checked = True
        Me.chkNotCancel.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkNotCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkNotCancel.Location = New System.Drawing.Point(105, 113)
        Me.chkNotCancel.Name = "chkNotCancel"
        Me.chkNotCancel.Size = New System.Drawing.Size(60, 19)
        Me.chkNotCancel.TabIndex = 13
        Me.chkNotCancel.Text = "无退货"
        '
        'chkOrderByCompany
        '
        Me.chkOrderByCompany.Location = New System.Drawing.Point(105, 16)
        Me.chkOrderByCompany.Name = "chkOrderByCompany"
        Me.chkOrderByCompany.Size = New System.Drawing.Size(85, 19)
        Me.chkOrderByCompany.TabIndex = 69
        Me.chkOrderByCompany.Text = "分客户统计"
        Me.tlpRemind.SetToolTip(Me.chkOrderByCompany, "分客户单位统计")
        '
        'chkCancel
        '
        Me.chkCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCancel.Location = New System.Drawing.Point(7, 114)
        Me.chkCancel.Name = "chkCancel"
        Me.chkCancel.Size = New System.Drawing.Size(67, 19)
        Me.chkCancel.TabIndex = 12
        Me.chkCancel.Text = "退货/模"
        '
        'chkFirst
        '
        Me.chkFirst.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFirst.Location = New System.Drawing.Point(105, 93)
        Me.chkFirst.Name = "chkFirst"
        Me.chkFirst.Size = New System.Drawing.Size(73, 19)
        Me.chkFirst.TabIndex = 8
        Me.chkFirst.Text = "首次加工"
        '
        'chkReDo
        '
        Me.chkReDo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkReDo.Location = New System.Drawing.Point(7, 94)
        Me.chkReDo.Name = "chkReDo"
        Me.chkReDo.Size = New System.Drawing.Size(45, 19)
        Me.chkReDo.TabIndex = 6
        Me.chkReDo.Text = "返工"
        '
        'chkUnFinished
        '
        Me.chkUnFinished.Checked = True
        Me.chkUnFinished.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUnFinished.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUnFinished.Location = New System.Drawing.Point(105, 73)
        Me.chkUnFinished.Name = "chkUnFinished"
        Me.chkUnFinished.Size = New System.Drawing.Size(62, 19)
        Me.chkUnFinished.TabIndex = 5
        Me.chkUnFinished.Text = "未交货"
        '
        'chkUnSend
        '
        Me.chkUnSend.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUnSend.Location = New System.Drawing.Point(105, 130)
        Me.chkUnSend.Name = "chkUnSend"
        Me.chkUnSend.Size = New System.Drawing.Size(59, 19)
        Me.chkUnSend.TabIndex = 100
        Me.chkUnSend.Text = "未发货"
        '
        'chkIsFinished
        '
        Me.chkIsFinished.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIsFinished.Location = New System.Drawing.Point(7, 74)
        Me.chkIsFinished.Name = "chkIsFinished"
        Me.chkIsFinished.Size = New System.Drawing.Size(62, 19)
        Me.chkIsFinished.TabIndex = 4
        Me.chkIsFinished.Text = "已交货"
        '
        'chkIsSend
        '
        Me.chkIsSend.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIsSend.Location = New System.Drawing.Point(7, 131)
        Me.chkIsSend.Name = "chkIsSend"
        Me.chkIsSend.Size = New System.Drawing.Size(62, 19)
        Me.chkIsSend.TabIndex = 101
        Me.chkIsSend.Text = "已发货"
        '
        'chkDoctor
        '
        Me.chkDoctor.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkDoctor.Location = New System.Drawing.Point(7, 16)
        Me.chkDoctor.Name = "chkDoctor"
        Me.chkDoctor.Size = New System.Drawing.Size(85, 19)
        Me.chkDoctor.TabIndex = 1
        Me.chkDoctor.Text = "分医生统计"
        '
        'chkRPrice
        '
        Me.chkRPrice.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkRPrice.Location = New System.Drawing.Point(7, 171)
        Me.chkRPrice.Name = "chkRPrice"
        Me.chkRPrice.Size = New System.Drawing.Size(62, 19)
        Me.chkRPrice.TabIndex = 11
        Me.chkRPrice.Text = "报价"
        '
        'chkMoney
        '
        Me.chkMoney.Checked = True
        Me.chkMoney.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMoney.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkMoney.Location = New System.Drawing.Point(105, 0)
        Me.chkMoney.Name = "chkMoney"
        Me.chkMoney.Size = New System.Drawing.Size(73, 19)
        Me.chkMoney.TabIndex = 2
        Me.chkMoney.Text = "显示金额"
        '
        'cboReDoKind
        '
        Me.cboReDoKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboReDoKind.Enabled = False
        Me.cboReDoKind.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cboReDoKind.Items.AddRange(New Object() {"全部", "返修", "重做"})
        Me.cboReDoKind.Location = New System.Drawing.Point(50, 95)
        Me.cboReDoKind.Name = "cboReDoKind"
        Me.cboReDoKind.Size = New System.Drawing.Size(55, 20)
        Me.cboReDoKind.TabIndex = 7
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'lblShowRows
        '
        Me.lblShowRows.Location = New System.Drawing.Point(3, 5)
        Me.lblShowRows.Name = "lblShowRows"
        Me.lblShowRows.Size = New System.Drawing.Size(222, 40)
        Me.lblShowRows.TabIndex = 8
        Me.lblShowRows.Text = "?条已发货记录；？条未发货记录。"
        '
        'cmdPrintFinished
        '
        Me.cmdPrintFinished.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrintFinished.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdPrintFinished.Location = New System.Drawing.Point(470, 6)
        Me.cmdPrintFinished.Name = "cmdPrintFinished"
        Me.cmdPrintFinished.Size = New System.Drawing.Size(112, 23)
        Me.cmdPrintFinished.TabIndex = 4
        Me.cmdPrintFinished.TabStop = False
        Me.cmdPrintFinished.Text = "送货单连续打印(&L)"
        '
        'PrintPreTest
        '
        Me.PrintPreTest.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreTest.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreTest.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreTest.Document = Me.pdocDefCard
        Me.PrintPreTest.Enabled = True
        Me.PrintPreTest.Icon = CType(resources.GetObject("PrintPreTest.Icon"), System.Drawing.Icon)
        Me.PrintPreTest.Name = "PrintPreTest"
        Me.PrintPreTest.Visible = False
        '
        'PrintPreFinish
        '
        Me.PrintPreFinish.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreFinish.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreFinish.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreFinish.Enabled = True
        Me.PrintPreFinish.Icon = CType(resources.GetObject("PrintPreFinish.Icon"), System.Drawing.Icon)
        Me.PrintPreFinish.Name = "PrintPreFinish"
        Me.PrintPreFinish.Visible = False
        '
        'PrintPreNeedF
        '
        Me.PrintPreNeedF.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreNeedF.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreNeedF.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreNeedF.Enabled = True
        Me.PrintPreNeedF.Icon = CType(resources.GetObject("PrintPreNeedF.Icon"), System.Drawing.Icon)
        Me.PrintPreNeedF.Name = "PrintPreNeedF"
        Me.PrintPreNeedF.Visible = False
        '
        'tlpRemind
        '
        Me.tlpRemind.AutoPopDelay = 5000
        Me.tlpRemind.InitialDelay = 100
        Me.tlpRemind.ReshowDelay = 100
        '
        'btnOutputAll
        '
        Me.btnOutputAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOutputAll.Location = New System.Drawing.Point(113, 6)
        Me.btnOutputAll.Name = "btnOutputAll"
        Me.btnOutputAll.Size = New System.Drawing.Size(112, 23)
        Me.btnOutputAll.TabIndex = 118
        Me.btnOutputAll.Text = "导出表格(&O)"
        Me.tlpRemind.SetToolTip(Me.btnOutputAll, "导出界面表格内容")
        Me.btnOutputAll.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Aqua
        Me.Label11.Location = New System.Drawing.Point(7, 48)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(17, 12)
        Me.Label11.TabIndex = 119
        Me.Label11.Text = "  "
        Me.tlpRemind.SetToolTip(Me.Label11, "退模")
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(30, 48)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(17, 12)
        Me.Label13.TabIndex = 120
        Me.Label13.Text = "  "
        Me.tlpRemind.SetToolTip(Me.Label13, "发货")
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Red
        Me.Label14.Location = New System.Drawing.Point(53, 48)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(17, 12)
        Me.Label14.TabIndex = 121
        Me.Label14.Text = "  "
        Me.tlpRemind.SetToolTip(Me.Label14, "交货")
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.Label14)
        Me.pnlBottom.Controls.Add(Me.Label13)
        Me.pnlBottom.Controls.Add(Me.Label11)
        Me.pnlBottom.Controls.Add(Me.btnOutputAll)
        Me.pnlBottom.Controls.Add(Me.btnSend)
        Me.pnlBottom.Controls.Add(Me.cmdClose)
        Me.pnlBottom.Controls.Add(Me.cmdCard)
        Me.pnlBottom.Controls.Add(Me.cmdPrintFinished)
        Me.pnlBottom.Controls.Add(Me.picLogo)
        Me.pnlBottom.Controls.Add(Me.PanBBDY)
        Me.pnlBottom.Controls.Add(Me.PanZDYdc)
        Me.pnlBottom.Controls.Add(Me.PanDY)
        Me.pnlBottom.Controls.Add(Me.lblShowRows)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 608)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(815, 64)
        Me.pnlBottom.TabIndex = 44
        '
        'btnSend
        '
        Me.btnSend.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSend.Location = New System.Drawing.Point(694, 32)
        Me.btnSend.Name = "btnSend"
        Me.btnSend.Size = New System.Drawing.Size(112, 23)
        Me.btnSend.TabIndex = 107
        Me.btnSend.Text = "新发货单"
        Me.btnSend.UseVisualStyleBackColor = True
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdClose.Location = New System.Drawing.Point(694, 6)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(112, 23)
        Me.cmdClose.TabIndex = 6
        Me.cmdClose.TabStop = False
        Me.cmdClose.Text = "关闭(&O)"
        '
        'cmdCard
        '
        Me.cmdCard.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCard.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCard.Location = New System.Drawing.Point(582, 6)
        Me.cmdCard.Name = "cmdCard"
        Me.cmdCard.Size = New System.Drawing.Size(112, 23)
        Me.cmdCard.TabIndex = 5
        Me.cmdCard.TabStop = False
        Me.cmdCard.Text = "制卡(&C)"
        '
        'picLogo
        '
        Me.picLogo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picLogo.Image = CType(resources.GetObject("picLogo.Image"), System.Drawing.Image)
        Me.picLogo.Location = New System.Drawing.Point(533, -19)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(119, 63)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picLogo.TabIndex = 9
        Me.picLogo.TabStop = False
        Me.picLogo.Visible = False
        '
        'PanBBDY
        '
        Me.PanBBDY.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanBBDY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanBBDY.Controls.Add(Me.btnAptPrint)
        Me.PanBBDY.Controls.Add(Me.cboApt)
        Me.PanBBDY.Location = New System.Drawing.Point(82, 34)
        Me.PanBBDY.Name = "PanBBDY"
        Me.PanBBDY.Size = New System.Drawing.Size(234, 30)
        Me.PanBBDY.TabIndex = 117
        '
        'btnAptPrint
        '
        Me.btnAptPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAptPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAptPrint.Location = New System.Drawing.Point(117, 3)
        Me.btnAptPrint.Name = "btnAptPrint"
        Me.btnAptPrint.Size = New System.Drawing.Size(112, 23)
        Me.btnAptPrint.TabIndex = 46
        Me.btnAptPrint.TabStop = False
        Me.btnAptPrint.Text = "报表打印(&B)"
        '
        'cboApt
        '
        Me.cboApt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboApt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboApt.Location = New System.Drawing.Point(4, 4)
        Me.cboApt.Name = "cboApt"
        Me.cboApt.Size = New System.Drawing.Size(112, 20)
        Me.cboApt.TabIndex = 107
        '
        'PanZDYdc
        '
        Me.PanZDYdc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanZDYdc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanZDYdc.Controls.Add(Me.cmbMBname)
        Me.PanZDYdc.Controls.Add(Me.btnZDYExport)
        Me.PanZDYdc.Location = New System.Drawing.Point(227, 3)
        Me.PanZDYdc.Name = "PanZDYdc"
        Me.PanZDYdc.Size = New System.Drawing.Size(234, 30)
        Me.PanZDYdc.TabIndex = 115
        '
        'cmbMBname
        '
        Me.cmbMBname.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbMBname.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMBname.FormattingEnabled = True
        Me.cmbMBname.Location = New System.Drawing.Point(3, 4)
        Me.cmbMBname.Name = "cmbMBname"
        Me.cmbMBname.Size = New System.Drawing.Size(108, 20)
        Me.cmbMBname.TabIndex = 114
        '
        'btnZDYExport
        '
        Me.btnZDYExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnZDYExport.Location = New System.Drawing.Point(117, 1)
        Me.btnZDYExport.Name = "btnZDYExport"
        Me.btnZDYExport.Size = New System.Drawing.Size(112, 23)
        Me.btnZDYExport.TabIndex = 113
        Me.btnZDYExport.Text = "自定义导出(&Z)"
        Me.btnZDYExport.UseVisualStyleBackColor = True
        '
        'PanDY
        '
        Me.PanDY.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanDY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanDY.Controls.Add(Me.cboPrint)
        Me.PanDY.Controls.Add(Me.btnPrint)
        Me.PanDY.Controls.Add(Me.chkPrintOther)
        Me.PanDY.Location = New System.Drawing.Point(320, 35)
        Me.PanDY.Name = "PanDY"
        Me.PanDY.Size = New System.Drawing.Size(371, 28)
        Me.PanDY.TabIndex = 116
        '
        'cboPrint
        '
        Me.cboPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboPrint.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrint.Location = New System.Drawing.Point(7, 4)
        Me.cboPrint.Name = "cboPrint"
        Me.cboPrint.Size = New System.Drawing.Size(108, 20)
        Me.cboPrint.TabIndex = 106
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPrint.Location = New System.Drawing.Point(123, 2)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(112, 23)
        Me.btnPrint.TabIndex = 44
        Me.btnPrint.Text = "打印(&P)"
        '
        'chkPrintOther
        '
        Me.chkPrintOther.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkPrintOther.AutoSize = True
        Me.chkPrintOther.Location = New System.Drawing.Point(241, 7)
        Me.chkPrintOther.Name = "chkPrintOther"
        Me.chkPrintOther.Size = New System.Drawing.Size(108, 16)
        Me.chkPrintOther.TabIndex = 111
        Me.chkPrintOther.Text = "分类打印时换页"
        Me.chkPrintOther.UseVisualStyleBackColor = True
        '
        'pnlTable
        '
        Me.pnlTable.Controls.Add(Me.dgwDetail)
        Me.pnlTable.Controls.Add(Me.pnlBottom)
        Me.pnlTable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTable.Location = New System.Drawing.Point(209, 0)
        Me.pnlTable.Name = "pnlTable"
        Me.pnlTable.Size = New System.Drawing.Size(815, 672)
        Me.pnlTable.TabIndex = 45
        '
        'dgwDetail
        '
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle12.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgwDetail.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.dgwDetail.ColumnHeadersHeight = 60
        Me.dgwDetail.ContextMenuStrip = Me.CContextMenuStrip1
        Me.dgwDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgwDetail.Location = New System.Drawing.Point(0, 0)
        Me.dgwDetail.Name = "dgwDetail"
        Me.dgwDetail.ReadOnly = True
        Me.dgwDetail.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.SystemColors.Highlight
        Me.dgwDetail.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.dgwDetail.RowTemplate.Height = 23
        Me.dgwDetail.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgwDetail.Size = New System.Drawing.Size(815, 608)
        Me.dgwDetail.TabIndex = 45
        '
        'CContextMenuStrip1
        '
        Me.CContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmnuFinished, Me.cmnuDel, Me.cmnuCard, Me.CmnuPrintFinished, Me.CmnuPrintLable, Me.cmnuProc, Me.cUnDoFinished, Me.cmnuCancel, Me.cmnuUnCancel, Me.新发货单ToolStripMenuItem, Me.cmnuRemove, Me.cmnuSendToFinish, Me.cmnuViewPic, Me.tsmiModifyFinishDate, Me.tsmiModifyPrice})
        Me.CContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.CContextMenuStrip1.Size = New System.Drawing.Size(161, 334)
        '
        'cmnuFinished
        '
        Me.cmnuFinished.Name = "cmnuFinished"
        Me.cmnuFinished.Size = New System.Drawing.Size(160, 22)
        Me.cmnuFinished.Text = "交货"
        Me.cmnuFinished.Visible = False
        '
        'cmnuDel
        '
        Me.cmnuDel.Name = "cmnuDel"
        Me.cmnuDel.Size = New System.Drawing.Size(160, 22)
        Me.cmnuDel.Text = "删除"
        '
        'cmnuCard
        '
        Me.cmnuCard.Name = "cmnuCard"
        Me.cmnuCard.Size = New System.Drawing.Size(160, 22)
        Me.cmnuCard.Text = "制卡"
        '
        'CmnuPrintFinished
        '
        Me.CmnuPrintFinished.Name = "CmnuPrintFinished"
        Me.CmnuPrintFinished.Size = New System.Drawing.Size(160, 22)
        Me.CmnuPrintFinished.Text = "送货单"
        '
        'CmnuPrintLable
        '
        Me.CmnuPrintLable.Name = "CmnuPrintLable"
        Me.CmnuPrintLable.Size = New System.Drawing.Size(160, 22)
        Me.CmnuPrintLable.Text = "标签"
        '
        'cmnuProc
        '
        Me.cmnuProc.Name = "cmnuProc"
        Me.cmnuProc.Size = New System.Drawing.Size(160, 22)
        Me.cmnuProc.Text = "制作过程"
        '
        'cUnDoFinished
        '
        Me.cUnDoFinished.Name = "cUnDoFinished"
        Me.cUnDoFinished.Size = New System.Drawing.Size(160, 22)
        Me.cUnDoFinished.Text = "取消交货"
        Me.cUnDoFinished.Visible = False
        '
        'cmnuCancel
        '
        Me.cmnuCancel.Name = "cmnuCancel"
        Me.cmnuCancel.Size = New System.Drawing.Size(160, 22)
        Me.cmnuCancel.Text = "退模"
        '
        'cmnuUnCancel
        '
        Me.cmnuUnCancel.Name = "cmnuUnCancel"
        Me.cmnuUnCancel.Size = New System.Drawing.Size(160, 22)
        Me.cmnuUnCancel.Text = "取消退模"
        '
        '新发货单ToolStripMenuItem
        '
        Me.新发货单ToolStripMenuItem.Name = "新发货单ToolStripMenuItem"
        Me.新发货单ToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.新发货单ToolStripMenuItem.Text = "新发货单"
        '
        'cmnuRemove
        '
        Me.cmnuRemove.Name = "cmnuRemove"
        Me.cmnuRemove.Size = New System.Drawing.Size(160, 22)
        Me.cmnuRemove.Text = "排除"
        '
        'cmnuSendToFinish
        '
        Me.cmnuSendToFinish.Name = "cmnuSendToFinish"
        Me.cmnuSendToFinish.Size = New System.Drawing.Size(160, 22)
        Me.cmnuSendToFinish.Text = "质检发货"
        '
        'cmnuViewPic
        '
        Me.cmnuViewPic.Name = "cmnuViewPic"
        Me.cmnuViewPic.Size = New System.Drawing.Size(160, 22)
        Me.cmnuViewPic.Text = "订单照片"
        '
        'tsmiModifyFinishDate
        '
        Me.tsmiModifyFinishDate.Name = "tsmiModifyFinishDate"
        Me.tsmiModifyFinishDate.Size = New System.Drawing.Size(160, 22)
        Me.tsmiModifyFinishDate.Text = "修改预交货时间"
        '
        'tsmiModifyPrice
        '
        Me.tsmiModifyPrice.Name = "tsmiModifyPrice"
        Me.tsmiModifyPrice.Size = New System.Drawing.Size(160, 22)
        Me.tsmiModifyPrice.Text = "修改订单价格"
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'frmSPro
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(1024, 672)
        Me.Controls.Add(Me.pnlTable)
        Me.Controls.Add(Me.grpLeft)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSPro"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "订单统计"
        Me.grpLeft.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.pnlMainContent.ResumeLayout(False)
        Me.pnlMainContent.PerformLayout()
        Me.pnlConcretion.ResumeLayout(False)
        Me.pnlConcretion.PerformLayout()
        Me.pnlDoctor.ResumeLayout(False)
        Me.pnlDoctor.PerformLayout()
        Me.pnlLeftBottom.ResumeLayout(False)
        Me.pnlLeftBottom.PerformLayout()
        Me.pnlMostEnd.ResumeLayout(False)
        Me.pnlMostEnd.PerformLayout()
        Me.cmnuClear.ResumeLayout(False)
        Me.pnlLeftTop.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.pnlTry.ResumeLayout(False)
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlBottom.PerformLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanBBDY.ResumeLayout(False)
        Me.PanZDYdc.ResumeLayout(False)
        Me.PanDY.ResumeLayout(False)
        Me.PanDY.PerformLayout()
        Me.pnlTable.ResumeLayout(False)
        CType(Me.dgwDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
