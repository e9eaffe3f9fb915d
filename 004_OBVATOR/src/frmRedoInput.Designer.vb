Partial Class frmRedoInput
    Inherits System.Windows.Forms.Form

#Region " Windows 窗体设计器生成的代码 "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRedoInput))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtSendMan = New System.Windows.Forms.TextBox
        Me.dgvFnoDetail = New DataGridViewEx.DgvEx
        Me.义齿 = New DataGridViewEx.DataGridViewComboEditBoxColumn
        Me.牙色 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.牙位 = New System.Windows.Forms.DataGridViewImageColumn
        Me.数量 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ProductID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NewPos = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cmsDelete = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiRestore = New System.Windows.Forms.ToolStripMenuItem
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.txtCustomNum = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtRemark = New System.Windows.Forms.TextBox
        Me.txtOldAccept = New System.Windows.Forms.TextBox
        Me.txtAcceptDate = New System.Windows.Forms.TextBox
        Me.txtDeliverDate = New System.Windows.Forms.TextBox
        Me.txtHName = New System.Windows.Forms.TextBox
        Me.txtDocRemark = New System.Windows.Forms.TextBox
        Me.txtFactureNo = New System.Windows.Forms.TextBox
        Me.txtOldNo = New System.Windows.Forms.TextBox
        Me.txtPName = New System.Windows.Forms.TextBox
        Me.txtDName = New System.Windows.Forms.TextBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.dgvReson = New System.Windows.Forms.DataGridView
        Me.责任 = New DataGridViewEx.DataGridViewComboEditBoxColumn
        Me.部门_ = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.工序_ = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.责任人 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.返工原因 = New DataGridViewEx.DataGridViewComboEditBoxColumn
        Me.备注 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DeptID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ProcedureID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.EID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Kind = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ReasonID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtFirstAdvice = New System.Windows.Forms.TextBox
        Me.pnlCtrl = New System.Windows.Forms.Panel
        Me.rdbRedo = New System.Windows.Forms.RadioButton
        Me.rdbRepair = New System.Windows.Forms.RadioButton
        Me.chkIsOldtooth = New System.Windows.Forms.CheckBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel
        Me.Label13 = New System.Windows.Forms.Label
        Me.chkNoResponse = New System.Windows.Forms.CheckBox
        Me.chkWorkman = New System.Windows.Forms.CheckBox
        Me.chkDoctor = New System.Windows.Forms.CheckBox
        Me.chkSaleman = New System.Windows.Forms.CheckBox
        Me.txtclinicPay = New System.Windows.Forms.TextBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.dgvOldProcedure = New System.Windows.Forms.DataGridView
        Me.部门 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.工序 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.制作人 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.完成时间 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.内返 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.tvReason = New System.Windows.Forms.TreeView
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.lvPicLst = New System.Windows.Forms.ListView
        Me.imglst = New System.Windows.Forms.ImageList(Me.components)
        Me.pdocYDA = New System.Drawing.Printing.PrintDocument
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgvFnoDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsDelete.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.dgvReson, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.pnlCtrl.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.dgvOldProcedure, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtSendMan)
        Me.GroupBox1.Controls.Add(Me.dgvFnoDetail)
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(369, 560)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "订单信息"
        '
        'txtSendMan
        '
        Me.txtSendMan.Location = New System.Drawing.Point(241, 0)
        Me.txtSendMan.Name = "txtSendMan"
        Me.txtSendMan.Size = New System.Drawing.Size(61, 21)
        Me.txtSendMan.TabIndex = 22
        Me.txtSendMan.Visible = False
        '
        'dgvFnoDetail
        '
        Me.dgvFnoDetail.AllowUserToResizeRows = False
        Me.dgvFnoDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFnoDetail.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.义齿, Me.牙色, Me.牙位, Me.数量, Me.ProductID, Me.NewPos})
        Me.dgvFnoDetail.ContextMenuStrip = Me.cmsDelete
        Me.dgvFnoDetail.Location = New System.Drawing.Point(3, 259)
        Me.dgvFnoDetail.Name = "dgvFnoDetail"
        Me.dgvFnoDetail.RowHeadersVisible = False
        Me.dgvFnoDetail.RowTemplate.Height = 23
        Me.dgvFnoDetail.Size = New System.Drawing.Size(363, 298)
        Me.dgvFnoDetail.TabIndex = 21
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
        'ProductID
        '
        Me.ProductID.HeaderText = "ProductID"
        Me.ProductID.Name = "ProductID"
        Me.ProductID.Visible = False
        '
        'NewPos
        '
        Me.NewPos.HeaderText = "NewPos"
        Me.NewPos.Name = "NewPos"
        Me.NewPos.Visible = False
        '
        'cmsDelete
        '
        Me.cmsDelete.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiDelete, Me.tsmiRestore})
        Me.cmsDelete.Name = "cmsDelete"
        Me.cmsDelete.Size = New System.Drawing.Size(153, 70)
        '
        'tsmiDelete
        '
        Me.tsmiDelete.Name = "tsmiDelete"
        Me.tsmiDelete.Size = New System.Drawing.Size(152, 22)
        Me.tsmiDelete.Text = "删除(&D)"
        '
        'tsmiRestore
        '
        Me.tsmiRestore.Name = "tsmiRestore"
        Me.tsmiRestore.Size = New System.Drawing.Size(152, 22)
        Me.tsmiRestore.Text = "恢复全部产品"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txtCustomNum)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.txtRemark)
        Me.Panel1.Controls.Add(Me.txtOldAccept)
        Me.Panel1.Controls.Add(Me.txtAcceptDate)
        Me.Panel1.Controls.Add(Me.txtDeliverDate)
        Me.Panel1.Controls.Add(Me.txtHName)
        Me.Panel1.Controls.Add(Me.txtDocRemark)
        Me.Panel1.Controls.Add(Me.txtFactureNo)
        Me.Panel1.Controls.Add(Me.txtOldNo)
        Me.Panel1.Controls.Add(Me.txtPName)
        Me.Panel1.Controls.Add(Me.txtDName)
        Me.Panel1.Controls.Add(Me.GroupBox4)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(3, 17)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(363, 242)
        Me.Panel1.TabIndex = 0
        '
        'txtCustomNum
        '
        Me.txtCustomNum.BackColor = System.Drawing.SystemColors.Control
        Me.txtCustomNum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCustomNum.Location = New System.Drawing.Point(55, 98)
        Me.txtCustomNum.Name = "txtCustomNum"
        Me.txtCustomNum.ReadOnly = True
        Me.txtCustomNum.Size = New System.Drawing.Size(136, 21)
        Me.txtCustomNum.TabIndex = 26
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(0, 102)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(53, 12)
        Me.Label9.TabIndex = 25
        Me.Label9.Text = "客户单号"
        '
        'txtRemark
        '
        Me.txtRemark.BackColor = System.Drawing.SystemColors.Control
        Me.txtRemark.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRemark.Location = New System.Drawing.Point(54, 127)
        Me.txtRemark.Multiline = True
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.ReadOnly = True
        Me.txtRemark.Size = New System.Drawing.Size(306, 51)
        Me.txtRemark.TabIndex = 24
        '
        'txtOldAccept
        '
        Me.txtOldAccept.BackColor = System.Drawing.SystemColors.Control
        Me.txtOldAccept.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOldAccept.Location = New System.Drawing.Point(253, 40)
        Me.txtOldAccept.Name = "txtOldAccept"
        Me.txtOldAccept.ReadOnly = True
        Me.txtOldAccept.Size = New System.Drawing.Size(107, 21)
        Me.txtOldAccept.TabIndex = 19
        '
        'txtAcceptDate
        '
        Me.txtAcceptDate.BackColor = System.Drawing.SystemColors.Control
        Me.txtAcceptDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAcceptDate.Location = New System.Drawing.Point(253, 69)
        Me.txtAcceptDate.Name = "txtAcceptDate"
        Me.txtAcceptDate.ReadOnly = True
        Me.txtAcceptDate.Size = New System.Drawing.Size(107, 21)
        Me.txtAcceptDate.TabIndex = 19
        '
        'txtDeliverDate
        '
        Me.txtDeliverDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDeliverDate.Location = New System.Drawing.Point(253, 98)
        Me.txtDeliverDate.Name = "txtDeliverDate"
        Me.txtDeliverDate.ReadOnly = True
        Me.txtDeliverDate.Size = New System.Drawing.Size(107, 21)
        Me.txtDeliverDate.TabIndex = 17
        '
        'txtHName
        '
        Me.txtHName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHName.Location = New System.Drawing.Point(55, 40)
        Me.txtHName.Name = "txtHName"
        Me.txtHName.ReadOnly = True
        Me.txtHName.Size = New System.Drawing.Size(137, 21)
        Me.txtHName.TabIndex = 5
        '
        'txtDocRemark
        '
        Me.txtDocRemark.BackColor = System.Drawing.SystemColors.Control
        Me.txtDocRemark.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDocRemark.Location = New System.Drawing.Point(54, 186)
        Me.txtDocRemark.Multiline = True
        Me.txtDocRemark.Name = "txtDocRemark"
        Me.txtDocRemark.ReadOnly = True
        Me.txtDocRemark.Size = New System.Drawing.Size(306, 52)
        Me.txtDocRemark.TabIndex = 15
        '
        'txtFactureNo
        '
        Me.txtFactureNo.Location = New System.Drawing.Point(54, 4)
        Me.txtFactureNo.Name = "txtFactureNo"
        Me.txtFactureNo.Size = New System.Drawing.Size(137, 21)
        Me.txtFactureNo.TabIndex = 1
        '
        'txtOldNo
        '
        Me.txtOldNo.Location = New System.Drawing.Point(251, 2)
        Me.txtOldNo.Name = "txtOldNo"
        Me.txtOldNo.Size = New System.Drawing.Size(107, 21)
        Me.txtOldNo.TabIndex = 3
        '
        'txtPName
        '
        Me.txtPName.BackColor = System.Drawing.SystemColors.Control
        Me.txtPName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPName.Location = New System.Drawing.Point(138, 69)
        Me.txtPName.Name = "txtPName"
        Me.txtPName.ReadOnly = True
        Me.txtPName.Size = New System.Drawing.Size(53, 21)
        Me.txtPName.TabIndex = 9
        '
        'txtDName
        '
        Me.txtDName.BackColor = System.Drawing.SystemColors.Control
        Me.txtDName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDName.Location = New System.Drawing.Point(55, 69)
        Me.txtDName.Name = "txtDName"
        Me.txtDName.ReadOnly = True
        Me.txtDName.Size = New System.Drawing.Size(53, 21)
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
        Me.Label12.Location = New System.Drawing.Point(24, 146)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(29, 12)
        Me.Label12.TabIndex = 23
        Me.Label12.Text = "备注"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(24, 206)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(29, 12)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "理由"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(24, 44)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "医院"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(24, 73)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 12)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "医生"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(109, 73)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 12)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "患者"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "本次单号"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(201, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "上次单号"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(201, 102)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(53, 12)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "预交货日"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(202, 44)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(53, 12)
        Me.Label11.TabIndex = 10
        Me.Label11.Text = "上次时间"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(202, 73)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 12)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "收模时间"
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.Panel2)
        Me.pnlMain.Controls.Add(Me.GroupBox3)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(369, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(507, 560)
        Me.pnlMain.TabIndex = 3
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.dgvReson)
        Me.Panel2.Controls.Add(Me.GroupBox2)
        Me.Panel2.Controls.Add(Me.pnlCtrl)
        Me.Panel2.Controls.Add(Me.FlowLayoutPanel2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 233)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(507, 327)
        Me.Panel2.TabIndex = 0
        '
        'dgvReson
        '
        Me.dgvReson.AllowUserToResizeRows = False
        Me.dgvReson.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvReson.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvReson.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.责任, Me.部门_, Me.工序_, Me.责任人, Me.返工原因, Me.备注, Me.DeptID, Me.ProcedureID, Me.EID, Me.Kind, Me.ReasonID})
        Me.dgvReson.ContextMenuStrip = Me.cmsDelete
        Me.dgvReson.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvReson.Location = New System.Drawing.Point(0, 26)
        Me.dgvReson.Name = "dgvReson"
        Me.dgvReson.RowHeadersVisible = False
        Me.dgvReson.RowTemplate.Height = 23
        Me.dgvReson.Size = New System.Drawing.Size(507, 176)
        Me.dgvReson.TabIndex = 30
        '
        '责任
        '
        Me.责任.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.责任.FillWeight = 60.0!
        Me.责任.HeaderText = "责任"
        Me.责任.Items.AddRange(New Object() {"无法鉴定", "技工", "医生", "业务员"})
        Me.责任.Name = "责任"
        Me.责任.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.责任.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        '部门_
        '
        Me.部门_.FillWeight = 60.0!
        Me.部门_.HeaderText = "部门"
        Me.部门_.Name = "部门_"
        Me.部门_.ReadOnly = True
        Me.部门_.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        '工序_
        '
        Me.工序_.HeaderText = "工序"
        Me.工序_.Name = "工序_"
        Me.工序_.ReadOnly = True
        '
        '责任人
        '
        Me.责任人.FillWeight = 60.0!
        Me.责任人.HeaderText = "责任人"
        Me.责任人.Name = "责任人"
        Me.责任人.ReadOnly = True
        '
        '返工原因
        '
        Me.返工原因.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.返工原因.HeaderText = "返工原因"
        Me.返工原因.Name = "返工原因"
        Me.返工原因.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.返工原因.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        '备注
        '
        Me.备注.HeaderText = "备注"
        Me.备注.Name = "备注"
        '
        'DeptID
        '
        Me.DeptID.HeaderText = "DeptID"
        Me.DeptID.Name = "DeptID"
        Me.DeptID.Visible = False
        '
        'ProcedureID
        '
        Me.ProcedureID.HeaderText = "ProcedureID"
        Me.ProcedureID.Name = "ProcedureID"
        Me.ProcedureID.Visible = False
        '
        'EID
        '
        Me.EID.HeaderText = "EID"
        Me.EID.Name = "EID"
        Me.EID.Visible = False
        '
        'Kind
        '
        Me.Kind.HeaderText = "Kind"
        Me.Kind.Name = "Kind"
        Me.Kind.Visible = False
        '
        'ReasonID
        '
        Me.ReasonID.HeaderText = "ReasonID"
        Me.ReasonID.Name = "ReasonID"
        Me.ReasonID.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtFirstAdvice)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox2.Location = New System.Drawing.Point(0, 202)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(507, 85)
        Me.GroupBox2.TabIndex = 31
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "质检建议"
        '
        'txtFirstAdvice
        '
        Me.txtFirstAdvice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtFirstAdvice.Location = New System.Drawing.Point(3, 17)
        Me.txtFirstAdvice.Multiline = True
        Me.txtFirstAdvice.Name = "txtFirstAdvice"
        Me.txtFirstAdvice.Size = New System.Drawing.Size(501, 65)
        Me.txtFirstAdvice.TabIndex = 0
        '
        'pnlCtrl
        '
        Me.pnlCtrl.Controls.Add(Me.rdbRedo)
        Me.pnlCtrl.Controls.Add(Me.rdbRepair)
        Me.pnlCtrl.Controls.Add(Me.chkIsOldtooth)
        Me.pnlCtrl.Controls.Add(Me.btnClose)
        Me.pnlCtrl.Controls.Add(Me.btnSave)
        Me.pnlCtrl.Controls.Add(Me.btnPrint)
        Me.pnlCtrl.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlCtrl.Location = New System.Drawing.Point(0, 287)
        Me.pnlCtrl.Name = "pnlCtrl"
        Me.pnlCtrl.Size = New System.Drawing.Size(507, 40)
        Me.pnlCtrl.TabIndex = 29
        '
        'rdbRedo
        '
        Me.rdbRedo.AutoSize = True
        Me.rdbRedo.Checked = True
        Me.rdbRedo.Location = New System.Drawing.Point(150, 12)
        Me.rdbRedo.Name = "rdbRedo"
        Me.rdbRedo.Size = New System.Drawing.Size(47, 16)
        Me.rdbRedo.TabIndex = 3
        Me.rdbRedo.TabStop = True
        Me.rdbRedo.Text = "重做"
        Me.rdbRedo.UseVisualStyleBackColor = True
        '
        'rdbRepair
        '
        Me.rdbRepair.AutoSize = True
        Me.rdbRepair.Location = New System.Drawing.Point(97, 12)
        Me.rdbRepair.Name = "rdbRepair"
        Me.rdbRepair.Size = New System.Drawing.Size(47, 16)
        Me.rdbRepair.TabIndex = 3
        Me.rdbRepair.Text = "返修"
        Me.rdbRepair.UseVisualStyleBackColor = True
        '
        'chkIsOldtooth
        '
        Me.chkIsOldtooth.AutoSize = True
        Me.chkIsOldtooth.Location = New System.Drawing.Point(7, 12)
        Me.chkIsOldtooth.Name = "chkIsOldtooth"
        Me.chkIsOldtooth.Size = New System.Drawing.Size(84, 16)
        Me.chkIsOldtooth.TabIndex = 2
        Me.chkIsOldtooth.Text = "有旧牙返回"
        Me.chkIsOldtooth.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnClose.Location = New System.Drawing.Point(407, 6)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(93, 29)
        Me.btnClose.TabIndex = 0
        Me.btnClose.Text = "关闭(&C)"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnSave.Location = New System.Drawing.Point(308, 6)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(93, 29)
        Me.btnSave.TabIndex = 0
        Me.btnSave.Text = "保存(&S)"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnPrint.Location = New System.Drawing.Point(207, 6)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(93, 29)
        Me.btnPrint.TabIndex = 0
        Me.btnPrint.Text = "打印(&D)"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.Controls.Add(Me.Label13)
        Me.FlowLayoutPanel2.Controls.Add(Me.chkNoResponse)
        Me.FlowLayoutPanel2.Controls.Add(Me.chkWorkman)
        Me.FlowLayoutPanel2.Controls.Add(Me.chkDoctor)
        Me.FlowLayoutPanel2.Controls.Add(Me.chkSaleman)
        Me.FlowLayoutPanel2.Controls.Add(Me.txtclinicPay)
        Me.FlowLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(507, 26)
        Me.FlowLayoutPanel2.TabIndex = 0
        Me.FlowLayoutPanel2.WrapContents = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label13.Location = New System.Drawing.Point(3, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(82, 14)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "责任认定："
        '
        'chkNoResponse
        '
        Me.chkNoResponse.AutoSize = True
        Me.chkNoResponse.Location = New System.Drawing.Point(91, 3)
        Me.chkNoResponse.Name = "chkNoResponse"
        Me.chkNoResponse.Size = New System.Drawing.Size(72, 16)
        Me.chkNoResponse.TabIndex = 1
        Me.chkNoResponse.Text = "无法鉴定"
        Me.chkNoResponse.UseVisualStyleBackColor = True
        '
        'chkWorkman
        '
        Me.chkWorkman.AutoSize = True
        Me.chkWorkman.Location = New System.Drawing.Point(169, 3)
        Me.chkWorkman.Name = "chkWorkman"
        Me.chkWorkman.Size = New System.Drawing.Size(48, 16)
        Me.chkWorkman.TabIndex = 1
        Me.chkWorkman.Text = "技工"
        Me.chkWorkman.UseVisualStyleBackColor = True
        '
        'chkDoctor
        '
        Me.chkDoctor.AutoSize = True
        Me.chkDoctor.Location = New System.Drawing.Point(223, 3)
        Me.chkDoctor.Name = "chkDoctor"
        Me.chkDoctor.Size = New System.Drawing.Size(48, 16)
        Me.chkDoctor.TabIndex = 1
        Me.chkDoctor.Text = "医生"
        Me.chkDoctor.UseVisualStyleBackColor = True
        '
        'chkSaleman
        '
        Me.chkSaleman.AutoSize = True
        Me.chkSaleman.Location = New System.Drawing.Point(277, 3)
        Me.chkSaleman.Name = "chkSaleman"
        Me.chkSaleman.Size = New System.Drawing.Size(60, 16)
        Me.chkSaleman.TabIndex = 1
        Me.chkSaleman.Text = "业务员"
        Me.chkSaleman.UseVisualStyleBackColor = True
        '
        'txtclinicPay
        '
        Me.txtclinicPay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtclinicPay.Location = New System.Drawing.Point(343, 3)
        Me.txtclinicPay.Name = "txtclinicPay"
        Me.txtclinicPay.ReadOnly = True
        Me.txtclinicPay.Size = New System.Drawing.Size(131, 21)
        Me.txtclinicPay.TabIndex = 2
        Me.txtclinicPay.Text = "原模型入厂质检合格"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.dgvOldProcedure)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox3.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(507, 233)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "上次制作流程记录"
        '
        'dgvOldProcedure
        '
        Me.dgvOldProcedure.AllowUserToResizeRows = False
        Me.dgvOldProcedure.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvOldProcedure.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvOldProcedure.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.部门, Me.工序, Me.制作人, Me.完成时间, Me.内返})
        Me.dgvOldProcedure.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvOldProcedure.Location = New System.Drawing.Point(3, 17)
        Me.dgvOldProcedure.Name = "dgvOldProcedure"
        Me.dgvOldProcedure.ReadOnly = True
        Me.dgvOldProcedure.RowHeadersVisible = False
        Me.dgvOldProcedure.RowTemplate.Height = 23
        Me.dgvOldProcedure.Size = New System.Drawing.Size(501, 213)
        Me.dgvOldProcedure.TabIndex = 0
        '
        '部门
        '
        Me.部门.FillWeight = 60.0!
        Me.部门.HeaderText = "部门"
        Me.部门.Name = "部门"
        Me.部门.ReadOnly = True
        '
        '工序
        '
        Me.工序.FillWeight = 90.0!
        Me.工序.HeaderText = "工序"
        Me.工序.Name = "工序"
        Me.工序.ReadOnly = True
        '
        '制作人
        '
        Me.制作人.FillWeight = 60.0!
        Me.制作人.HeaderText = "制作人"
        Me.制作人.Name = "制作人"
        Me.制作人.ReadOnly = True
        '
        '完成时间
        '
        Me.完成时间.HeaderText = "完成时间"
        Me.完成时间.Name = "完成时间"
        Me.完成时间.ReadOnly = True
        '
        '内返
        '
        Me.内返.FillWeight = 40.0!
        Me.内返.HeaderText = "内返"
        Me.内返.Name = "内返"
        Me.内返.ReadOnly = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Right
        Me.TabControl1.Location = New System.Drawing.Point(876, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(170, 560)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.tvReason)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(162, 534)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "返工原因"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'tvReason
        '
        Me.tvReason.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tvReason.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvReason.Location = New System.Drawing.Point(3, 3)
        Me.tvReason.Name = "tvReason"
        Me.tvReason.Size = New System.Drawing.Size(156, 528)
        Me.tvReason.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.lvPicLst)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(162, 534)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "图片"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'lvPicLst
        '
        Me.lvPicLst.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvPicLst.LargeImageList = Me.imglst
        Me.lvPicLst.Location = New System.Drawing.Point(3, 3)
        Me.lvPicLst.Name = "lvPicLst"
        Me.lvPicLst.Size = New System.Drawing.Size(156, 529)
        Me.lvPicLst.TabIndex = 0
        Me.lvPicLst.UseCompatibleStateImageBehavior = False
        '
        'imglst
        '
        Me.imglst.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.imglst.ImageSize = New System.Drawing.Size(110, 95)
        Me.imglst.TransparentColor = System.Drawing.Color.Transparent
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
        'frmRedoInput
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1046, 560)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "frmRedoInput"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "外返分析"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.dgvFnoDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsDelete.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlMain.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.dgvReson, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.pnlCtrl.ResumeLayout(False)
        Me.pnlCtrl.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.dgvOldProcedure, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
