Partial Class frmSearch
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSearch))
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点2")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点1", New System.Windows.Forms.TreeNode() {TreeNode1})
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点3")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点0", New System.Windows.Forms.TreeNode() {TreeNode2, TreeNode3})
        Me.cmdClose = New System.Windows.Forms.Button
        Me.msgResult = New AxMSFlexGridLib.AxMSFlexGrid
        Me.grpLeft = New System.Windows.Forms.GroupBox
        Me.pnlM = New System.Windows.Forms.Panel
        Me.cboAreaM = New System.Windows.Forms.ComboBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.cboHospital = New System.Windows.Forms.ComboBox
        Me.cboDoc = New System.Windows.Forms.ComboBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.cboMaterial = New System.Windows.Forms.ComboBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.cboTimeKind = New System.Windows.Forms.ComboBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.pnlHospital = New System.Windows.Forms.Panel
        Me.cboCusKind = New System.Windows.Forms.ComboBox
        Me.chkShowDoctor = New System.Windows.Forms.CheckBox
        Me.chkInterest = New System.Windows.Forms.CheckBox
        Me.cboCounty = New System.Windows.Forms.ComboBox
        Me.cboCity = New System.Windows.Forms.ComboBox
        Me.cboArea = New System.Windows.Forms.ComboBox
        Me.chkLost = New System.Windows.Forms.CheckBox
        Me.chkNormal = New System.Windows.Forms.CheckBox
        Me.txtHospital = New System.Windows.Forms.TextBox
        Me.txtDoctor = New System.Windows.Forms.TextBox
        Me.txtPhone = New System.Windows.Forms.TextBox
        Me.txtTel = New System.Windows.Forms.TextBox
        Me.txtSalesMan = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtHospitalCode = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.grpTime = New System.Windows.Forms.GroupBox
        Me.radDate = New System.Windows.Forms.RadioButton
        Me.radDates = New System.Windows.Forms.RadioButton
        Me.dtpDate = New System.Windows.Forms.DateTimePicker
        Me.dtpStart = New System.Windows.Forms.DateTimePicker
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.chkUseTime = New System.Windows.Forms.CheckBox
        Me.pnlUseRecord = New System.Windows.Forms.Panel
        Me.cboOperatKind = New System.Windows.Forms.ComboBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.txtUseRecordFNo = New System.Windows.Forms.TextBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.pnlOpHospital = New System.Windows.Forms.Panel
        Me.txtPName = New System.Windows.Forms.TextBox
        Me.txtHName = New System.Windows.Forms.TextBox
        Me.Label44 = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.pnlEmp = New System.Windows.Forms.Panel
        Me.cboWDept = New System.Windows.Forms.ComboBox
        Me.cboWEmp = New System.Windows.Forms.ComboBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.pnlWare = New System.Windows.Forms.Panel
        Me.cboWKind = New System.Windows.Forms.ComboBox
        Me.cboWName = New System.Windows.Forms.ComboBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.btnSearch = New System.Windows.Forms.Button
        Me.cboSearchClass = New System.Windows.Forms.ComboBox
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.cboItem = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.pnlShelf = New System.Windows.Forms.Panel
        Me.chkShelfBack = New System.Windows.Forms.CheckBox
        Me.chkBInBack = New System.Windows.Forms.CheckBox
        Me.chkBInUnBack = New System.Windows.Forms.CheckBox
        Me.chkShelfUnBack = New System.Windows.Forms.CheckBox
        Me.cboTryShelfTKind = New System.Windows.Forms.ComboBox
        Me.pnlEmploy = New System.Windows.Forms.Panel
        Me.txtETel = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtIDNo = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.cboDept = New System.Windows.Forms.ComboBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtOtherName = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.cboBigDept = New System.Windows.Forms.ComboBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtEmpCode = New System.Windows.Forms.TextBox
        Me.plnWaste = New System.Windows.Forms.Panel
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.txtsee = New System.Windows.Forms.TextBox
        Me.txtDOperson = New System.Windows.Forms.TextBox
        Me.CboDoKind = New System.Windows.Forms.ComboBox
        Me.CboWReason = New System.Windows.Forms.ComboBox
        Me.cboWasteName = New System.Windows.Forms.ComboBox
        Me.pdoc = New System.Drawing.Printing.PrintDocument
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.ctmResult = New System.Windows.Forms.ContextMenu
        Me.mnuEdit = New System.Windows.Forms.MenuItem
        Me.mnuDel = New System.Windows.Forms.MenuItem
        Me.mnuHosCharge = New System.Windows.Forms.MenuItem
        Me.mnuShelfBack = New System.Windows.Forms.MenuItem
        Me.updateSellMan = New System.Windows.Forms.MenuItem
        Me.cmdSaveAs = New System.Windows.Forms.Button
        Me.lblCount = New System.Windows.Forms.Label
        Me.tlpMSG = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.cboArea1 = New System.Windows.Forms.ComboBox
        Me.Label31 = New System.Windows.Forms.Label
        CType(Me.msgResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpLeft.SuspendLayout()
        Me.pnlM.SuspendLayout()
        Me.pnlHospital.SuspendLayout()
        Me.grpTime.SuspendLayout()
        Me.pnlUseRecord.SuspendLayout()
        Me.pnlOpHospital.SuspendLayout()
        Me.pnlEmp.SuspendLayout()
        Me.pnlWare.SuspendLayout()
        Me.pnlShelf.SuspendLayout()
        Me.pnlEmploy.SuspendLayout()
        Me.plnWaste.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdClose.Location = New System.Drawing.Point(592, 6)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(75, 25)
        Me.cmdClose.TabIndex = 0
        Me.cmdClose.Text = "关闭(&C)"
        '
        'msgResult
        '
        Me.msgResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.msgResult.Location = New System.Drawing.Point(153, 0)
        Me.msgResult.Name = "msgResult"
        Me.msgResult.OcxState = CType(resources.GetObject("msgResult.OcxState"), System.Windows.Forms.AxHost.State)
        Me.msgResult.Size = New System.Drawing.Size(682, 568)
        Me.msgResult.TabIndex = 4
        Me.msgResult.TabStop = False
        '
        'grpLeft
        '
        Me.grpLeft.Controls.Add(Me.pnlHospital)
        Me.grpLeft.Controls.Add(Me.pnlM)
        Me.grpLeft.Controls.Add(Me.grpTime)
        Me.grpLeft.Controls.Add(Me.chkUseTime)
        Me.grpLeft.Controls.Add(Me.pnlUseRecord)
        Me.grpLeft.Controls.Add(Me.pnlOpHospital)
        Me.grpLeft.Controls.Add(Me.pnlEmp)
        Me.grpLeft.Controls.Add(Me.pnlWare)
        Me.grpLeft.Controls.Add(Me.btnSearch)
        Me.grpLeft.Controls.Add(Me.cboSearchClass)
        Me.grpLeft.Controls.Add(Me.TreeView1)
        Me.grpLeft.Controls.Add(Me.cboItem)
        Me.grpLeft.Controls.Add(Me.Label1)
        Me.grpLeft.Controls.Add(Me.Label2)
        Me.grpLeft.Controls.Add(Me.cmdPrint)
        Me.grpLeft.Controls.Add(Me.pnlShelf)
        Me.grpLeft.Controls.Add(Me.pnlEmploy)
        Me.grpLeft.Controls.Add(Me.plnWaste)
        Me.grpLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.grpLeft.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpLeft.Location = New System.Drawing.Point(0, 0)
        Me.grpLeft.Name = "grpLeft"
        Me.grpLeft.Size = New System.Drawing.Size(153, 605)
        Me.grpLeft.TabIndex = 3
        Me.grpLeft.TabStop = False
        Me.grpLeft.Text = "统计查询"
        '
        'pnlM
        '
        Me.pnlM.Controls.Add(Me.cboAreaM)
        Me.pnlM.Controls.Add(Me.Label21)
        Me.pnlM.Controls.Add(Me.Label27)
        Me.pnlM.Controls.Add(Me.cboHospital)
        Me.pnlM.Controls.Add(Me.cboDoc)
        Me.pnlM.Controls.Add(Me.Label28)
        Me.pnlM.Controls.Add(Me.cboMaterial)
        Me.pnlM.Controls.Add(Me.Label29)
        Me.pnlM.Controls.Add(Me.cboTimeKind)
        Me.pnlM.Controls.Add(Me.Label30)
        Me.pnlM.Location = New System.Drawing.Point(4, 303)
        Me.pnlM.Name = "pnlM"
        Me.pnlM.Size = New System.Drawing.Size(145, 154)
        Me.pnlM.TabIndex = 13
        Me.pnlM.Visible = False
        '
        'cboAreaM
        '
        Me.cboAreaM.Location = New System.Drawing.Point(36, 6)
        Me.cboAreaM.Name = "cboAreaM"
        Me.cboAreaM.Size = New System.Drawing.Size(104, 20)
        Me.cboAreaM.TabIndex = 1
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(4, 9)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(29, 12)
        Me.Label21.TabIndex = 2
        Me.Label21.Text = "地区"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(4, 36)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(29, 12)
        Me.Label27.TabIndex = 2
        Me.Label27.Text = "医院"
        '
        'cboHospital
        '
        Me.cboHospital.Location = New System.Drawing.Point(36, 33)
        Me.cboHospital.Name = "cboHospital"
        Me.cboHospital.Size = New System.Drawing.Size(104, 20)
        Me.cboHospital.TabIndex = 1
        '
        'cboDoc
        '
        Me.cboDoc.Location = New System.Drawing.Point(36, 61)
        Me.cboDoc.Name = "cboDoc"
        Me.cboDoc.Size = New System.Drawing.Size(104, 20)
        Me.cboDoc.TabIndex = 1
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(4, 64)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(29, 12)
        Me.Label28.TabIndex = 2
        Me.Label28.Text = "医生"
        '
        'cboMaterial
        '
        Me.cboMaterial.Location = New System.Drawing.Point(36, 90)
        Me.cboMaterial.Name = "cboMaterial"
        Me.cboMaterial.Size = New System.Drawing.Size(104, 20)
        Me.cboMaterial.TabIndex = 1
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(4, 93)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(29, 12)
        Me.Label29.TabIndex = 2
        Me.Label29.Text = "材料"
        '
        'cboTimeKind
        '
        Me.cboTimeKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTimeKind.Items.AddRange(New Object() {"收模时间", "预交货时间", "录入材料时间", "收费时间"})
        Me.cboTimeKind.Location = New System.Drawing.Point(36, 118)
        Me.cboTimeKind.Name = "cboTimeKind"
        Me.cboTimeKind.Size = New System.Drawing.Size(104, 20)
        Me.cboTimeKind.TabIndex = 1
        Me.tlpMSG.SetToolTip(Me.cboTimeKind, "只针对""日报""有效")
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(4, 121)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(29, 12)
        Me.Label30.TabIndex = 2
        Me.Label30.Text = "时间"
        '
        'pnlHospital
        '
        Me.pnlHospital.Controls.Add(Me.cboArea1)
        Me.pnlHospital.Controls.Add(Me.Label31)
        Me.pnlHospital.Controls.Add(Me.cboCusKind)
        Me.pnlHospital.Controls.Add(Me.chkShowDoctor)
        Me.pnlHospital.Controls.Add(Me.chkInterest)
        Me.pnlHospital.Controls.Add(Me.cboCounty)
        Me.pnlHospital.Controls.Add(Me.cboCity)
        Me.pnlHospital.Controls.Add(Me.cboArea)
        Me.pnlHospital.Controls.Add(Me.chkLost)
        Me.pnlHospital.Controls.Add(Me.chkNormal)
        Me.pnlHospital.Controls.Add(Me.txtHospital)
        Me.pnlHospital.Controls.Add(Me.txtDoctor)
        Me.pnlHospital.Controls.Add(Me.txtPhone)
        Me.pnlHospital.Controls.Add(Me.txtTel)
        Me.pnlHospital.Controls.Add(Me.txtSalesMan)
        Me.pnlHospital.Controls.Add(Me.Label7)
        Me.pnlHospital.Controls.Add(Me.Label9)
        Me.pnlHospital.Controls.Add(Me.Label10)
        Me.pnlHospital.Controls.Add(Me.Label11)
        Me.pnlHospital.Controls.Add(Me.Label8)
        Me.pnlHospital.Controls.Add(Me.Label15)
        Me.pnlHospital.Controls.Add(Me.txtHospitalCode)
        Me.pnlHospital.Controls.Add(Me.Label24)
        Me.pnlHospital.Controls.Add(Me.Label25)
        Me.pnlHospital.Controls.Add(Me.Label20)
        Me.pnlHospital.Controls.Add(Me.Label3)
        Me.pnlHospital.Location = New System.Drawing.Point(4, 291)
        Me.pnlHospital.Name = "pnlHospital"
        Me.pnlHospital.Size = New System.Drawing.Size(146, 300)
        Me.pnlHospital.TabIndex = 8
        Me.pnlHospital.Visible = False
        '
        'cboCusKind
        '
        Me.cboCusKind.FormattingEnabled = True
        Me.cboCusKind.Location = New System.Drawing.Point(50, 49)
        Me.cboCusKind.Name = "cboCusKind"
        Me.cboCusKind.Size = New System.Drawing.Size(90, 20)
        Me.cboCusKind.TabIndex = 14
        '
        'chkShowDoctor
        '
        Me.chkShowDoctor.Location = New System.Drawing.Point(75, 278)
        Me.chkShowDoctor.Name = "chkShowDoctor"
        Me.chkShowDoctor.Size = New System.Drawing.Size(75, 18)
        Me.chkShowDoctor.TabIndex = 4
        Me.chkShowDoctor.Text = "显示医生"
        '
        'chkInterest
        '
        Me.chkInterest.Location = New System.Drawing.Point(2, 278)
        Me.chkInterest.Name = "chkInterest"
        Me.chkInterest.Size = New System.Drawing.Size(75, 18)
        Me.chkInterest.TabIndex = 13
        Me.chkInterest.Text = "意向客户"
        '
        'cboCounty
        '
        Me.cboCounty.FormattingEnabled = True
        Me.cboCounty.Location = New System.Drawing.Point(49, 229)
        Me.cboCounty.Name = "cboCounty"
        Me.cboCounty.Size = New System.Drawing.Size(90, 20)
        Me.cboCounty.TabIndex = 12
        '
        'cboCity
        '
        Me.cboCity.FormattingEnabled = True
        Me.cboCity.Location = New System.Drawing.Point(49, 207)
        Me.cboCity.Name = "cboCity"
        Me.cboCity.Size = New System.Drawing.Size(90, 20)
        Me.cboCity.TabIndex = 11
        '
        'cboArea
        '
        Me.cboArea.FormattingEnabled = True
        Me.cboArea.Location = New System.Drawing.Point(49, 185)
        Me.cboArea.Name = "cboArea"
        Me.cboArea.Size = New System.Drawing.Size(90, 20)
        Me.cboArea.TabIndex = 10
        '
        'chkLost
        '
        Me.chkLost.Location = New System.Drawing.Point(75, 259)
        Me.chkLost.Name = "chkLost"
        Me.chkLost.Size = New System.Drawing.Size(75, 18)
        Me.chkLost.TabIndex = 4
        Me.chkLost.Text = "休眠客户"
        '
        'chkNormal
        '
        Me.chkNormal.Checked = True
        Me.chkNormal.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkNormal.Location = New System.Drawing.Point(2, 259)
        Me.chkNormal.Name = "chkNormal"
        Me.chkNormal.Size = New System.Drawing.Size(75, 18)
        Me.chkNormal.TabIndex = 4
        Me.chkNormal.Text = "正式客户"
        '
        'txtHospital
        '
        Me.txtHospital.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHospital.Location = New System.Drawing.Point(50, 26)
        Me.txtHospital.Name = "txtHospital"
        Me.txtHospital.Size = New System.Drawing.Size(90, 21)
        Me.txtHospital.TabIndex = 3
        '
        'txtDoctor
        '
        Me.txtDoctor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDoctor.Location = New System.Drawing.Point(50, 71)
        Me.txtDoctor.Name = "txtDoctor"
        Me.txtDoctor.Size = New System.Drawing.Size(90, 21)
        Me.txtDoctor.TabIndex = 3
        '
        'txtPhone
        '
        Me.txtPhone.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPhone.Location = New System.Drawing.Point(50, 94)
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(90, 21)
        Me.txtPhone.TabIndex = 3
        '
        'txtTel
        '
        Me.txtTel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTel.Location = New System.Drawing.Point(50, 117)
        Me.txtTel.Name = "txtTel"
        Me.txtTel.Size = New System.Drawing.Size(90, 21)
        Me.txtTel.TabIndex = 3
        '
        'txtSalesMan
        '
        Me.txtSalesMan.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSalesMan.Location = New System.Drawing.Point(49, 140)
        Me.txtSalesMan.Name = "txtSalesMan"
        Me.txtSalesMan.Size = New System.Drawing.Size(90, 21)
        Me.txtSalesMan.TabIndex = 3
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(-3, 29)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(53, 12)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "单位名称"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(21, 73)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(29, 12)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "医生"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(21, 95)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(29, 12)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "电话"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(21, 120)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(29, 12)
        Me.Label11.TabIndex = 3
        Me.Label11.Text = "手机"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(33, 186)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(17, 12)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "省"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(9, 142)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(41, 12)
        Me.Label15.TabIndex = 3
        Me.Label15.Text = "业务员"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtHospitalCode
        '
        Me.txtHospitalCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHospitalCode.Location = New System.Drawing.Point(50, 3)
        Me.txtHospitalCode.Name = "txtHospitalCode"
        Me.txtHospitalCode.Size = New System.Drawing.Size(90, 21)
        Me.txtHospitalCode.TabIndex = 3
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(-3, 7)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(53, 12)
        Me.Label24.TabIndex = 3
        Me.Label24.Text = "单位编码"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(-3, 51)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(53, 12)
        Me.Label25.TabIndex = 3
        Me.Label25.Text = "客户类型"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(15, 231)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(35, 12)
        Me.Label20.TabIndex = 8
        Me.Label20.Text = "县/区"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(33, 209)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(17, 12)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "市"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grpTime
        '
        Me.grpTime.Controls.Add(Me.radDate)
        Me.grpTime.Controls.Add(Me.radDates)
        Me.grpTime.Controls.Add(Me.dtpDate)
        Me.grpTime.Controls.Add(Me.dtpStart)
        Me.grpTime.Controls.Add(Me.dtpEnd)
        Me.grpTime.Controls.Add(Me.Label14)
        Me.grpTime.Controls.Add(Me.Label4)
        Me.grpTime.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpTime.Location = New System.Drawing.Point(2, 149)
        Me.grpTime.Name = "grpTime"
        Me.grpTime.Size = New System.Drawing.Size(149, 136)
        Me.grpTime.TabIndex = 4
        Me.grpTime.TabStop = False
        '
        'radDate
        '
        Me.radDate.Checked = True
        Me.radDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radDate.Location = New System.Drawing.Point(2, 12)
        Me.radDate.Name = "radDate"
        Me.radDate.Size = New System.Drawing.Size(84, 19)
        Me.radDate.TabIndex = 11
        Me.radDate.TabStop = True
        Me.radDate.Text = "查询某一天"
        '
        'radDates
        '
        Me.radDates.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radDates.Location = New System.Drawing.Point(2, 61)
        Me.radDates.Name = "radDates"
        Me.radDates.Size = New System.Drawing.Size(122, 19)
        Me.radDates.TabIndex = 10
        Me.radDates.Text = "查询某一段时间"
        '
        'dtpDate
        '
        Me.dtpDate.Location = New System.Drawing.Point(19, 35)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(122, 21)
        Me.dtpDate.TabIndex = 5
        '
        'dtpStart
        '
        Me.dtpStart.CustomFormat = "yyyy-MM-dd HH:mm"
        Me.dtpStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStart.Location = New System.Drawing.Point(20, 83)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(121, 21)
        Me.dtpStart.TabIndex = 7
        '
        'dtpEnd
        '
        Me.dtpEnd.CustomFormat = "yyyy-MM-dd HH:mm"
        Me.dtpEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEnd.Location = New System.Drawing.Point(20, 111)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.Size = New System.Drawing.Size(121, 21)
        Me.dtpEnd.TabIndex = 8
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(6, 87)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(17, 12)
        Me.Label14.TabIndex = 12
        Me.Label14.Text = "从"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 115)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(17, 12)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "到"
        '
        'chkUseTime
        '
        Me.chkUseTime.AutoSize = True
        Me.chkUseTime.Location = New System.Drawing.Point(8, 134)
        Me.chkUseTime.Name = "chkUseTime"
        Me.chkUseTime.Size = New System.Drawing.Size(84, 16)
        Me.chkUseTime.TabIndex = 13
        Me.chkUseTime.Text = "按时间查询"
        Me.chkUseTime.UseVisualStyleBackColor = True
        '
        'pnlUseRecord
        '
        Me.pnlUseRecord.Controls.Add(Me.cboOperatKind)
        Me.pnlUseRecord.Controls.Add(Me.Label23)
        Me.pnlUseRecord.Controls.Add(Me.txtUseRecordFNo)
        Me.pnlUseRecord.Controls.Add(Me.Label37)
        Me.pnlUseRecord.Location = New System.Drawing.Point(4, 340)
        Me.pnlUseRecord.Name = "pnlUseRecord"
        Me.pnlUseRecord.Size = New System.Drawing.Size(146, 67)
        Me.pnlUseRecord.TabIndex = 10
        Me.pnlUseRecord.Visible = False
        '
        'cboOperatKind
        '
        Me.cboOperatKind.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cboOperatKind.Items.AddRange(New Object() {"保存", "修改", "删除", "交货", "发货", "试戴", "试戴返回", "取消质检", "取消发货", "转到私人", "转到单位", "转到上月", "转到下月", "导入更新"})
        Me.cboOperatKind.Location = New System.Drawing.Point(37, 31)
        Me.cboOperatKind.Name = "cboOperatKind"
        Me.cboOperatKind.Size = New System.Drawing.Size(103, 20)
        Me.cboOperatKind.TabIndex = 111
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(4, 7)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(29, 12)
        Me.Label23.TabIndex = 3
        Me.Label23.Text = "单号"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtUseRecordFNo
        '
        Me.txtUseRecordFNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUseRecordFNo.Location = New System.Drawing.Point(37, 5)
        Me.txtUseRecordFNo.Name = "txtUseRecordFNo"
        Me.txtUseRecordFNo.Size = New System.Drawing.Size(101, 21)
        Me.txtUseRecordFNo.TabIndex = 3
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(4, 32)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(29, 12)
        Me.Label37.TabIndex = 3
        Me.Label37.Text = "操作"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlOpHospital
        '
        Me.pnlOpHospital.Controls.Add(Me.txtPName)
        Me.pnlOpHospital.Controls.Add(Me.txtHName)
        Me.pnlOpHospital.Controls.Add(Me.Label44)
        Me.pnlOpHospital.Controls.Add(Me.Label45)
        Me.pnlOpHospital.Location = New System.Drawing.Point(6, 286)
        Me.pnlOpHospital.Name = "pnlOpHospital"
        Me.pnlOpHospital.Size = New System.Drawing.Size(140, 51)
        Me.pnlOpHospital.TabIndex = 6
        Me.pnlOpHospital.Visible = False
        '
        'txtPName
        '
        Me.txtPName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPName.Location = New System.Drawing.Point(33, 28)
        Me.txtPName.Name = "txtPName"
        Me.txtPName.Size = New System.Drawing.Size(100, 21)
        Me.txtPName.TabIndex = 7
        '
        'txtHName
        '
        Me.txtHName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHName.Location = New System.Drawing.Point(33, 3)
        Me.txtHName.Name = "txtHName"
        Me.txtHName.Size = New System.Drawing.Size(100, 21)
        Me.txtHName.TabIndex = 6
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(2, 30)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(29, 12)
        Me.Label44.TabIndex = 3
        Me.Label44.Text = "产品"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(2, 6)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(29, 12)
        Me.Label45.TabIndex = 3
        Me.Label45.Text = "医院"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlEmp
        '
        Me.pnlEmp.Controls.Add(Me.cboWDept)
        Me.pnlEmp.Controls.Add(Me.cboWEmp)
        Me.pnlEmp.Controls.Add(Me.Label17)
        Me.pnlEmp.Controls.Add(Me.Label19)
        Me.pnlEmp.Location = New System.Drawing.Point(6, 289)
        Me.pnlEmp.Name = "pnlEmp"
        Me.pnlEmp.Size = New System.Drawing.Size(140, 51)
        Me.pnlEmp.TabIndex = 5
        Me.pnlEmp.Visible = False
        '
        'cboWDept
        '
        Me.cboWDept.Location = New System.Drawing.Point(35, 3)
        Me.cboWDept.Name = "cboWDept"
        Me.cboWDept.Size = New System.Drawing.Size(105, 20)
        Me.cboWDept.TabIndex = 1
        '
        'cboWEmp
        '
        Me.cboWEmp.Location = New System.Drawing.Point(35, 28)
        Me.cboWEmp.Name = "cboWEmp"
        Me.cboWEmp.Size = New System.Drawing.Size(105, 20)
        Me.cboWEmp.TabIndex = 1
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(2, 30)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(29, 12)
        Me.Label17.TabIndex = 3
        Me.Label17.Text = "员工"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(2, 5)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(29, 12)
        Me.Label19.TabIndex = 3
        Me.Label19.Text = "部门"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlWare
        '
        Me.pnlWare.Controls.Add(Me.cboWKind)
        Me.pnlWare.Controls.Add(Me.cboWName)
        Me.pnlWare.Controls.Add(Me.Label18)
        Me.pnlWare.Controls.Add(Me.Label16)
        Me.pnlWare.Location = New System.Drawing.Point(8, 341)
        Me.pnlWare.Name = "pnlWare"
        Me.pnlWare.Size = New System.Drawing.Size(138, 50)
        Me.pnlWare.TabIndex = 4
        Me.pnlWare.Visible = False
        '
        'cboWKind
        '
        Me.cboWKind.Location = New System.Drawing.Point(32, 3)
        Me.cboWKind.Name = "cboWKind"
        Me.cboWKind.Size = New System.Drawing.Size(105, 20)
        Me.cboWKind.TabIndex = 1
        '
        'cboWName
        '
        Me.cboWName.Location = New System.Drawing.Point(32, 26)
        Me.cboWName.Name = "cboWName"
        Me.cboWName.Size = New System.Drawing.Size(105, 20)
        Me.cboWName.TabIndex = 1
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(-1, 28)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(29, 12)
        Me.Label18.TabIndex = 3
        Me.Label18.Text = "物品"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(-1, 5)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(29, 12)
        Me.Label16.TabIndex = 3
        Me.Label16.Text = "大类"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnSearch
        '
        Me.btnSearch.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSearch.Location = New System.Drawing.Point(71, 102)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(70, 26)
        Me.btnSearch.TabIndex = 2
        Me.btnSearch.Text = "查询(&S)>>"
        '
        'cboSearchClass
        '
        Me.cboSearchClass.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSearchClass.Location = New System.Drawing.Point(10, 39)
        Me.cboSearchClass.Name = "cboSearchClass"
        Me.cboSearchClass.Size = New System.Drawing.Size(131, 20)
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
        Me.cboItem.Items.AddRange(New Object() {"全部查询", "按时间查询"})
        Me.cboItem.Location = New System.Drawing.Point(11, 77)
        Me.cboItem.Name = "cboItem"
        Me.cboItem.Size = New System.Drawing.Size(131, 20)
        Me.cboItem.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "搜索类别"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 63)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "搜索条件"
        '
        'cmdPrint
        '
        Me.cmdPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdPrint.Location = New System.Drawing.Point(6, 102)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(62, 26)
        Me.cmdPrint.TabIndex = 7
        Me.cmdPrint.TabStop = False
        Me.cmdPrint.Text = "打印(&P)"
        '
        'pnlShelf
        '
        Me.pnlShelf.Controls.Add(Me.chkShelfBack)
        Me.pnlShelf.Controls.Add(Me.chkBInBack)
        Me.pnlShelf.Controls.Add(Me.chkBInUnBack)
        Me.pnlShelf.Controls.Add(Me.chkShelfUnBack)
        Me.pnlShelf.Controls.Add(Me.cboTryShelfTKind)
        Me.pnlShelf.Location = New System.Drawing.Point(4, 287)
        Me.pnlShelf.Name = "pnlShelf"
        Me.pnlShelf.Size = New System.Drawing.Size(146, 129)
        Me.pnlShelf.TabIndex = 6
        Me.pnlShelf.Visible = False
        '
        'chkShelfBack
        '
        Me.chkShelfBack.Location = New System.Drawing.Point(2, 31)
        Me.chkShelfBack.Name = "chkShelfBack"
        Me.chkShelfBack.Size = New System.Drawing.Size(73, 18)
        Me.chkShelfBack.TabIndex = 0
        Me.chkShelfBack.Text = "颌架返回"
        '
        'chkBInBack
        '
        Me.chkBInBack.Location = New System.Drawing.Point(2, 8)
        Me.chkBInBack.Name = "chkBInBack"
        Me.chkBInBack.Size = New System.Drawing.Size(73, 18)
        Me.chkBInBack.TabIndex = 0
        Me.chkBInBack.Text = "订单返回"
        '
        'chkBInUnBack
        '
        Me.chkBInUnBack.Location = New System.Drawing.Point(78, 8)
        Me.chkBInUnBack.Name = "chkBInUnBack"
        Me.chkBInUnBack.Size = New System.Drawing.Size(73, 18)
        Me.chkBInUnBack.TabIndex = 0
        Me.chkBInUnBack.Text = "订单未回"
        '
        'chkShelfUnBack
        '
        Me.chkShelfUnBack.Location = New System.Drawing.Point(78, 31)
        Me.chkShelfUnBack.Name = "chkShelfUnBack"
        Me.chkShelfUnBack.Size = New System.Drawing.Size(73, 18)
        Me.chkShelfUnBack.TabIndex = 0
        Me.chkShelfUnBack.Text = "颌架未回"
        '
        'cboTryShelfTKind
        '
        Me.cboTryShelfTKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTryShelfTKind.Items.AddRange(New Object() {"出厂时间", "回厂时间"})
        Me.cboTryShelfTKind.Location = New System.Drawing.Point(8, 93)
        Me.cboTryShelfTKind.Name = "cboTryShelfTKind"
        Me.cboTryShelfTKind.Size = New System.Drawing.Size(131, 20)
        Me.cboTryShelfTKind.TabIndex = 1
        Me.tlpMSG.SetToolTip(Me.cboTryShelfTKind, "如果选择回厂时间，则查不到未回厂的记录。")
        '
        'pnlEmploy
        '
        Me.pnlEmploy.Controls.Add(Me.txtETel)
        Me.pnlEmploy.Controls.Add(Me.Label12)
        Me.pnlEmploy.Controls.Add(Me.txtIDNo)
        Me.pnlEmploy.Controls.Add(Me.Label5)
        Me.pnlEmploy.Controls.Add(Me.cboDept)
        Me.pnlEmploy.Controls.Add(Me.Label13)
        Me.pnlEmploy.Controls.Add(Me.txtOtherName)
        Me.pnlEmploy.Controls.Add(Me.Label6)
        Me.pnlEmploy.Controls.Add(Me.cboBigDept)
        Me.pnlEmploy.Controls.Add(Me.Label22)
        Me.pnlEmploy.Controls.Add(Me.Label26)
        Me.pnlEmploy.Controls.Add(Me.txtEmpCode)
        Me.pnlEmploy.Location = New System.Drawing.Point(3, 290)
        Me.pnlEmploy.Name = "pnlEmploy"
        Me.pnlEmploy.Size = New System.Drawing.Size(146, 187)
        Me.pnlEmploy.TabIndex = 8
        Me.pnlEmploy.Visible = False
        '
        'txtETel
        '
        Me.txtETel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtETel.Location = New System.Drawing.Point(48, 88)
        Me.txtETel.Name = "txtETel"
        Me.txtETel.Size = New System.Drawing.Size(94, 21)
        Me.txtETel.TabIndex = 5
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(11, 91)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(29, 12)
        Me.Label12.TabIndex = 4
        Me.Label12.Text = "手机"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtIDNo
        '
        Me.txtIDNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtIDNo.Location = New System.Drawing.Point(48, 62)
        Me.txtIDNo.Name = "txtIDNo"
        Me.txtIDNo.Size = New System.Drawing.Size(94, 21)
        Me.txtIDNo.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(-4, 66)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 12)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "身份证号"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboDept
        '
        Me.cboDept.Location = New System.Drawing.Point(48, 37)
        Me.cboDept.Name = "cboDept"
        Me.cboDept.Size = New System.Drawing.Size(95, 20)
        Me.cboDept.TabIndex = 1
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(11, 116)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(29, 12)
        Me.Label13.TabIndex = 4
        Me.Label13.Text = "姓名"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtOtherName
        '
        Me.txtOtherName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOtherName.Location = New System.Drawing.Point(48, 113)
        Me.txtOtherName.Name = "txtOtherName"
        Me.txtOtherName.Size = New System.Drawing.Size(94, 21)
        Me.txtOtherName.TabIndex = 5
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(-4, 37)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 12)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "生产部门"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboBigDept
        '
        Me.cboBigDept.Location = New System.Drawing.Point(48, 11)
        Me.cboBigDept.Name = "cboBigDept"
        Me.cboBigDept.Size = New System.Drawing.Size(95, 20)
        Me.cboBigDept.TabIndex = 1
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(-4, 13)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(53, 12)
        Me.Label22.TabIndex = 3
        Me.Label22.Text = "直属部门"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(11, 141)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(29, 12)
        Me.Label26.TabIndex = 4
        Me.Label26.Text = "工号"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtEmpCode
        '
        Me.txtEmpCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEmpCode.Location = New System.Drawing.Point(48, 138)
        Me.txtEmpCode.Name = "txtEmpCode"
        Me.txtEmpCode.Size = New System.Drawing.Size(94, 21)
        Me.txtEmpCode.TabIndex = 5
        '
        'plnWaste
        '
        Me.plnWaste.Controls.Add(Me.Label42)
        Me.plnWaste.Controls.Add(Me.Label41)
        Me.plnWaste.Controls.Add(Me.Label40)
        Me.plnWaste.Controls.Add(Me.Label39)
        Me.plnWaste.Controls.Add(Me.Label38)
        Me.plnWaste.Controls.Add(Me.txtsee)
        Me.plnWaste.Controls.Add(Me.txtDOperson)
        Me.plnWaste.Controls.Add(Me.CboDoKind)
        Me.plnWaste.Controls.Add(Me.CboWReason)
        Me.plnWaste.Controls.Add(Me.cboWasteName)
        Me.plnWaste.Location = New System.Drawing.Point(5, 289)
        Me.plnWaste.Name = "plnWaste"
        Me.plnWaste.Size = New System.Drawing.Size(146, 148)
        Me.plnWaste.TabIndex = 6
        Me.plnWaste.Visible = False
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(5, 122)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(41, 12)
        Me.Label42.TabIndex = 9
        Me.Label42.Text = "监督人"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(5, 95)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(41, 12)
        Me.Label41.TabIndex = 8
        Me.Label41.Text = "处理人"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(4, 66)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(29, 12)
        Me.Label40.TabIndex = 7
        Me.Label40.Text = "处理"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(3, 41)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(29, 12)
        Me.Label39.TabIndex = 6
        Me.Label39.Text = "原因"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(3, 15)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(29, 12)
        Me.Label38.TabIndex = 5
        Me.Label38.Text = "名称"
        '
        'txtsee
        '
        Me.txtsee.Location = New System.Drawing.Point(52, 119)
        Me.txtsee.Name = "txtsee"
        Me.txtsee.Size = New System.Drawing.Size(87, 21)
        Me.txtsee.TabIndex = 4
        '
        'txtDOperson
        '
        Me.txtDOperson.Location = New System.Drawing.Point(52, 91)
        Me.txtDOperson.Name = "txtDOperson"
        Me.txtDOperson.Size = New System.Drawing.Size(87, 21)
        Me.txtDOperson.TabIndex = 3
        '
        'CboDoKind
        '
        Me.CboDoKind.Location = New System.Drawing.Point(34, 64)
        Me.CboDoKind.Name = "CboDoKind"
        Me.CboDoKind.Size = New System.Drawing.Size(105, 20)
        Me.CboDoKind.TabIndex = 2
        '
        'CboWReason
        '
        Me.CboWReason.Location = New System.Drawing.Point(34, 37)
        Me.CboWReason.Name = "CboWReason"
        Me.CboWReason.Size = New System.Drawing.Size(105, 20)
        Me.CboWReason.TabIndex = 1
        '
        'cboWasteName
        '
        Me.cboWasteName.Location = New System.Drawing.Point(34, 10)
        Me.cboWasteName.Name = "cboWasteName"
        Me.cboWasteName.Size = New System.Drawing.Size(105, 20)
        Me.cboWasteName.TabIndex = 0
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
        'ctmResult
        '
        Me.ctmResult.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuEdit, Me.mnuDel, Me.mnuHosCharge, Me.mnuShelfBack, Me.updateSellMan})
        '
        'mnuEdit
        '
        Me.mnuEdit.Index = 0
        Me.mnuEdit.Text = "编辑"
        '
        'mnuDel
        '
        Me.mnuDel.Index = 1
        Me.mnuDel.Text = "删除"
        '
        'mnuHosCharge
        '
        Me.mnuHosCharge.Index = 2
        Me.mnuHosCharge.Text = "客户变更"
        '
        'mnuShelfBack
        '
        Me.mnuShelfBack.Index = 3
        Me.mnuShelfBack.Text = "颌架返回"
        '
        'updateSellMan
        '
        Me.updateSellMan.Index = 4
        Me.updateSellMan.Text = "业务员变更"
        '
        'cmdSaveAs
        '
        Me.cmdSaveAs.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.cmdSaveAs.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSaveAs.Location = New System.Drawing.Point(504, 6)
        Me.cmdSaveAs.Name = "cmdSaveAs"
        Me.cmdSaveAs.Size = New System.Drawing.Size(75, 25)
        Me.cmdSaveAs.TabIndex = 0
        Me.cmdSaveAs.Text = "另存为(&O)"
        '
        'lblCount
        '
        Me.lblCount.AutoSize = True
        Me.lblCount.Location = New System.Drawing.Point(3, 12)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(59, 12)
        Me.lblCount.TabIndex = 5
        Me.lblCount.Text = "共0条记录"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cmdClose)
        Me.Panel1.Controls.Add(Me.lblCount)
        Me.Panel1.Controls.Add(Me.cmdSaveAs)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(153, 568)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(682, 37)
        Me.Panel1.TabIndex = 6
        '
        'cboArea1
        '
        Me.cboArea1.FormattingEnabled = True
        Me.cboArea1.Location = New System.Drawing.Point(49, 163)
        Me.cboArea1.Name = "cboArea1"
        Me.cboArea1.Size = New System.Drawing.Size(90, 20)
        Me.cboArea1.TabIndex = 16
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(19, 165)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(29, 12)
        Me.Label31.TabIndex = 15
        Me.Label31.Text = "地区"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmSearch
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(835, 605)
        Me.Controls.Add(Me.msgResult)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.grpLeft)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSearch"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmSearch"
        CType(Me.msgResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpLeft.ResumeLayout(False)
        Me.grpLeft.PerformLayout()
        Me.pnlM.ResumeLayout(False)
        Me.pnlM.PerformLayout()
        Me.pnlHospital.ResumeLayout(False)
        Me.pnlHospital.PerformLayout()
        Me.grpTime.ResumeLayout(False)
        Me.grpTime.PerformLayout()
        Me.pnlUseRecord.ResumeLayout(False)
        Me.pnlUseRecord.PerformLayout()
        Me.pnlOpHospital.ResumeLayout(False)
        Me.pnlOpHospital.PerformLayout()
        Me.pnlEmp.ResumeLayout(False)
        Me.pnlEmp.PerformLayout()
        Me.pnlWare.ResumeLayout(False)
        Me.pnlWare.PerformLayout()
        Me.pnlShelf.ResumeLayout(False)
        Me.pnlEmploy.ResumeLayout(False)
        Me.pnlEmploy.PerformLayout()
        Me.plnWaste.ResumeLayout(False)
        Me.plnWaste.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
