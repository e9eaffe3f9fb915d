Partial Class frmEmploy
    Inherits System.Windows.Forms.Form

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.grpRecord = New System.Windows.Forms.GroupBox
        Me.cboELevel = New System.Windows.Forms.ComboBox
        Me.txtName = New System.Windows.Forms.TextBox
        Me.cboSex = New System.Windows.Forms.ComboBox
        Me.txtIDCard = New System.Windows.Forms.TextBox
        Me.txtSchool = New System.Windows.Forms.TextBox
        Me.txtTel = New System.Windows.Forms.TextBox
        Me.lblItem01 = New System.Windows.Forms.Label
        Me.lblItem03 = New System.Windows.Forms.Label
        Me.lblItem04 = New System.Windows.Forms.Label
        Me.lblItem05 = New System.Windows.Forms.Label
        Me.lblItem07 = New System.Windows.Forms.Label
        Me.lblItem08 = New System.Windows.Forms.Label
        Me.lblItem09 = New System.Windows.Forms.Label
        Me.dtpBirth = New System.Windows.Forms.DateTimePicker
        Me.dtpTime = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboNation = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtRemark = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtAddress = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtDept = New System.Windows.Forms.TextBox
        Me.cboDept = New System.Windows.Forms.ComboBox
        Me.txtOtherName = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtHomePhone = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtEMail = New System.Windows.Forms.TextBox
        Me.txtQQ = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtMSN = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtNowAddress = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.txtBigDept = New System.Windows.Forms.TextBox
        Me.cboBigDept = New System.Windows.Forms.ComboBox
        Me.CboDuty = New System.Windows.Forms.ComboBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.chkWorked = New System.Windows.Forms.CheckBox
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.txtDot = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtSalary = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtResume = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtPhome = New System.Windows.Forms.TextBox
        Me.dtpLeave = New System.Windows.Forms.DateTimePicker
        Me.Label15 = New System.Windows.Forms.Label
        Me.dtpCStart = New System.Windows.Forms.DateTimePicker
        Me.dtpCEnd = New System.Windows.Forms.DateTimePicker
        Me.dtpHealthCard = New System.Windows.Forms.DateTimePicker
        Me.chkHealth = New System.Windows.Forms.CheckBox
        Me.chkCEnd = New System.Windows.Forms.CheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cboProduce = New System.Windows.Forms.ComboBox
        Me.lstProduce = New System.Windows.Forms.ListBox
        Me.tlpMsg = New System.Windows.Forms.ToolTip(Me.components)
        Me.lstAllPro = New System.Windows.Forms.ListBox
        Me.lstPartPro = New System.Windows.Forms.ListBox
        Me.LstDuty = New System.Windows.Forms.ListBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.dtpStart = New System.Windows.Forms.DateTimePicker
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cboProKind = New System.Windows.Forms.ComboBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.cmdDel = New System.Windows.Forms.Button
        Me.cmdDelAll = New System.Windows.Forms.Button
        Me.cmdAddAll = New System.Windows.Forms.Button
        Me.cmdCopyProduct = New System.Windows.Forms.Button
        Me.cmdCopyProcedure = New System.Windows.Forms.Button
        Me.Label23 = New System.Windows.Forms.Label
        Me.cboWorkKind = New System.Windows.Forms.ComboBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.chkDown = New System.Windows.Forms.CheckBox
        Me.chkUp = New System.Windows.Forms.CheckBox
        Me.grpRecord.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpRecord
        '
        Me.grpRecord.Controls.Add(Me.cboELevel)
        Me.grpRecord.Controls.Add(Me.txtName)
        Me.grpRecord.Controls.Add(Me.cboSex)
        Me.grpRecord.Controls.Add(Me.txtIDCard)
        Me.grpRecord.Controls.Add(Me.txtSchool)
        Me.grpRecord.Controls.Add(Me.txtTel)
        Me.grpRecord.Controls.Add(Me.lblItem01)
        Me.grpRecord.Controls.Add(Me.lblItem03)
        Me.grpRecord.Controls.Add(Me.lblItem04)
        Me.grpRecord.Controls.Add(Me.lblItem05)
        Me.grpRecord.Controls.Add(Me.lblItem07)
        Me.grpRecord.Controls.Add(Me.lblItem08)
        Me.grpRecord.Controls.Add(Me.lblItem09)
        Me.grpRecord.Controls.Add(Me.dtpBirth)
        Me.grpRecord.Controls.Add(Me.dtpTime)
        Me.grpRecord.Controls.Add(Me.Label1)
        Me.grpRecord.Controls.Add(Me.cboNation)
        Me.grpRecord.Controls.Add(Me.Label2)
        Me.grpRecord.Controls.Add(Me.txtRemark)
        Me.grpRecord.Controls.Add(Me.Label3)
        Me.grpRecord.Controls.Add(Me.txtAddress)
        Me.grpRecord.Controls.Add(Me.Label10)
        Me.grpRecord.Controls.Add(Me.txtDept)
        Me.grpRecord.Controls.Add(Me.cboDept)
        Me.grpRecord.Controls.Add(Me.txtOtherName)
        Me.grpRecord.Controls.Add(Me.Label13)
        Me.grpRecord.Controls.Add(Me.txtHomePhone)
        Me.grpRecord.Controls.Add(Me.Label5)
        Me.grpRecord.Controls.Add(Me.txtEMail)
        Me.grpRecord.Controls.Add(Me.txtQQ)
        Me.grpRecord.Controls.Add(Me.Label17)
        Me.grpRecord.Controls.Add(Me.txtMSN)
        Me.grpRecord.Controls.Add(Me.Label19)
        Me.grpRecord.Controls.Add(Me.txtNowAddress)
        Me.grpRecord.Controls.Add(Me.Label20)
        Me.grpRecord.Controls.Add(Me.Label18)
        Me.grpRecord.Controls.Add(Me.Label16)
        Me.grpRecord.Controls.Add(Me.Label21)
        Me.grpRecord.Controls.Add(Me.txtBigDept)
        Me.grpRecord.Controls.Add(Me.cboBigDept)
        Me.grpRecord.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpRecord.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.grpRecord.Location = New System.Drawing.Point(2, 7)
        Me.grpRecord.Name = "grpRecord"
        Me.grpRecord.Size = New System.Drawing.Size(764, 147)
        Me.grpRecord.TabIndex = 0
        Me.grpRecord.TabStop = False
        Me.grpRecord.Tag = ""
        Me.grpRecord.Text = "个人信息"
        '
        'cboELevel
        '
        Me.cboELevel.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cboELevel.Items.AddRange(New Object() {"小学", "初中", "高中", "中专", "大专", "本科", "硕士", "博士"})
        Me.cboELevel.Location = New System.Drawing.Point(478, 46)
        Me.cboELevel.Name = "cboELevel"
        Me.cboELevel.Size = New System.Drawing.Size(116, 20)
        Me.cboELevel.TabIndex = 27
        '
        'txtName
        '
        Me.txtName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtName.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtName.Location = New System.Drawing.Point(70, 21)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(92, 21)
        Me.txtName.TabIndex = 0
        '
        'cboSex
        '
        Me.cboSex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSex.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cboSex.Items.AddRange(New Object() {"男", "女"})
        Me.cboSex.Location = New System.Drawing.Point(385, 21)
        Me.cboSex.Name = "cboSex"
        Me.cboSex.Size = New System.Drawing.Size(50, 20)
        Me.cboSex.TabIndex = 2
        '
        'txtIDCard
        '
        Me.txtIDCard.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtIDCard.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtIDCard.Location = New System.Drawing.Point(70, 46)
        Me.txtIDCard.Name = "txtIDCard"
        Me.txtIDCard.Size = New System.Drawing.Size(158, 21)
        Me.txtIDCard.TabIndex = 4
        '
        'txtSchool
        '
        Me.txtSchool.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSchool.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtSchool.Location = New System.Drawing.Point(289, 46)
        Me.txtSchool.Name = "txtSchool"
        Me.txtSchool.Size = New System.Drawing.Size(146, 21)
        Me.txtSchool.TabIndex = 7
        '
        'txtTel
        '
        Me.txtTel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTel.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtTel.Location = New System.Drawing.Point(70, 71)
        Me.txtTel.Name = "txtTel"
        Me.txtTel.Size = New System.Drawing.Size(158, 21)
        Me.txtTel.TabIndex = 5
        '
        'lblItem01
        '
        Me.lblItem01.AutoSize = True
        Me.lblItem01.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblItem01.Location = New System.Drawing.Point(12, 23)
        Me.lblItem01.Name = "lblItem01"
        Me.lblItem01.Size = New System.Drawing.Size(41, 12)
        Me.lblItem01.TabIndex = 7
        Me.lblItem01.Text = "工  号"
        Me.lblItem01.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblItem03
        '
        Me.lblItem03.AutoSize = True
        Me.lblItem03.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblItem03.Location = New System.Drawing.Point(353, 23)
        Me.lblItem03.Name = "lblItem03"
        Me.lblItem03.Size = New System.Drawing.Size(29, 12)
        Me.lblItem03.TabIndex = 11
        Me.lblItem03.Text = "性别"
        Me.lblItem03.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblItem04
        '
        Me.lblItem04.AutoSize = True
        Me.lblItem04.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblItem04.Location = New System.Drawing.Point(596, 23)
        Me.lblItem04.Name = "lblItem04"
        Me.lblItem04.Size = New System.Drawing.Size(53, 12)
        Me.lblItem04.TabIndex = 13
        Me.lblItem04.Text = "出生日期"
        Me.lblItem04.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblItem05
        '
        Me.lblItem05.AutoSize = True
        Me.lblItem05.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblItem05.Location = New System.Drawing.Point(6, 48)
        Me.lblItem05.Name = "lblItem05"
        Me.lblItem05.Size = New System.Drawing.Size(53, 12)
        Me.lblItem05.TabIndex = 15
        Me.lblItem05.Text = "身份证号"
        Me.lblItem05.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblItem07
        '
        Me.lblItem07.AutoSize = True
        Me.lblItem07.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblItem07.Location = New System.Drawing.Point(233, 48)
        Me.lblItem07.Name = "lblItem07"
        Me.lblItem07.Size = New System.Drawing.Size(53, 12)
        Me.lblItem07.TabIndex = 19
        Me.lblItem07.Text = "毕业院校"
        Me.lblItem07.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblItem08
        '
        Me.lblItem08.AutoSize = True
        Me.lblItem08.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblItem08.Location = New System.Drawing.Point(596, 48)
        Me.lblItem08.Name = "lblItem08"
        Me.lblItem08.Size = New System.Drawing.Size(53, 12)
        Me.lblItem08.TabIndex = 21
        Me.lblItem08.Text = "毕业时间"
        Me.lblItem08.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblItem09
        '
        Me.lblItem09.AutoSize = True
        Me.lblItem09.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblItem09.Location = New System.Drawing.Point(6, 73)
        Me.lblItem09.Name = "lblItem09"
        Me.lblItem09.Size = New System.Drawing.Size(53, 12)
        Me.lblItem09.TabIndex = 23
        Me.lblItem09.Text = "手机号码"
        Me.lblItem09.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtpBirth
        '
        Me.dtpBirth.CustomFormat = "yyyy-MM-dd"
        Me.dtpBirth.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.dtpBirth.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpBirth.Location = New System.Drawing.Point(654, 21)
        Me.dtpBirth.Name = "dtpBirth"
        Me.dtpBirth.Size = New System.Drawing.Size(102, 21)
        Me.dtpBirth.TabIndex = 6
        '
        'dtpTime
        '
        Me.dtpTime.CustomFormat = "yyyy-MM-dd"
        Me.dtpTime.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.dtpTime.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpTime.Location = New System.Drawing.Point(654, 46)
        Me.dtpTime.Name = "dtpTime"
        Me.dtpTime.Size = New System.Drawing.Size(102, 21)
        Me.dtpTime.TabIndex = 9
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.Location = New System.Drawing.Point(445, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 12)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "民族"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboNation
        '
        Me.cboNation.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cboNation.Items.AddRange(New Object() {"汉族 ", "回族", "壮族 ", "藏族 ", "瑶族 ", "彝族 ", "阿昌族 ", "白族 ", "布依族 ", "傣族 ", "侗族 ", "土家族 ", "独龙族 ", "仡佬族 ", "哈尼族 ", "基诺族 ", "景颇族 ", "拉祜族 ", "黎族 ", "傈僳族 ", "珞巴族 ", "毛南族 ", "门巴族 ", "苗族 ", "仫佬族 ", "纳西族 ", "怒族 ", "普米族 ", "羌族 ", "畲族 ", "水族 ", "维吾尔族 ", "哈萨克族 ", "塔塔尔族 ", "满族 ", "蒙古族 ", "土族 ", "东乡族 ", "撒拉族 ", "保安族 ", "鄂伦春族 ", "鄂温克族 ", "达斡尔族 ", "赫哲族 ", "乌兹别克族 ", "柯尔克孜族 ", "锡伯族 ", "裕固族 ", "朝鲜族 ", "布朗族 ", "德昂族 ", "佤族 ", "塔吉克族 ", "俄罗斯族 ", "高山族", "京族"})
        Me.cboNation.Location = New System.Drawing.Point(477, 21)
        Me.cboNation.Name = "cboNation"
        Me.cboNation.Size = New System.Drawing.Size(116, 20)
        Me.cboNation.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 123)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "备  注"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtRemark
        '
        Me.txtRemark.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRemark.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtRemark.Location = New System.Drawing.Point(70, 121)
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.Size = New System.Drawing.Size(319, 21)
        Me.txtRemark.TabIndex = 11
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 98)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 12)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "住  址"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtAddress
        '
        Me.txtAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAddress.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtAddress.Location = New System.Drawing.Point(70, 96)
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(157, 21)
        Me.txtAddress.TabIndex = 10
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label10.Location = New System.Drawing.Point(580, 123)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(29, 12)
        Me.Label10.TabIndex = 7
        Me.Label10.Text = "部门"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDept
        '
        Me.txtDept.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDept.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtDept.Location = New System.Drawing.Point(636, 121)
        Me.txtDept.Name = "txtDept"
        Me.txtDept.ReadOnly = True
        Me.txtDept.Size = New System.Drawing.Size(104, 21)
        Me.txtDept.TabIndex = 12
        '
        'cboDept
        '
        Me.cboDept.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDept.Items.AddRange(New Object() {"示例公司"})
        Me.cboDept.Location = New System.Drawing.Point(636, 121)
        Me.cboDept.Name = "cboDept"
        Me.cboDept.Size = New System.Drawing.Size(119, 20)
        Me.cboDept.TabIndex = 24
        Me.cboDept.TabStop = False
        '
        'txtOtherName
        '
        Me.txtOtherName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOtherName.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtOtherName.Location = New System.Drawing.Point(209, 21)
        Me.txtOtherName.Name = "txtOtherName"
        Me.txtOtherName.Size = New System.Drawing.Size(130, 21)
        Me.txtOtherName.TabIndex = 1
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label13.Location = New System.Drawing.Point(178, 23)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(29, 12)
        Me.Label13.TabIndex = 26
        Me.Label13.Text = "姓名"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtHomePhone
        '
        Me.txtHomePhone.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHomePhone.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtHomePhone.Location = New System.Drawing.Point(289, 71)
        Me.txtHomePhone.Name = "txtHomePhone"
        Me.txtHomePhone.Size = New System.Drawing.Size(146, 21)
        Me.txtHomePhone.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label5.Location = New System.Drawing.Point(233, 73)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 12)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "家庭电话"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtEMail
        '
        Me.txtEMail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEMail.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtEMail.Location = New System.Drawing.Point(636, 96)
        Me.txtEMail.Name = "txtEMail"
        Me.txtEMail.Size = New System.Drawing.Size(119, 21)
        Me.txtEMail.TabIndex = 5
        '
        'txtQQ
        '
        Me.txtQQ.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtQQ.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtQQ.Location = New System.Drawing.Point(477, 71)
        Me.txtQQ.Name = "txtQQ"
        Me.txtQQ.Size = New System.Drawing.Size(116, 21)
        Me.txtQQ.TabIndex = 5
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label17.Location = New System.Drawing.Point(451, 73)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(17, 12)
        Me.Label17.TabIndex = 23
        Me.Label17.Text = "QQ"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtMSN
        '
        Me.txtMSN.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMSN.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtMSN.Location = New System.Drawing.Point(636, 71)
        Me.txtMSN.Name = "txtMSN"
        Me.txtMSN.Size = New System.Drawing.Size(119, 21)
        Me.txtMSN.TabIndex = 5
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label19.Location = New System.Drawing.Point(445, 48)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(29, 12)
        Me.Label19.TabIndex = 19
        Me.Label19.Text = "学历"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNowAddress
        '
        Me.txtNowAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNowAddress.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtNowAddress.Location = New System.Drawing.Point(289, 96)
        Me.txtNowAddress.Name = "txtNowAddress"
        Me.txtNowAddress.Size = New System.Drawing.Size(304, 21)
        Me.txtNowAddress.TabIndex = 10
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label20.Location = New System.Drawing.Point(239, 98)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(41, 12)
        Me.Label20.TabIndex = 19
        Me.Label20.Text = "现住址"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label18.Location = New System.Drawing.Point(606, 73)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(23, 12)
        Me.Label18.TabIndex = 23
        Me.Label18.Text = "MSN"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label16.Location = New System.Drawing.Point(600, 98)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(35, 12)
        Me.Label16.TabIndex = 23
        Me.Label16.Text = "EMail"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label21.Location = New System.Drawing.Point(396, 122)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(53, 12)
        Me.Label21.TabIndex = 7
        Me.Label21.Text = "直属部门"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtBigDept
        '
        Me.txtBigDept.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBigDept.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtBigDept.Location = New System.Drawing.Point(452, 120)
        Me.txtBigDept.Name = "txtBigDept"
        Me.txtBigDept.Size = New System.Drawing.Size(101, 21)
        Me.txtBigDept.TabIndex = 12
        '
        'cboBigDept
        '
        Me.cboBigDept.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBigDept.Items.AddRange(New Object() {"示例公司"})
        Me.cboBigDept.Location = New System.Drawing.Point(452, 120)
        Me.cboBigDept.Name = "cboBigDept"
        Me.cboBigDept.Size = New System.Drawing.Size(116, 20)
        Me.cboBigDept.TabIndex = 24
        Me.cboBigDept.TabStop = False
        '
        'CboDuty
        '
        Me.CboDuty.Location = New System.Drawing.Point(508, 191)
        Me.CboDuty.Name = "CboDuty"
        Me.CboDuty.Size = New System.Drawing.Size(131, 20)
        Me.CboDuty.TabIndex = 27
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label14.Location = New System.Drawing.Point(479, 195)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(29, 12)
        Me.Label14.TabIndex = 19
        Me.Label14.Text = "职务"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkWorked
        '
        Me.chkWorked.Location = New System.Drawing.Point(480, 550)
        Me.chkWorked.Name = "chkWorked"
        Me.chkWorked.Size = New System.Drawing.Size(99, 20)
        Me.chkWorked.TabIndex = 8
        Me.chkWorked.Text = "离 职 时 间"
        '
        'cmdSave
        '
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSave.Location = New System.Drawing.Point(687, 500)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(78, 29)
        Me.cmdSave.TabIndex = 20
        Me.cmdSave.Text = "保存(&S)"
        '
        'cmdClose
        '
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdClose.Location = New System.Drawing.Point(687, 537)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(78, 29)
        Me.cmdClose.TabIndex = 21
        Me.cmdClose.Text = "关闭(&C)"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label25)
        Me.GroupBox4.Controls.Add(Me.txtDot)
        Me.GroupBox4.Controls.Add(Me.Label24)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.txtSalary)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox4.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(479, 411)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(286, 44)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "工资定义"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label25.Location = New System.Drawing.Point(264, 21)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(17, 12)
        Me.Label25.TabIndex = 18
        Me.Label25.Text = "点"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDot
        '
        Me.txtDot.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDot.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtDot.Location = New System.Drawing.Point(195, 16)
        Me.txtDot.Name = "txtDot"
        Me.txtDot.Size = New System.Drawing.Size(69, 21)
        Me.txtDot.TabIndex = 17
        Me.txtDot.TabStop = False
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label24.Location = New System.Drawing.Point(131, 20)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(65, 12)
        Me.Label24.TabIndex = 16
        Me.Label24.Text = "基本工作量"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label7.Location = New System.Drawing.Point(103, 21)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(17, 12)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "元"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSalary
        '
        Me.txtSalary.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSalary.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtSalary.Location = New System.Drawing.Point(34, 17)
        Me.txtSalary.Name = "txtSalary"
        Me.txtSalary.Size = New System.Drawing.Size(69, 21)
        Me.txtSalary.TabIndex = 13
        Me.txtSalary.TabStop = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label8.Location = New System.Drawing.Point(5, 20)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(29, 12)
        Me.Label8.TabIndex = 13
        Me.Label8.Text = "工资"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtResume
        '
        Me.txtResume.Location = New System.Drawing.Point(1, 172)
        Me.txtResume.Multiline = True
        Me.txtResume.Name = "txtResume"
        Me.txtResume.Size = New System.Drawing.Size(469, 238)
        Me.txtResume.TabIndex = 13
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label11.Location = New System.Drawing.Point(13, 156)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(53, 12)
        Me.Label11.TabIndex = 30
        Me.Label11.Text = "个人简历"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label12.Location = New System.Drawing.Point(479, 221)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(53, 12)
        Me.Label12.TabIndex = 30
        Me.Label12.Text = "家庭情况"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPhome
        '
        Me.txtPhome.Location = New System.Drawing.Point(480, 236)
        Me.txtPhome.Multiline = True
        Me.txtPhome.Name = "txtPhome"
        Me.txtPhome.Size = New System.Drawing.Size(282, 174)
        Me.txtPhome.TabIndex = 14
        '
        'dtpLeave
        '
        Me.dtpLeave.Location = New System.Drawing.Point(572, 552)
        Me.dtpLeave.Name = "dtpLeave"
        Me.dtpLeave.Size = New System.Drawing.Size(107, 21)
        Me.dtpLeave.TabIndex = 15
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label15.Location = New System.Drawing.Point(493, 460)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(53, 12)
        Me.Label15.TabIndex = 31
        Me.Label15.Text = "到岗时间"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtpCStart
        '
        Me.dtpCStart.Location = New System.Drawing.Point(572, 458)
        Me.dtpCStart.Name = "dtpCStart"
        Me.dtpCStart.Size = New System.Drawing.Size(107, 21)
        Me.dtpCStart.TabIndex = 16
        '
        'dtpCEnd
        '
        Me.dtpCEnd.Enabled = False
        Me.dtpCEnd.Location = New System.Drawing.Point(572, 504)
        Me.dtpCEnd.Name = "dtpCEnd"
        Me.dtpCEnd.Size = New System.Drawing.Size(107, 21)
        Me.dtpCEnd.TabIndex = 17
        '
        'dtpHealthCard
        '
        Me.dtpHealthCard.Enabled = False
        Me.dtpHealthCard.Location = New System.Drawing.Point(572, 528)
        Me.dtpHealthCard.Name = "dtpHealthCard"
        Me.dtpHealthCard.Size = New System.Drawing.Size(107, 21)
        Me.dtpHealthCard.TabIndex = 19
        '
        'chkHealth
        '
        Me.chkHealth.Location = New System.Drawing.Point(480, 529)
        Me.chkHealth.Name = "chkHealth"
        Me.chkHealth.Size = New System.Drawing.Size(99, 19)
        Me.chkHealth.TabIndex = 18
        Me.chkHealth.Text = "健康证有效期"
        '
        'chkCEnd
        '
        Me.chkCEnd.Location = New System.Drawing.Point(480, 505)
        Me.chkCEnd.Name = "chkCEnd"
        Me.chkCEnd.Size = New System.Drawing.Size(98, 19)
        Me.chkCEnd.TabIndex = 32
        Me.chkCEnd.Text = "合同到期时间"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cboProduce)
        Me.GroupBox2.Controls.Add(Me.lstProduce)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox2.Location = New System.Drawing.Point(275, 411)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(197, 163)
        Me.GroupBox2.TabIndex = 33
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "工序"
        '
        'cboProduce
        '
        Me.cboProduce.Location = New System.Drawing.Point(3, 141)
        Me.cboProduce.Name = "cboProduce"
        Me.cboProduce.Size = New System.Drawing.Size(190, 20)
        Me.cboProduce.TabIndex = 0
        '
        'lstProduce
        '
        Me.lstProduce.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstProduce.ItemHeight = 12
        Me.lstProduce.Location = New System.Drawing.Point(2, 14)
        Me.lstProduce.Name = "lstProduce"
        Me.lstProduce.Size = New System.Drawing.Size(191, 122)
        Me.lstProduce.TabIndex = 68
        Me.tlpMsg.SetToolTip(Me.lstProduce, "点击右键删除")
        '
        'lstAllPro
        '
        Me.lstAllPro.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstAllPro.ItemHeight = 12
        Me.lstAllPro.Location = New System.Drawing.Point(4, 14)
        Me.lstAllPro.Name = "lstAllPro"
        Me.lstAllPro.Size = New System.Drawing.Size(120, 122)
        Me.lstAllPro.TabIndex = 68
        Me.tlpMsg.SetToolTip(Me.lstAllPro, "点击右键删除")
        Me.lstAllPro.Visible = False
        '
        'lstPartPro
        '
        Me.lstPartPro.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstPartPro.ItemHeight = 12
        Me.lstPartPro.Location = New System.Drawing.Point(4, 14)
        Me.lstPartPro.Name = "lstPartPro"
        Me.lstPartPro.Size = New System.Drawing.Size(124, 146)
        Me.lstPartPro.TabIndex = 68
        Me.tlpMsg.SetToolTip(Me.lstPartPro, "点击右键删除")
        '
        'LstDuty
        '
        Me.LstDuty.ItemHeight = 12
        Me.LstDuty.Location = New System.Drawing.Point(641, 166)
        Me.LstDuty.Name = "LstDuty"
        Me.LstDuty.Size = New System.Drawing.Size(120, 64)
        Me.LstDuty.TabIndex = 39
        Me.tlpMsg.SetToolTip(Me.LstDuty, "鼠标右键删除。")
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label22.Location = New System.Drawing.Point(493, 483)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(77, 12)
        Me.Label22.TabIndex = 31
        Me.Label22.Text = "试用期到期日"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtpStart
        '
        Me.dtpStart.Location = New System.Drawing.Point(572, 481)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(107, 21)
        Me.dtpStart.TabIndex = 16
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboProKind)
        Me.GroupBox1.Controls.Add(Me.lstAllPro)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(3, 412)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(128, 163)
        Me.GroupBox1.TabIndex = 33
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "全部产品"
        Me.GroupBox1.Visible = False
        '
        'cboProKind
        '
        Me.cboProKind.Location = New System.Drawing.Point(3, 141)
        Me.cboProKind.Name = "cboProKind"
        Me.cboProKind.Size = New System.Drawing.Size(121, 20)
        Me.cboProKind.TabIndex = 0
        Me.cboProKind.Visible = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.lstPartPro)
        Me.GroupBox5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox5.Location = New System.Drawing.Point(155, 411)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(132, 163)
        Me.GroupBox5.TabIndex = 33
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "可做产品"
        Me.GroupBox5.Visible = False
        '
        'cmdAdd
        '
        Me.cmdAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdAdd.Location = New System.Drawing.Point(130, 454)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(25, 26)
        Me.cmdAdd.TabIndex = 35
        Me.cmdAdd.Text = ">>"
        Me.cmdAdd.Visible = False
        '
        'cmdDel
        '
        Me.cmdDel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdDel.Location = New System.Drawing.Point(131, 502)
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.Size = New System.Drawing.Size(25, 26)
        Me.cmdDel.TabIndex = 37
        Me.cmdDel.Text = "<< "
        Me.cmdDel.Visible = False
        '
        'cmdDelAll
        '
        Me.cmdDelAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdDelAll.Location = New System.Drawing.Point(131, 531)
        Me.cmdDelAll.Name = "cmdDelAll"
        Me.cmdDelAll.Size = New System.Drawing.Size(25, 26)
        Me.cmdDelAll.TabIndex = 36
        Me.cmdDelAll.Text = "|<"
        Me.cmdDelAll.Visible = False
        '
        'cmdAddAll
        '
        Me.cmdAddAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdAddAll.Location = New System.Drawing.Point(130, 425)
        Me.cmdAddAll.Name = "cmdAddAll"
        Me.cmdAddAll.Size = New System.Drawing.Size(25, 26)
        Me.cmdAddAll.TabIndex = 34
        Me.cmdAddAll.Text = ">|"
        Me.cmdAddAll.Visible = False
        '
        'cmdCopyProduct
        '
        Me.cmdCopyProduct.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCopyProduct.Location = New System.Drawing.Point(288, 432)
        Me.cmdCopyProduct.Name = "cmdCopyProduct"
        Me.cmdCopyProduct.Size = New System.Drawing.Size(76, 48)
        Me.cmdCopyProduct.TabIndex = 38
        Me.cmdCopyProduct.Text = "复制当前可做产品到…(&P)"
        Me.cmdCopyProduct.Visible = False
        '
        'cmdCopyProcedure
        '
        Me.cmdCopyProcedure.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCopyProcedure.Location = New System.Drawing.Point(288, 491)
        Me.cmdCopyProcedure.Name = "cmdCopyProcedure"
        Me.cmdCopyProcedure.Size = New System.Drawing.Size(76, 48)
        Me.cmdCopyProcedure.TabIndex = 38
        Me.cmdCopyProcedure.Text = "复制当前可做工序到…(&D)"
        Me.cmdCopyProcedure.Visible = False
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label23.Location = New System.Drawing.Point(479, 169)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(29, 12)
        Me.Label23.TabIndex = 14
        Me.Label23.Text = "工种"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboWorkKind
        '
        Me.cboWorkKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWorkKind.Location = New System.Drawing.Point(508, 166)
        Me.cboWorkKind.Name = "cboWorkKind"
        Me.cboWorkKind.Size = New System.Drawing.Size(131, 20)
        Me.cboWorkKind.TabIndex = 28
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.chkDown)
        Me.GroupBox6.Controls.Add(Me.chkUp)
        Me.GroupBox6.Location = New System.Drawing.Point(175, 411)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(100, 163)
        Me.GroupBox6.TabIndex = 40
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "员工可做订单"
        '
        'chkDown
        '
        Me.chkDown.AutoSize = True
        Me.chkDown.Checked = True
        Me.chkDown.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDown.Location = New System.Drawing.Point(20, 53)
        Me.chkDown.Name = "chkDown"
        Me.chkDown.Size = New System.Drawing.Size(48, 16)
        Me.chkDown.TabIndex = 1
        Me.chkDown.Text = "下颌"
        Me.chkDown.UseVisualStyleBackColor = True
        '
        'chkUp
        '
        Me.chkUp.AutoSize = True
        Me.chkUp.Checked = True
        Me.chkUp.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUp.Location = New System.Drawing.Point(20, 26)
        Me.chkUp.Name = "chkUp"
        Me.chkUp.Size = New System.Drawing.Size(48, 16)
        Me.chkUp.TabIndex = 0
        Me.chkUp.Text = "上颌"
        Me.chkUp.UseVisualStyleBackColor = True
        '
        'frmEmploy
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(767, 578)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.cboWorkKind)
        Me.Controls.Add(Me.LstDuty)
        Me.Controls.Add(Me.cmdCopyProduct)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.cmdDel)
        Me.Controls.Add(Me.cmdDelAll)
        Me.Controls.Add(Me.cmdAddAll)
        Me.Controls.Add(Me.grpRecord)
        Me.Controls.Add(Me.dtpLeave)
        Me.Controls.Add(Me.txtPhome)
        Me.Controls.Add(Me.txtResume)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.dtpCStart)
        Me.Controls.Add(Me.dtpCEnd)
        Me.Controls.Add(Me.dtpHealthCard)
        Me.Controls.Add(Me.dtpStart)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.cmdCopyProcedure)
        Me.Controls.Add(Me.chkHealth)
        Me.Controls.Add(Me.chkCEnd)
        Me.Controls.Add(Me.chkWorked)
        Me.Controls.Add(Me.CboDuty)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmEmploy"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "员工信息录入"
        Me.grpRecord.ResumeLayout(False)
        Me.grpRecord.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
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
    Friend WithEvents grpRecord As System.Windows.Forms.GroupBox
    Friend WithEvents cboELevel As System.Windows.Forms.ComboBox
    Friend WithEvents txtIDCard As System.Windows.Forms.TextBox
    Friend WithEvents txtSchool As System.Windows.Forms.TextBox
    Friend WithEvents txtTel As System.Windows.Forms.TextBox
    Friend WithEvents lblItem01 As System.Windows.Forms.Label
    Friend WithEvents lblItem03 As System.Windows.Forms.Label
    Friend WithEvents lblItem04 As System.Windows.Forms.Label
    Friend WithEvents lblItem05 As System.Windows.Forms.Label
    Friend WithEvents lblItem07 As System.Windows.Forms.Label
    Friend WithEvents lblItem08 As System.Windows.Forms.Label
    Friend WithEvents lblItem09 As System.Windows.Forms.Label
    Friend WithEvents dtpBirth As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtRemark As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtDept As System.Windows.Forms.TextBox
    Friend WithEvents cboDept As System.Windows.Forms.ComboBox
    Friend WithEvents txtOtherName As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtHomePhone As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtEMail As System.Windows.Forms.TextBox
    Friend WithEvents txtQQ As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtMSN As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtNowAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtBigDept As System.Windows.Forms.TextBox
    Friend WithEvents cboBigDept As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents chkWorked As System.Windows.Forms.CheckBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtDot As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtSalary As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtResume As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtPhome As System.Windows.Forms.TextBox
    Friend WithEvents dtpLeave As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents dtpCStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpCEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpHealthCard As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkHealth As System.Windows.Forms.CheckBox
    Friend WithEvents chkCEnd As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cboProduce As System.Windows.Forms.ComboBox
    Friend WithEvents lstProduce As System.Windows.Forms.ListBox
    Friend WithEvents tlpMsg As System.Windows.Forms.ToolTip
    Friend WithEvents lstAllPro As System.Windows.Forms.ListBox
    Friend WithEvents lstPartPro As System.Windows.Forms.ListBox
    Friend WithEvents LstDuty As System.Windows.Forms.ListBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cboProKind As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdDel As System.Windows.Forms.Button
    Friend WithEvents cmdDelAll As System.Windows.Forms.Button
    Friend WithEvents cmdAddAll As System.Windows.Forms.Button
    Friend WithEvents cmdCopyProduct As System.Windows.Forms.Button
    Friend WithEvents cmdCopyProcedure As System.Windows.Forms.Button
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents cboWorkKind As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents chkDown As System.Windows.Forms.CheckBox
    Friend WithEvents chkUp As System.Windows.Forms.CheckBox
End Class
