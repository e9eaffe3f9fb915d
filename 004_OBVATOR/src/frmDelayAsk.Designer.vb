Partial Class frmDelayAsk
    Inherits System.Windows.Forms.Form

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDelayAsk))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.dgvFnoDetail = New DataGridViewEx.DgvEx
        Me.OldToothkind = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.OldColor = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.义齿 = New DataGridViewEx.DataGridViewComboEditBoxColumn
        Me.牙色 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.牙位 = New System.Windows.Forms.DataGridViewImageColumn
        Me.数量 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.IsDelete = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NewPos = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmniFDDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.dtpAcceptDate = New System.Windows.Forms.DateTimePicker
        Me.dtpDeliverDate = New System.Windows.Forms.DateTimePicker
        Me.txtRemark = New System.Windows.Forms.TextBox
        Me.txtDPhone = New System.Windows.Forms.TextBox
        Me.txtDTel = New System.Windows.Forms.TextBox
        Me.txtHTel = New System.Windows.Forms.TextBox
        Me.txtHName = New System.Windows.Forms.TextBox
        Me.txtDocRemark = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtFactureNo = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtBoxNo = New System.Windows.Forms.TextBox
        Me.txtPName = New System.Windows.Forms.TextBox
        Me.txtDName = New System.Windows.Forms.TextBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.chkConcessions = New System.Windows.Forms.CheckBox
        Me.btnAgain = New System.Windows.Forms.Button
        Me.btnPicture = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.dgvAskAnswer = New System.Windows.Forms.DataGridView
        Me.问题 = New DataGridViewEx.DataGridViewComboEditBoxColumn
        Me.回复 = New DataGridViewEx.DataGridViewComboEditBoxColumn
        Me.回复时间 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.回复方式 = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.QuesID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AnserID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.pnlGoto = New System.Windows.Forms.Panel
        Me.cboGotoProcedure = New System.Windows.Forms.ComboBox
        Me.cboGotoDept = New System.Windows.Forms.ComboBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnFinish = New System.Windows.Forms.Button
        Me.btnReseive = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.dgvProcedureDetail = New System.Windows.Forms.DataGridView
        Me.部门 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.工序 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.制作人 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.完成时间 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.内返 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.tvQuestion = New System.Windows.Forms.TreeView
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmniAddKind = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmniAddSecondKind = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmniModify = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmniDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiModifyKind = New System.Windows.Forms.ToolStripMenuItem
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.tvAnswer = New System.Windows.Forms.TreeView
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.DataGridViewComboBoxColumn1 = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.DataGridViewComboBoxColumn2 = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.pdocResult = New System.Drawing.Printing.PrintDocument
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgvFnoDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.dgvAskAnswer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.pnlGoto.SuspendLayout()
        CType(Me.dgvProcedureDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.dgvFnoDetail)
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Controls.Add(Me.Panel3)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(369, 609)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "订单信息"
        '
        'dgvFnoDetail
        '
        Me.dgvFnoDetail.AllowUserToResizeRows = False
        Me.dgvFnoDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFnoDetail.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.OldToothkind, Me.OldColor, Me.义齿, Me.牙色, Me.牙位, Me.数量, Me.IsDelete, Me.NewPos})
        Me.dgvFnoDetail.ContextMenuStrip = Me.ContextMenuStrip2
        Me.dgvFnoDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvFnoDetail.Location = New System.Drawing.Point(3, 230)
        Me.dgvFnoDetail.Name = "dgvFnoDetail"
        Me.dgvFnoDetail.RowHeadersVisible = False
        Me.dgvFnoDetail.RowTemplate.Height = 23
        Me.dgvFnoDetail.Size = New System.Drawing.Size(363, 320)
        Me.dgvFnoDetail.TabIndex = 21
        '
        'OldToothkind
        '
        Me.OldToothkind.HeaderText = "OldToothkind"
        Me.OldToothkind.Name = "OldToothkind"
        Me.OldToothkind.Visible = False
        '
        'OldColor
        '
        Me.OldColor.HeaderText = "OldColor"
        Me.OldColor.Name = "OldColor"
        Me.OldColor.Visible = False
        '
        '义齿
        '
        Me.义齿.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.义齿.HeaderText = "义齿"
        Me.义齿.Name = "义齿"
        Me.义齿.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.义齿.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.义齿.Width = 130
        '
        '牙色
        '
        Me.牙色.HeaderText = "牙色"
        Me.牙色.Name = "牙色"
        Me.牙色.Width = 40
        '
        '牙位
        '
        Me.牙位.HeaderText = "牙位"
        Me.牙位.Name = "牙位"
        Me.牙位.ReadOnly = True
        Me.牙位.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.牙位.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.牙位.Width = 150
        '
        '数量
        '
        Me.数量.HeaderText = "数量"
        Me.数量.Name = "数量"
        Me.数量.ReadOnly = True
        Me.数量.Width = 40
        '
        'IsDelete
        '
        Me.IsDelete.HeaderText = "IsDelete"
        Me.IsDelete.Name = "IsDelete"
        Me.IsDelete.Visible = False
        '
        'NewPos
        '
        Me.NewPos.HeaderText = "NewPos"
        Me.NewPos.Name = "NewPos"
        Me.NewPos.Visible = False
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmniFDDelete})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(118, 26)
        '
        'tsmniFDDelete
        '
        Me.tsmniFDDelete.Name = "tsmniFDDelete"
        Me.tsmniFDDelete.Size = New System.Drawing.Size(117, 22)
        Me.tsmniFDDelete.Text = "删除(&D)"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.dtpAcceptDate)
        Me.Panel1.Controls.Add(Me.dtpDeliverDate)
        Me.Panel1.Controls.Add(Me.txtRemark)
        Me.Panel1.Controls.Add(Me.txtDPhone)
        Me.Panel1.Controls.Add(Me.txtDTel)
        Me.Panel1.Controls.Add(Me.txtHTel)
        Me.Panel1.Controls.Add(Me.txtHName)
        Me.Panel1.Controls.Add(Me.txtDocRemark)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtFactureNo)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.txtBoxNo)
        Me.Panel1.Controls.Add(Me.txtPName)
        Me.Panel1.Controls.Add(Me.txtDName)
        Me.Panel1.Controls.Add(Me.GroupBox4)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(3, 17)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(363, 213)
        Me.Panel1.TabIndex = 16
        '
        'dtpAcceptDate
        '
        Me.dtpAcceptDate.CustomFormat = "yyyy-MM-dd HH:mm"
        Me.dtpAcceptDate.Enabled = False
        Me.dtpAcceptDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpAcceptDate.Location = New System.Drawing.Point(238, 114)
        Me.dtpAcceptDate.Name = "dtpAcceptDate"
        Me.dtpAcceptDate.Size = New System.Drawing.Size(123, 21)
        Me.dtpAcceptDate.TabIndex = 26
        '
        'dtpDeliverDate
        '
        Me.dtpDeliverDate.CustomFormat = "yyyy-MM-dd HH:mm"
        Me.dtpDeliverDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDeliverDate.Location = New System.Drawing.Point(58, 114)
        Me.dtpDeliverDate.Name = "dtpDeliverDate"
        Me.dtpDeliverDate.Size = New System.Drawing.Size(123, 21)
        Me.dtpDeliverDate.TabIndex = 25
        '
        'txtRemark
        '
        Me.txtRemark.BackColor = System.Drawing.SystemColors.Window
        Me.txtRemark.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRemark.Location = New System.Drawing.Point(58, 140)
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.Size = New System.Drawing.Size(300, 21)
        Me.txtRemark.TabIndex = 24
        '
        'txtDPhone
        '
        Me.txtDPhone.BackColor = System.Drawing.SystemColors.Window
        Me.txtDPhone.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDPhone.Location = New System.Drawing.Point(58, 88)
        Me.txtDPhone.Name = "txtDPhone"
        Me.txtDPhone.Size = New System.Drawing.Size(123, 21)
        Me.txtDPhone.TabIndex = 21
        '
        'txtDTel
        '
        Me.txtDTel.BackColor = System.Drawing.SystemColors.Window
        Me.txtDTel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDTel.Location = New System.Drawing.Point(238, 62)
        Me.txtDTel.Name = "txtDTel"
        Me.txtDTel.Size = New System.Drawing.Size(120, 21)
        Me.txtDTel.TabIndex = 19
        '
        'txtHTel
        '
        Me.txtHTel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHTel.Location = New System.Drawing.Point(238, 36)
        Me.txtHTel.Name = "txtHTel"
        Me.txtHTel.Size = New System.Drawing.Size(120, 21)
        Me.txtHTel.TabIndex = 17
        '
        'txtHName
        '
        Me.txtHName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHName.Location = New System.Drawing.Point(58, 36)
        Me.txtHName.Name = "txtHName"
        Me.txtHName.ReadOnly = True
        Me.txtHName.Size = New System.Drawing.Size(123, 21)
        Me.txtHName.TabIndex = 5
        '
        'txtDocRemark
        '
        Me.txtDocRemark.BackColor = System.Drawing.SystemColors.Window
        Me.txtDocRemark.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDocRemark.Location = New System.Drawing.Point(58, 166)
        Me.txtDocRemark.Multiline = True
        Me.txtDocRemark.Name = "txtDocRemark"
        Me.txtDocRemark.Size = New System.Drawing.Size(300, 41)
        Me.txtDocRemark.TabIndex = 15
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "订单号"
        '
        'txtFactureNo
        '
        Me.txtFactureNo.Location = New System.Drawing.Point(58, 4)
        Me.txtFactureNo.Name = "txtFactureNo"
        Me.txtFactureNo.Size = New System.Drawing.Size(123, 21)
        Me.txtFactureNo.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(204, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "盒号"
        '
        'txtBoxNo
        '
        Me.txtBoxNo.Location = New System.Drawing.Point(238, 2)
        Me.txtBoxNo.Name = "txtBoxNo"
        Me.txtBoxNo.Size = New System.Drawing.Size(120, 21)
        Me.txtBoxNo.TabIndex = 3
        '
        'txtPName
        '
        Me.txtPName.BackColor = System.Drawing.SystemColors.Window
        Me.txtPName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPName.Location = New System.Drawing.Point(238, 88)
        Me.txtPName.Name = "txtPName"
        Me.txtPName.Size = New System.Drawing.Size(120, 21)
        Me.txtPName.TabIndex = 9
        '
        'txtDName
        '
        Me.txtDName.BackColor = System.Drawing.SystemColors.Window
        Me.txtDName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDName.Location = New System.Drawing.Point(58, 62)
        Me.txtDName.Name = "txtDName"
        Me.txtDName.Size = New System.Drawing.Size(123, 21)
        Me.txtDName.TabIndex = 7
        '
        'GroupBox4
        '
        Me.GroupBox4.Location = New System.Drawing.Point(0, 22)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(366, 10)
        Me.GroupBox4.TabIndex = 22
        Me.GroupBox4.TabStop = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(3, 148)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(29, 12)
        Me.Label12.TabIndex = 23
        Me.Label12.Text = "备注"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(3, 92)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(53, 12)
        Me.Label11.TabIndex = 20
        Me.Label11.Text = "医生电话"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(3, 176)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(53, 12)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "医生习惯"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(3, 120)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(41, 12)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "预交货"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 36)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "医院"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 64)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 12)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "医生"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(185, 64)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(53, 12)
        Me.Label10.TabIndex = 18
        Me.Label10.Text = "医生手机"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(185, 37)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(53, 12)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "医院电话"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(185, 118)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 12)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "收模时间"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(209, 91)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 12)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "患者"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.CheckBox1)
        Me.Panel3.Controls.Add(Me.chkConcessions)
        Me.Panel3.Controls.Add(Me.btnAgain)
        Me.Panel3.Controls.Add(Me.btnPicture)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(3, 550)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(363, 56)
        Me.Panel3.TabIndex = 20
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.CheckBox1.Location = New System.Drawing.Point(197, 22)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(68, 18)
        Me.CheckBox1.TabIndex = 19
        Me.CheckBox1.Text = "退模型"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'chkConcessions
        '
        Me.chkConcessions.AutoSize = True
        Me.chkConcessions.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.chkConcessions.Location = New System.Drawing.Point(276, 22)
        Me.chkConcessions.Name = "chkConcessions"
        Me.chkConcessions.Size = New System.Drawing.Size(82, 18)
        Me.chkConcessions.TabIndex = 19
        Me.chkConcessions.Text = "让步接收"
        Me.chkConcessions.UseVisualStyleBackColor = True
        '
        'btnAgain
        '
        Me.btnAgain.Location = New System.Drawing.Point(91, 3)
        Me.btnAgain.Name = "btnAgain"
        Me.btnAgain.Size = New System.Drawing.Size(82, 53)
        Me.btnAgain.TabIndex = 18
        Me.btnAgain.Text = "重新取模(&A)"
        Me.btnAgain.UseVisualStyleBackColor = True
        '
        'btnPicture
        '
        Me.btnPicture.Location = New System.Drawing.Point(3, 3)
        Me.btnPicture.Name = "btnPicture"
        Me.btnPicture.Size = New System.Drawing.Size(82, 53)
        Me.btnPicture.TabIndex = 18
        Me.btnPicture.Text = "订单照片(&P)"
        Me.btnPicture.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.dgvAskAnswer)
        Me.GroupBox2.Controls.Add(Me.Panel2)
        Me.GroupBox2.Controls.Add(Me.dgvProcedureDetail)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(369, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(457, 609)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "流程与问题"
        '
        'dgvAskAnswer
        '
        Me.dgvAskAnswer.AllowUserToResizeRows = False
        Me.dgvAskAnswer.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAskAnswer.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.问题, Me.回复, Me.回复时间, Me.回复方式, Me.QuesID, Me.AnserID, Me.ID})
        Me.dgvAskAnswer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvAskAnswer.Location = New System.Drawing.Point(3, 230)
        Me.dgvAskAnswer.Name = "dgvAskAnswer"
        Me.dgvAskAnswer.RowHeadersVisible = False
        Me.dgvAskAnswer.RowTemplate.Height = 23
        Me.dgvAskAnswer.Size = New System.Drawing.Size(451, 311)
        Me.dgvAskAnswer.TabIndex = 27
        '
        '问题
        '
        Me.问题.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.问题.HeaderText = "问题"
        Me.问题.Name = "问题"
        Me.问题.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.问题.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.问题.Width = 112
        '
        '回复
        '
        Me.回复.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.回复.HeaderText = "回复"
        Me.回复.Name = "回复"
        Me.回复.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.回复.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.回复.Width = 112
        '
        '回复时间
        '
        Me.回复时间.HeaderText = "回复时间"
        Me.回复时间.Name = "回复时间"
        Me.回复时间.Width = 112
        '
        '回复方式
        '
        Me.回复方式.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.回复方式.HeaderText = "回复方式"
        Me.回复方式.Items.AddRange(New Object() {"电话", "业务员", "网络"})
        Me.回复方式.Name = "回复方式"
        Me.回复方式.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.回复方式.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.回复方式.Width = 112
        '
        'QuesID
        '
        Me.QuesID.HeaderText = "QuesID"
        Me.QuesID.Name = "QuesID"
        Me.QuesID.Visible = False
        '
        'AnserID
        '
        Me.AnserID.HeaderText = "AnserID"
        Me.AnserID.Name = "AnserID"
        Me.AnserID.Visible = False
        '
        'ID
        '
        Me.ID.HeaderText = "ID"
        Me.ID.Name = "ID"
        Me.ID.Visible = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label16)
        Me.Panel2.Controls.Add(Me.Label15)
        Me.Panel2.Controls.Add(Me.pnlGoto)
        Me.Panel2.Controls.Add(Me.btnClose)
        Me.Panel2.Controls.Add(Me.btnFinish)
        Me.Panel2.Controls.Add(Me.btnReseive)
        Me.Panel2.Controls.Add(Me.btnPrint)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(3, 541)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(451, 65)
        Me.Panel2.TabIndex = 28
        '
        'Label16
        '
        Me.Label16.ForeColor = System.Drawing.Color.Red
        Me.Label16.Location = New System.Drawing.Point(192, 21)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(93, 37)
        Me.Label16.TabIndex = 22
        Me.Label16.Text = "注意：选择去向会减掉最后一次去向的工作量"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.LightGreen
        Me.Label15.Location = New System.Drawing.Point(215, 4)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(53, 12)
        Me.Label15.TabIndex = 21
        Me.Label15.Text = "当前待问"
        '
        'pnlGoto
        '
        Me.pnlGoto.Controls.Add(Me.cboGotoProcedure)
        Me.pnlGoto.Controls.Add(Me.cboGotoDept)
        Me.pnlGoto.Controls.Add(Me.Label14)
        Me.pnlGoto.Controls.Add(Me.Label13)
        Me.pnlGoto.Location = New System.Drawing.Point(3, 3)
        Me.pnlGoto.Name = "pnlGoto"
        Me.pnlGoto.Size = New System.Drawing.Size(189, 53)
        Me.pnlGoto.TabIndex = 20
        '
        'cboGotoProcedure
        '
        Me.cboGotoProcedure.FormattingEnabled = True
        Me.cboGotoProcedure.Location = New System.Drawing.Point(62, 29)
        Me.cboGotoProcedure.Name = "cboGotoProcedure"
        Me.cboGotoProcedure.Size = New System.Drawing.Size(121, 20)
        Me.cboGotoProcedure.TabIndex = 5
        '
        'cboGotoDept
        '
        Me.cboGotoDept.FormattingEnabled = True
        Me.cboGotoDept.Location = New System.Drawing.Point(62, 5)
        Me.cboGotoDept.Name = "cboGotoDept"
        Me.cboGotoDept.Size = New System.Drawing.Size(121, 20)
        Me.cboGotoDept.TabIndex = 4
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(3, 33)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(65, 12)
        Me.Label14.TabIndex = 7
        Me.Label14.Text = "去向工序："
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(3, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(65, 12)
        Me.Label13.TabIndex = 6
        Me.Label13.Text = "去向部门："
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(367, 31)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(81, 23)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "关闭(&C)"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnFinish
        '
        Me.btnFinish.Location = New System.Drawing.Point(367, 5)
        Me.btnFinish.Name = "btnFinish"
        Me.btnFinish.Size = New System.Drawing.Size(81, 25)
        Me.btnFinish.TabIndex = 2
        Me.btnFinish.Text = "完成(&F)"
        Me.btnFinish.UseVisualStyleBackColor = True
        '
        'btnReseive
        '
        Me.btnReseive.Location = New System.Drawing.Point(284, 5)
        Me.btnReseive.Name = "btnReseive"
        Me.btnReseive.Size = New System.Drawing.Size(81, 25)
        Me.btnReseive.TabIndex = 1
        Me.btnReseive.Text = "待问(&R)"
        Me.btnReseive.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(284, 31)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(81, 23)
        Me.btnPrint.TabIndex = 0
        Me.btnPrint.Text = "打印(&O)"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'dgvProcedureDetail
        '
        Me.dgvProcedureDetail.AllowUserToResizeRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvProcedureDetail.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvProcedureDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvProcedureDetail.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.部门, Me.工序, Me.制作人, Me.完成时间, Me.内返})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvProcedureDetail.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvProcedureDetail.Dock = System.Windows.Forms.DockStyle.Top
        Me.dgvProcedureDetail.Location = New System.Drawing.Point(3, 17)
        Me.dgvProcedureDetail.MultiSelect = False
        Me.dgvProcedureDetail.Name = "dgvProcedureDetail"
        Me.dgvProcedureDetail.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvProcedureDetail.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvProcedureDetail.RowHeadersVisible = False
        Me.dgvProcedureDetail.RowTemplate.Height = 23
        Me.dgvProcedureDetail.RowTemplate.ReadOnly = True
        Me.dgvProcedureDetail.Size = New System.Drawing.Size(451, 213)
        Me.dgvProcedureDetail.TabIndex = 26
        '
        '部门
        '
        Me.部门.FillWeight = 47.23464!
        Me.部门.HeaderText = "部门"
        Me.部门.Name = "部门"
        Me.部门.ReadOnly = True
        Me.部门.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.部门.Width = 80
        '
        '工序
        '
        Me.工序.FillWeight = 47.23464!
        Me.工序.HeaderText = "工序"
        Me.工序.Name = "工序"
        Me.工序.ReadOnly = True
        Me.工序.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.工序.Width = 130
        '
        '制作人
        '
        Me.制作人.FillWeight = 47.23464!
        Me.制作人.HeaderText = "制作人"
        Me.制作人.Name = "制作人"
        Me.制作人.ReadOnly = True
        Me.制作人.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.制作人.Width = 60
        '
        '完成时间
        '
        Me.完成时间.FillWeight = 231.3925!
        Me.完成时间.HeaderText = "完成时间"
        Me.完成时间.Name = "完成时间"
        Me.完成时间.ReadOnly = True
        Me.完成时间.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.完成时间.Width = 130
        '
        '内返
        '
        Me.内返.FillWeight = 126.9036!
        Me.内返.HeaderText = "内返"
        Me.内返.Name = "内返"
        Me.内返.ReadOnly = True
        Me.内返.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.内返.Width = 45
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(3, 17)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(170, 589)
        Me.TabControl1.TabIndex = 2
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.tvQuestion)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(162, 563)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "问题"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'tvQuestion
        '
        Me.tvQuestion.AllowDrop = True
        Me.tvQuestion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tvQuestion.ContextMenuStrip = Me.ContextMenuStrip1
        Me.tvQuestion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvQuestion.Location = New System.Drawing.Point(3, 3)
        Me.tvQuestion.Name = "tvQuestion"
        Me.tvQuestion.Size = New System.Drawing.Size(156, 557)
        Me.tvQuestion.TabIndex = 0
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmniAddKind, Me.tsmniAddSecondKind, Me.tsmniModify, Me.tsmniDelete, Me.tsmiModifyKind})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(165, 136)
        '
        'tsmniAddKind
        '
        Me.tsmniAddKind.Name = "tsmniAddKind"
        Me.tsmniAddKind.Size = New System.Drawing.Size(164, 22)
        Me.tsmniAddKind.Text = "增加大类(&A)"
        '
        'tsmniAddSecondKind
        '
        Me.tsmniAddSecondKind.Name = "tsmniAddSecondKind"
        Me.tsmniAddSecondKind.Size = New System.Drawing.Size(164, 22)
        Me.tsmniAddSecondKind.Text = "增加结点(&N)"
        '
        'tsmniModify
        '
        Me.tsmniModify.Name = "tsmniModify"
        Me.tsmniModify.Size = New System.Drawing.Size(164, 22)
        Me.tsmniModify.Text = "修改(&M)"
        '
        'tsmniDelete
        '
        Me.tsmniDelete.Name = "tsmniDelete"
        Me.tsmniDelete.Size = New System.Drawing.Size(164, 22)
        Me.tsmniDelete.Text = "删除(&D)"
        '
        'tsmiModifyKind
        '
        Me.tsmiModifyKind.Name = "tsmiModifyKind"
        Me.tsmiModifyKind.Size = New System.Drawing.Size(164, 22)
        Me.tsmiModifyKind.Text = "修改所属大类(&K)"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.tvAnswer)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(162, 563)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "回答"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'tvAnswer
        '
        Me.tvAnswer.AllowDrop = True
        Me.tvAnswer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tvAnswer.ContextMenuStrip = Me.ContextMenuStrip1
        Me.tvAnswer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvAnswer.Location = New System.Drawing.Point(3, 3)
        Me.tvAnswer.Name = "tvAnswer"
        Me.tvAnswer.Size = New System.Drawing.Size(156, 557)
        Me.tvAnswer.TabIndex = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.TabControl1)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Right
        Me.GroupBox3.Location = New System.Drawing.Point(826, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(176, 609)
        Me.GroupBox3.TabIndex = 27
        Me.GroupBox3.TabStop = False
        '
        'DataGridViewComboBoxColumn1
        '
        Me.DataGridViewComboBoxColumn1.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.DataGridViewComboBoxColumn1.HeaderText = "义齿"
        Me.DataGridViewComboBoxColumn1.Name = "DataGridViewComboBoxColumn1"
        Me.DataGridViewComboBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewComboBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DataGridViewComboBoxColumn1.Width = 120
        '
        'DataGridViewComboBoxColumn2
        '
        Me.DataGridViewComboBoxColumn2.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.DataGridViewComboBoxColumn2.HeaderText = "回复方式"
        Me.DataGridViewComboBoxColumn2.Name = "DataGridViewComboBoxColumn2"
        Me.DataGridViewComboBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewComboBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DataGridViewComboBoxColumn2.Width = 80
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Document = Me.pdocResult
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'frmDelayAsk
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1002, 609)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Name = "frmDelayAsk"
        Me.Text = "延期待问"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.dgvFnoDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.dgvAskAnswer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.pnlGoto.ResumeLayout(False)
        Me.pnlGoto.PerformLayout()
        CType(Me.dgvProcedureDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
