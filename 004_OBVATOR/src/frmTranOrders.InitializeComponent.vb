Imports OBVATOR.Model
Imports OBVATOR.BLL
Imports System.Data.SqlClient
Imports System.Diagnostics
Imports System.Management
Imports System.Object
Imports System.Drawing.Printing
Imports System.Math


Partial Public Class frmTranOrders
    Inherits System.Windows.Forms.Form

#Region " Windows 窗体设计器生成的代码 "

    '不要修改Windows窗体设计器生成的下面的代码。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmTranOrders))
        Me.txtBoxNo = New System.Windows.Forms.TextBox
        Me.txtID = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.cboTryKind = New System.Windows.Forms.ComboBox
        Me.chkFree = New System.Windows.Forms.CheckBox
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.txtFRemark = New System.Windows.Forms.TextBox
        Me.cboGetTT = New System.Windows.Forms.ComboBox
        Me.cboBoxColor = New System.Windows.Forms.ComboBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.dtpStart = New System.Windows.Forms.DateTimePicker
        Me.cboDoctor = New System.Windows.Forms.ComboBox
        Me.txtPName = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtArea = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.cboSex = New System.Windows.Forms.ComboBox
        Me.txtAge = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker
        Me.txtRemark = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.cboArea = New System.Windows.Forms.ComboBox
        Me.cboProKind = New System.Windows.Forms.ComboBox
        Me.cboMQuality = New System.Windows.Forms.ComboBox
        Me.dtpSendTime = New System.Windows.Forms.DateTimePicker
        Me.Label35 = New System.Windows.Forms.Label
        Me.dtpFinish = New System.Windows.Forms.DateTimePicker
        Me.Label12 = New System.Windows.Forms.Label
        Me.cboWillTT = New System.Windows.Forms.ComboBox
        Me.cboFinishTT = New System.Windows.Forms.ComboBox
        Me.cboSendTT = New System.Windows.Forms.ComboBox
        Me.cboHName = New System.Windows.Forms.ComboBox
        Me.txtCustomNum = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblTryKindDef = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblFinishDate = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.chkTry = New System.Windows.Forms.CheckBox
        Me.cboReDoKind = New System.Windows.Forms.ComboBox
        Me.chkReDo = New System.Windows.Forms.CheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cboAnnex = New System.Windows.Forms.ComboBox
        Me.lstAnnex = New System.Windows.Forms.ListBox
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdDel = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.cboColor = New System.Windows.Forms.ComboBox
        Me.txtPosition = New System.Windows.Forms.TextBox
        Me.pnlPrice = New System.Windows.Forms.Panel
        Me.txtPrice = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboMaterial1 = New System.Windows.Forms.ComboBox
        Me.cboKind = New System.Windows.Forms.ComboBox
        Me.cboPro = New System.Windows.Forms.ComboBox
        Me.cboFPro = New System.Windows.Forms.ComboBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.msgPrice = New AxMSFlexGridLib.AxMSFlexGrid
        Me.grbPos = New System.Windows.Forms.GroupBox
        Me.chk14 = New System.Windows.Forms.CheckBox
        Me.chk11 = New System.Windows.Forms.CheckBox
        Me.chk16 = New System.Windows.Forms.CheckBox
        Me.chk17 = New System.Windows.Forms.CheckBox
        Me.chk15 = New System.Windows.Forms.CheckBox
        Me.chk18 = New System.Windows.Forms.CheckBox
        Me.chk13 = New System.Windows.Forms.CheckBox
        Me.chk21 = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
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
        Me.txtAnnexInfo = New System.Windows.Forms.TextBox
        Me.chkUp = New System.Windows.Forms.CheckBox
        Me.chkDown = New System.Windows.Forms.CheckBox
        Me.lstDesign = New System.Windows.Forms.ListBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.pnlSum = New System.Windows.Forms.Panel
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtSub = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtPriced = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ctmMsgP = New System.Windows.Forms.ContextMenu
        Me.mnuDelP = New System.Windows.Forms.MenuItem
        Me.pdocNetDesign = New System.Drawing.Printing.PrintDocument
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pnlPrice.SuspendLayout()
        CType(Me.msgPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbPos.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.pnlSum.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtBoxNo
        '
        Me.txtBoxNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBoxNo.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtBoxNo.Location = New System.Drawing.Point(268, 10)
        Me.txtBoxNo.Name = "txtBoxNo"
        Me.txtBoxNo.Size = New System.Drawing.Size(47, 21)
        Me.txtBoxNo.TabIndex = 70
        Me.txtBoxNo.Text = ""
        '
        'txtID
        '
        Me.txtID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtID.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtID.Location = New System.Drawing.Point(112, 10)
        Me.txtID.Name = "txtID"
        Me.txtID.Size = New System.Drawing.Size(120, 21)
        Me.txtID.TabIndex = 69
        Me.txtID.Text = ""
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label11.Location = New System.Drawing.Point(59, 12)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(54, 17)
        Me.Label11.TabIndex = 80
        Me.Label11.Text = "制作单号"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label28.Location = New System.Drawing.Point(239, 12)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(29, 17)
        Me.Label28.TabIndex = 79
        Me.Label28.Text = "盒号"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboTryKind
        '
        Me.cboTryKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTryKind.Enabled = False
        Me.cboTryKind.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cboTryKind.Items.AddRange(New Object() {"未试戴", "试戴中", "试戴返回"})
        Me.cboTryKind.Location = New System.Drawing.Point(443, 10)
        Me.cboTryKind.Name = "cboTryKind"
        Me.cboTryKind.Size = New System.Drawing.Size(77, 20)
        Me.cboTryKind.TabIndex = 76
        '
        'chkFree
        '
        Me.chkFree.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFree.Location = New System.Drawing.Point(323, 10)
        Me.chkFree.Name = "chkFree"
        Me.chkFree.Size = New System.Drawing.Size(46, 20)
        Me.chkFree.TabIndex = 78
        Me.chkFree.Text = "免费"
        '
        'cmdPrint
        '
        Me.cmdPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdPrint.Location = New System.Drawing.Point(820, 5)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(69, 27)
        Me.cmdPrint.TabIndex = 72
        Me.cmdPrint.TabStop = False
        Me.cmdPrint.Text = "打印(&P)"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtFRemark)
        Me.GroupBox3.Controls.Add(Me.cboGetTT)
        Me.GroupBox3.Controls.Add(Me.cboBoxColor)
        Me.GroupBox3.Controls.Add(Me.Label32)
        Me.GroupBox3.Controls.Add(Me.dtpStart)
        Me.GroupBox3.Controls.Add(Me.cboDoctor)
        Me.GroupBox3.Controls.Add(Me.txtPName)
        Me.GroupBox3.Controls.Add(Me.Label26)
        Me.GroupBox3.Controls.Add(Me.txtArea)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.cboSex)
        Me.GroupBox3.Controls.Add(Me.txtAge)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.dtpEnd)
        Me.GroupBox3.Controls.Add(Me.txtRemark)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.cboArea)
        Me.GroupBox3.Controls.Add(Me.cboProKind)
        Me.GroupBox3.Controls.Add(Me.cboMQuality)
        Me.GroupBox3.Controls.Add(Me.dtpSendTime)
        Me.GroupBox3.Controls.Add(Me.Label35)
        Me.GroupBox3.Controls.Add(Me.dtpFinish)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.cboWillTT)
        Me.GroupBox3.Controls.Add(Me.cboFinishTT)
        Me.GroupBox3.Controls.Add(Me.cboSendTT)
        Me.GroupBox3.Controls.Add(Me.cboHName)
        Me.GroupBox3.Controls.Add(Me.txtCustomNum)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.lblTryKindDef)
        Me.GroupBox3.Controls.Add(Me.Label34)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.lblFinishDate)
        Me.GroupBox3.Controls.Add(Me.Label33)
        Me.GroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox3.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(4, 30)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(885, 233)
        Me.GroupBox3.TabIndex = 71
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "订单信息"
        '
        'txtFRemark
        '
        Me.txtFRemark.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFRemark.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtFRemark.Location = New System.Drawing.Point(468, 93)
        Me.txtFRemark.Multiline = True
        Me.txtFRemark.Name = "txtFRemark"
        Me.txtFRemark.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFRemark.Size = New System.Drawing.Size(412, 131)
        Me.txtFRemark.TabIndex = 20
        Me.txtFRemark.Text = ""
        '
        'cboGetTT
        '
        Me.cboGetTT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGetTT.Items.AddRange(New Object() {"上午", "下午", "晚上"})
        Me.cboGetTT.Location = New System.Drawing.Point(145, 43)
        Me.cboGetTT.Name = "cboGetTT"
        Me.cboGetTT.Size = New System.Drawing.Size(68, 20)
        Me.cboGetTT.TabIndex = 8
        '
        'cboBoxColor
        '
        Me.cboBoxColor.Location = New System.Drawing.Point(708, 69)
        Me.cboBoxColor.Name = "cboBoxColor"
        Me.cboBoxColor.Size = New System.Drawing.Size(47, 20)
        Me.cboBoxColor.TabIndex = 11
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label32.Location = New System.Drawing.Point(653, 71)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(54, 17)
        Me.Label32.TabIndex = 19
        Me.Label32.Text = "盒子颜色"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtpStart
        '
        Me.dtpStart.CustomFormat = "yyyy-MM-dd HH:mm"
        Me.dtpStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStart.Location = New System.Drawing.Point(58, 43)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(85, 21)
        Me.dtpStart.TabIndex = 7
        '
        'cboDoctor
        '
        Me.cboDoctor.Location = New System.Drawing.Point(494, 17)
        Me.cboDoctor.Name = "cboDoctor"
        Me.cboDoctor.Size = New System.Drawing.Size(157, 20)
        Me.cboDoctor.TabIndex = 2
        '
        'txtPName
        '
        Me.txtPName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPName.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtPName.Location = New System.Drawing.Point(708, 17)
        Me.txtPName.Name = "txtPName"
        Me.txtPName.Size = New System.Drawing.Size(170, 21)
        Me.txtPName.TabIndex = 3
        Me.txtPName.Text = ""
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label26.Location = New System.Drawing.Point(3, 19)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(54, 17)
        Me.Label26.TabIndex = 7
        Me.Label26.Text = "医院名称"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtArea
        '
        Me.txtArea.BackColor = System.Drawing.SystemColors.HighlightText
        Me.txtArea.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtArea.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtArea.Location = New System.Drawing.Point(280, 17)
        Me.txtArea.Name = "txtArea"
        Me.txtArea.Size = New System.Drawing.Size(128, 21)
        Me.txtArea.TabIndex = 1
        Me.txtArea.Text = ""
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label5.Location = New System.Drawing.Point(438, 19)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(54, 17)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "医生姓名"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label6.Location = New System.Drawing.Point(653, 19)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(54, 17)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "患者姓名"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label7.Location = New System.Drawing.Point(678, 45)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(29, 17)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "性别"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboSex
        '
        Me.cboSex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSex.Items.AddRange(New Object() {"男", "女"})
        Me.cboSex.Location = New System.Drawing.Point(708, 43)
        Me.cboSex.Name = "cboSex"
        Me.cboSex.Size = New System.Drawing.Size(45, 20)
        Me.cboSex.TabIndex = 4
        '
        'txtAge
        '
        Me.txtAge.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAge.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtAge.Location = New System.Drawing.Point(811, 43)
        Me.txtAge.Name = "txtAge"
        Me.txtAge.Size = New System.Drawing.Size(68, 21)
        Me.txtAge.TabIndex = 5
        Me.txtAge.Text = ""
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label13.Location = New System.Drawing.Point(3, 45)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(54, 17)
        Me.Label13.TabIndex = 7
        Me.Label13.Text = "收模日期"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtpEnd
        '
        Me.dtpEnd.CustomFormat = "yyyy-MM-dd HH:mm"
        Me.dtpEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEnd.Location = New System.Drawing.Point(280, 43)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.Size = New System.Drawing.Size(85, 21)
        Me.dtpEnd.TabIndex = 9
        '
        'txtRemark
        '
        Me.txtRemark.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRemark.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtRemark.Location = New System.Drawing.Point(57, 93)
        Me.txtRemark.Multiline = True
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.ReadOnly = True
        Me.txtRemark.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRemark.Size = New System.Drawing.Size(412, 131)
        Me.txtRemark.TabIndex = 17
        Me.txtRemark.Text = ""
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label15.Location = New System.Drawing.Point(16, 150)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(29, 17)
        Me.Label15.TabIndex = 7
        Me.Label15.Text = "备注"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboArea
        '
        Me.cboArea.Location = New System.Drawing.Point(280, 17)
        Me.cboArea.Name = "cboArea"
        Me.cboArea.Size = New System.Drawing.Size(144, 20)
        Me.cboArea.TabIndex = 9
        Me.cboArea.TabStop = False
        '
        'cboProKind
        '
        Me.cboProKind.Items.AddRange(New Object() {"固定义齿", "活动义齿", "特种义齿"})
        Me.cboProKind.Location = New System.Drawing.Point(493, 69)
        Me.cboProKind.Name = "cboProKind"
        Me.cboProKind.Size = New System.Drawing.Size(156, 20)
        Me.cboProKind.TabIndex = 6
        '
        'cboMQuality
        '
        Me.cboMQuality.Location = New System.Drawing.Point(493, 43)
        Me.cboMQuality.Name = "cboMQuality"
        Me.cboMQuality.Size = New System.Drawing.Size(156, 20)
        Me.cboMQuality.TabIndex = 12
        '
        'dtpSendTime
        '
        Me.dtpSendTime.CustomFormat = "yyyy-MM-dd HH:mm"
        Me.dtpSendTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpSendTime.Location = New System.Drawing.Point(280, 69)
        Me.dtpSendTime.Name = "dtpSendTime"
        Me.dtpSendTime.Size = New System.Drawing.Size(85, 21)
        Me.dtpSendTime.TabIndex = 15
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label35.Location = New System.Drawing.Point(3, 71)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(54, 17)
        Me.Label35.TabIndex = 7
        Me.Label35.Text = "制作完成"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtpFinish
        '
        Me.dtpFinish.CustomFormat = "yyyy-MM-dd HH:mm"
        Me.dtpFinish.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFinish.Location = New System.Drawing.Point(58, 69)
        Me.dtpFinish.Name = "dtpFinish"
        Me.dtpFinish.Size = New System.Drawing.Size(85, 21)
        Me.dtpFinish.TabIndex = 13
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label12.Location = New System.Drawing.Point(782, 45)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(29, 17)
        Me.Label12.TabIndex = 7
        Me.Label12.Text = "年龄"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboWillTT
        '
        Me.cboWillTT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWillTT.Items.AddRange(New Object() {"上午", "下午", "晚上"})
        Me.cboWillTT.Location = New System.Drawing.Point(364, 43)
        Me.cboWillTT.Name = "cboWillTT"
        Me.cboWillTT.Size = New System.Drawing.Size(60, 20)
        Me.cboWillTT.TabIndex = 10
        '
        'cboFinishTT
        '
        Me.cboFinishTT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFinishTT.Items.AddRange(New Object() {"上午", "下午", "晚上"})
        Me.cboFinishTT.Location = New System.Drawing.Point(145, 69)
        Me.cboFinishTT.Name = "cboFinishTT"
        Me.cboFinishTT.Size = New System.Drawing.Size(68, 20)
        Me.cboFinishTT.TabIndex = 14
        '
        'cboSendTT
        '
        Me.cboSendTT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSendTT.Items.AddRange(New Object() {"上午", "下午", "晚上"})
        Me.cboSendTT.Location = New System.Drawing.Point(364, 69)
        Me.cboSendTT.Name = "cboSendTT"
        Me.cboSendTT.Size = New System.Drawing.Size(60, 20)
        Me.cboSendTT.TabIndex = 16
        '
        'cboHName
        '
        Me.cboHName.Location = New System.Drawing.Point(58, 17)
        Me.cboHName.Name = "cboHName"
        Me.cboHName.Size = New System.Drawing.Size(155, 20)
        Me.cboHName.TabIndex = 0
        '
        'txtCustomNum
        '
        Me.txtCustomNum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCustomNum.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtCustomNum.Location = New System.Drawing.Point(811, 69)
        Me.txtCustomNum.Name = "txtCustomNum"
        Me.txtCustomNum.Size = New System.Drawing.Size(68, 21)
        Me.txtCustomNum.TabIndex = 3
        Me.txtCustomNum.Text = ""
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.Location = New System.Drawing.Point(757, 71)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 17)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "客户单号"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTryKindDef
        '
        Me.lblTryKindDef.AutoSize = True
        Me.lblTryKindDef.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblTryKindDef.Location = New System.Drawing.Point(438, 45)
        Me.lblTryKindDef.Name = "lblTryKindDef"
        Me.lblTryKindDef.Size = New System.Drawing.Size(54, 17)
        Me.lblTryKindDef.TabIndex = 7
        Me.lblTryKindDef.Text = "试戴类型"
        Me.lblTryKindDef.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label34.Location = New System.Drawing.Point(438, 71)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(54, 17)
        Me.Label34.TabIndex = 7
        Me.Label34.Text = "订单类型"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label4.Location = New System.Drawing.Point(223, 19)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(54, 17)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "所属地区"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFinishDate
        '
        Me.lblFinishDate.AutoSize = True
        Me.lblFinishDate.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblFinishDate.Location = New System.Drawing.Point(223, 45)
        Me.lblFinishDate.Name = "lblFinishDate"
        Me.lblFinishDate.Size = New System.Drawing.Size(54, 17)
        Me.lblFinishDate.TabIndex = 7
        Me.lblFinishDate.Text = "计划交货"
        Me.lblFinishDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label33.Location = New System.Drawing.Point(223, 71)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(54, 17)
        Me.Label33.TabIndex = 7
        Me.Label33.Text = "实际发货"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkTry
        '
        Me.chkTry.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkTry.Location = New System.Drawing.Point(374, 10)
        Me.chkTry.Name = "chkTry"
        Me.chkTry.Size = New System.Drawing.Size(68, 20)
        Me.chkTry.TabIndex = 77
        Me.chkTry.Text = "试戴状态"
        '
        'cboReDoKind
        '
        Me.cboReDoKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboReDoKind.Enabled = False
        Me.cboReDoKind.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cboReDoKind.Items.AddRange(New Object() {"返修", "重做"})
        Me.cboReDoKind.Location = New System.Drawing.Point(572, 10)
        Me.cboReDoKind.Name = "cboReDoKind"
        Me.cboReDoKind.Size = New System.Drawing.Size(60, 20)
        Me.cboReDoKind.TabIndex = 74
        '
        'chkReDo
        '
        Me.chkReDo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkReDo.Location = New System.Drawing.Point(526, 10)
        Me.chkReDo.Name = "chkReDo"
        Me.chkReDo.Size = New System.Drawing.Size(48, 20)
        Me.chkReDo.TabIndex = 75
        Me.chkReDo.Text = "返工"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cboAnnex)
        Me.GroupBox2.Controls.Add(Me.lstAnnex)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox2.Location = New System.Drawing.Point(486, 413)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(91, 194)
        Me.GroupBox2.TabIndex = 81
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "随单附件"
        '
        'cboAnnex
        '
        Me.cboAnnex.Location = New System.Drawing.Point(3, 166)
        Me.cboAnnex.Name = "cboAnnex"
        Me.cboAnnex.Size = New System.Drawing.Size(85, 20)
        Me.cboAnnex.TabIndex = 0
        '
        'lstAnnex
        '
        Me.lstAnnex.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstAnnex.ItemHeight = 12
        Me.lstAnnex.Location = New System.Drawing.Point(4, 14)
        Me.lstAnnex.Name = "lstAnnex"
        Me.lstAnnex.Size = New System.Drawing.Size(82, 146)
        Me.lstAnnex.TabIndex = 68
        Me.ToolTip1.SetToolTip(Me.lstAnnex, "点击右键删除")
        '
        'cmdSave
        '
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSave.Location = New System.Drawing.Point(406, 552)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(78, 27)
        Me.cmdSave.TabIndex = 82
        Me.cmdSave.TabStop = False
        Me.cmdSave.Text = "保存(&S)"
        '
        'cmdDel
        '
        Me.cmdDel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdDel.Location = New System.Drawing.Point(406, 582)
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.Size = New System.Drawing.Size(78, 27)
        Me.cmdDel.TabIndex = 83
        Me.cmdDel.TabStop = False
        Me.cmdDel.Text = "删除(&D)"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.cboColor)
        Me.Panel2.Controls.Add(Me.txtPosition)
        Me.Panel2.Controls.Add(Me.pnlPrice)
        Me.Panel2.Controls.Add(Me.cboMaterial1)
        Me.Panel2.Controls.Add(Me.cboKind)
        Me.Panel2.Controls.Add(Me.cboPro)
        Me.Panel2.Controls.Add(Me.cboFPro)
        Me.Panel2.Controls.Add(Me.Label30)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.Label21)
        Me.Panel2.Controls.Add(Me.Label25)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Location = New System.Drawing.Point(484, 263)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(193, 148)
        Me.Panel2.TabIndex = 84
        '
        'cboColor
        '
        Me.cboColor.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cboColor.Location = New System.Drawing.Point(27, 77)
        Me.cboColor.Name = "cboColor"
        Me.cboColor.Size = New System.Drawing.Size(159, 20)
        Me.cboColor.TabIndex = 19
        '
        'txtPosition
        '
        Me.txtPosition.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPosition.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtPosition.Location = New System.Drawing.Point(27, 53)
        Me.txtPosition.Name = "txtPosition"
        Me.txtPosition.Size = New System.Drawing.Size(159, 21)
        Me.txtPosition.TabIndex = 18
        Me.txtPosition.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtPosition, "按回车添加明细")
        '
        'pnlPrice
        '
        Me.pnlPrice.Controls.Add(Me.txtPrice)
        Me.pnlPrice.Controls.Add(Me.Label9)
        Me.pnlPrice.Controls.Add(Me.Label2)
        Me.pnlPrice.Location = New System.Drawing.Point(1, 124)
        Me.pnlPrice.Name = "pnlPrice"
        Me.pnlPrice.Size = New System.Drawing.Size(184, 26)
        Me.pnlPrice.TabIndex = 21
        '
        'txtPrice
        '
        Me.txtPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPrice.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtPrice.Location = New System.Drawing.Point(27, 2)
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.Size = New System.Drawing.Size(140, 21)
        Me.txtPrice.TabIndex = 21
        Me.txtPrice.Text = ""
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label9.Location = New System.Drawing.Point(-2, 4)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(29, 17)
        Me.Label9.TabIndex = 80
        Me.Label9.Text = "单价"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.Location = New System.Drawing.Point(167, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(17, 17)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "元"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboMaterial1
        '
        Me.cboMaterial1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cboMaterial1.Location = New System.Drawing.Point(27, 101)
        Me.cboMaterial1.Name = "cboMaterial1"
        Me.cboMaterial1.Size = New System.Drawing.Size(159, 20)
        Me.cboMaterial1.TabIndex = 20
        '
        'cboKind
        '
        Me.cboKind.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cboKind.Location = New System.Drawing.Point(27, 5)
        Me.cboKind.Name = "cboKind"
        Me.cboKind.Size = New System.Drawing.Size(159, 20)
        Me.cboKind.TabIndex = 16
        '
        'cboPro
        '
        Me.cboPro.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cboPro.Location = New System.Drawing.Point(27, 29)
        Me.cboPro.Name = "cboPro"
        Me.cboPro.Size = New System.Drawing.Size(159, 20)
        Me.cboPro.TabIndex = 17
        '
        'cboFPro
        '
        Me.cboFPro.Location = New System.Drawing.Point(27, 29)
        Me.cboFPro.Name = "cboFPro"
        Me.cboFPro.Size = New System.Drawing.Size(158, 20)
        Me.cboFPro.TabIndex = 82
        Me.cboFPro.Visible = False
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label30.Location = New System.Drawing.Point(-3, 7)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(29, 17)
        Me.Label30.TabIndex = 80
        Me.Label30.Text = "大类"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label10.Location = New System.Drawing.Point(-1, 31)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(29, 17)
        Me.Label10.TabIndex = 80
        Me.Label10.Text = "义齿"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label21.Location = New System.Drawing.Point(-1, 79)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(29, 17)
        Me.Label21.TabIndex = 80
        Me.Label21.Text = "颜色"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label25.Location = New System.Drawing.Point(-1, 103)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(29, 17)
        Me.Label25.TabIndex = 80
        Me.Label25.Text = "材料"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label8.Location = New System.Drawing.Point(-1, 55)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(29, 17)
        Me.Label8.TabIndex = 80
        Me.Label8.Text = "牙位"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'msgPrice
        '
        Me.msgPrice.Location = New System.Drawing.Point(5, 263)
        Me.msgPrice.Name = "msgPrice"
        Me.msgPrice.OcxState = CType(resources.GetObject("msgPrice.OcxState"), System.Windows.Forms.AxHost.State)
        Me.msgPrice.Size = New System.Drawing.Size(475, 285)
        Me.msgPrice.TabIndex = 86
        Me.msgPrice.TabStop = False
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
        Me.grbPos.Controls.Add(Me.Label3)
        Me.grbPos.Controls.Add(Me.Label14)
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
        Me.grbPos.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grbPos.Location = New System.Drawing.Point(9, 543)
        Me.grbPos.Name = "grbPos"
        Me.grbPos.Size = New System.Drawing.Size(338, 66)
        Me.grbPos.TabIndex = 85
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
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.ControlText
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label3.Location = New System.Drawing.Point(6, 36)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(325, 3)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Label2"
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.SystemColors.ControlText
        Me.Label14.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label14.Location = New System.Drawing.Point(166, 13)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(3, 46)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Label2"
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
        '
        'txtAnnexInfo
        '
        Me.txtAnnexInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAnnexInfo.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtAnnexInfo.Location = New System.Drawing.Point(579, 420)
        Me.txtAnnexInfo.Multiline = True
        Me.txtAnnexInfo.Name = "txtAnnexInfo"
        Me.txtAnnexInfo.ReadOnly = True
        Me.txtAnnexInfo.Size = New System.Drawing.Size(96, 184)
        Me.txtAnnexInfo.TabIndex = 87
        Me.txtAnnexInfo.Text = ""
        '
        'chkUp
        '
        Me.chkUp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUp.Location = New System.Drawing.Point(349, 560)
        Me.chkUp.Name = "chkUp"
        Me.chkUp.Size = New System.Drawing.Size(51, 20)
        Me.chkUp.TabIndex = 97
        Me.chkUp.TabStop = False
        Me.chkUp.Text = "上颌"
        '
        'chkDown
        '
        Me.chkDown.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkDown.Location = New System.Drawing.Point(349, 581)
        Me.chkDown.Name = "chkDown"
        Me.chkDown.Size = New System.Drawing.Size(51, 20)
        Me.chkDown.TabIndex = 96
        Me.chkDown.TabStop = False
        Me.chkDown.Text = "下颌"
        '
        'lstDesign
        '
        Me.lstDesign.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstDesign.ItemHeight = 12
        Me.lstDesign.Location = New System.Drawing.Point(4, 16)
        Me.lstDesign.Name = "lstDesign"
        Me.lstDesign.Size = New System.Drawing.Size(200, 278)
        Me.lstDesign.TabIndex = 98
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lstDesign)
        Me.GroupBox1.Location = New System.Drawing.Point(680, 255)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(209, 299)
        Me.GroupBox1.TabIndex = 99
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "辅助设计"
        '
        'pnlSum
        '
        Me.pnlSum.Controls.Add(Me.Label18)
        Me.pnlSum.Controls.Add(Me.txtSub)
        Me.pnlSum.Controls.Add(Me.Label19)
        Me.pnlSum.Controls.Add(Me.Label17)
        Me.pnlSum.Controls.Add(Me.txtPriced)
        Me.pnlSum.Controls.Add(Me.Label16)
        Me.pnlSum.Location = New System.Drawing.Point(701, 556)
        Me.pnlSum.Name = "pnlSum"
        Me.pnlSum.Size = New System.Drawing.Size(150, 53)
        Me.pnlSum.TabIndex = 100
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label18.Location = New System.Drawing.Point(130, 4)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(17, 17)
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
        Me.txtSub.Text = ""
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label19.Location = New System.Drawing.Point(130, 28)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(17, 17)
        Me.Label19.TabIndex = 59
        Me.Label19.Text = "元"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label17.Location = New System.Drawing.Point(0, 30)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(54, 17)
        Me.Label17.TabIndex = 59
        Me.Label17.Text = "实付金额"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPriced
        '
        Me.txtPriced.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPriced.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtPriced.Location = New System.Drawing.Point(56, 28)
        Me.txtPriced.Name = "txtPriced"
        Me.txtPriced.Size = New System.Drawing.Size(74, 21)
        Me.txtPriced.TabIndex = 66
        Me.txtPriced.Text = ""
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label16.Location = New System.Drawing.Point(9, 4)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(42, 17)
        Me.Label16.TabIndex = 59
        Me.Label16.Text = "总金额"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ctmMsgP
        '
        Me.ctmMsgP.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuDelP})
        '
        'mnuDelP
        '
        Me.mnuDelP.Index = 0
        Me.mnuDelP.Text = "删除"
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Location = New System.Drawing.Point(345, 17)
        Me.PrintPreviewDialog1.MinimumSize = New System.Drawing.Size(375, 250)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.TransparencyKey = System.Drawing.Color.Empty
        Me.PrintPreviewDialog1.Visible = False
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ComboBox1.Items.AddRange(New Object() {"模型良好", "模型破损", "取模不合格，退回"})
        Me.ComboBox1.Location = New System.Drawing.Point(693, 10)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(113, 20)
        Me.ComboBox1.TabIndex = 76
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label20.Location = New System.Drawing.Point(635, 12)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(54, 17)
        Me.Label20.TabIndex = 7
        Me.Label20.Text = "处理意见"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmTranOrders
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(893, 610)
        Me.Controls.Add(Me.pnlSum)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.chkUp)
        Me.Controls.Add(Me.chkDown)
        Me.Controls.Add(Me.txtAnnexInfo)
        Me.Controls.Add(Me.txtBoxNo)
        Me.Controls.Add(Me.txtID)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.msgPrice)
        Me.Controls.Add(Me.grbPos)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdDel)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.cboTryKind)
        Me.Controls.Add(Me.chkFree)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.chkTry)
        Me.Controls.Add(Me.cboReDoKind)
        Me.Controls.Add(Me.chkReDo)
        Me.Controls.Add(Me.ComboBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmTranOrders"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "订单审核"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.pnlPrice.ResumeLayout(False)
        CType(Me.msgPrice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbPos.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.pnlSum.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
