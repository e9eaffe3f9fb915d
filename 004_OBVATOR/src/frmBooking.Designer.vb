Partial Class frmBooking
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBooking))
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.cmdClose = New System.Windows.Forms.Button
        Me.lblRemind = New System.Windows.Forms.Label
        Me.txtRemark = New System.Windows.Forms.TextBox
        Me.lblItem06 = New System.Windows.Forms.Label
        Me.cmdAccept = New System.Windows.Forms.Button
        Me.cmdRefuse = New System.Windows.Forms.Button
        Me.txtModify = New System.Windows.Forms.Button
        Me.txtSend = New System.Windows.Forms.Button
        Me.txtNum = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtDel = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdSearch = New System.Windows.Forms.Button
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.pdoc = New System.Drawing.Printing.PrintDocument
        Me.lblRowsInfo = New System.Windows.Forms.Label
        Me.pdocKTJ = New System.Drawing.Printing.PrintDocument
        Me.ctmMsg = New System.Windows.Forms.ContextMenu
        Me.mnuPreOut = New System.Windows.Forms.MenuItem
        Me.mnuRemove = New System.Windows.Forms.MenuItem
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtPJnum = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblItem04 = New System.Windows.Forms.Label
        Me.txtPerson = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboPName = New System.Windows.Forms.ComboBox
        Me.cboPerson = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtAppNum = New System.Windows.Forms.TextBox
        Me.btnprint = New System.Windows.Forms.Button
        Me.chkPrintPostilNumber = New System.Windows.Forms.CheckBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.cbo_Storage = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txt_WareHouseNum = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtUnit = New System.Windows.Forms.TextBox
        Me.dgvResult = New System.Windows.Forms.DataGridView
        Me.部门 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.申请人 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.参考单价 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.申请物品 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.规格 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.实发 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.申请 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.申请时间 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.审批时间 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.上次领料时间 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.累计 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.审核人 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.审核状态 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.库存 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.备注 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NeedbookingID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PJID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.UnitID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SelectID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuPrePareOut = New System.Windows.Forms.ToolStripMenuItem
        Me.menRemove = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAllAgree = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAllSale = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSAllAgree = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSAllSend = New System.Windows.Forms.ToolStripMenuItem
        Me.grpZH = New System.Windows.Forms.GroupBox
        Me.btSend = New System.Windows.Forms.Button
        Me.pdocSendAgain = New System.Drawing.Printing.PrintDocument
        Me.lb_pjid = New System.Windows.Forms.Label
        Me.txtType = New System.Windows.Forms.TextBox
        Me.txtName = New System.Windows.Forms.TextBox
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.txtKind = New System.Windows.Forms.TextBox
        Me.btnUpPage = New System.Windows.Forms.Button
        Me.btnDownPage = New System.Windows.Forms.Button
        Me.lblTotal = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnSearch = New System.Windows.Forms.Button
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.Label4 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.tvSet = New System.Windows.Forms.TreeView
        Me.Panel1 = New System.Windows.Forms.Panel
        CType(Me.dgvResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.grpZH.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdClose
        '
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdClose.Location = New System.Drawing.Point(33, 571)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(85, 26)
        Me.cmdClose.TabIndex = 5
        Me.cmdClose.Text = "关闭(&C)"
        '
        'lblRemind
        '
        Me.lblRemind.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblRemind.Location = New System.Drawing.Point(3, 8)
        Me.lblRemind.Name = "lblRemind"
        Me.lblRemind.Size = New System.Drawing.Size(228, 14)
        Me.lblRemind.TabIndex = 15
        Me.lblRemind.Text = "今天是××年 ×月 ×日，系统提醒您："
        '
        'txtRemark
        '
        Me.txtRemark.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRemark.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtRemark.Location = New System.Drawing.Point(33, 283)
        Me.txtRemark.Multiline = True
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.Size = New System.Drawing.Size(97, 45)
        Me.txtRemark.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.txtRemark, "按""回车""键可对选中的记录进行修改")
        '
        'lblItem06
        '
        Me.lblItem06.AutoSize = True
        Me.lblItem06.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblItem06.Location = New System.Drawing.Point(4, 299)
        Me.lblItem06.Name = "lblItem06"
        Me.lblItem06.Size = New System.Drawing.Size(29, 12)
        Me.lblItem06.TabIndex = 24
        Me.lblItem06.Text = "备注"
        Me.lblItem06.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdAccept
        '
        Me.cmdAccept.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdAccept.Location = New System.Drawing.Point(33, 373)
        Me.cmdAccept.Name = "cmdAccept"
        Me.cmdAccept.Size = New System.Drawing.Size(85, 26)
        Me.cmdAccept.TabIndex = 1
        Me.cmdAccept.Text = "同意(&A)"
        '
        'cmdRefuse
        '
        Me.cmdRefuse.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdRefuse.Location = New System.Drawing.Point(33, 406)
        Me.cmdRefuse.Name = "cmdRefuse"
        Me.cmdRefuse.Size = New System.Drawing.Size(85, 26)
        Me.cmdRefuse.TabIndex = 2
        Me.cmdRefuse.Text = "拒绝(&R)"
        '
        'txtModify
        '
        Me.txtModify.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.txtModify.Location = New System.Drawing.Point(33, 472)
        Me.txtModify.Name = "txtModify"
        Me.txtModify.Size = New System.Drawing.Size(85, 26)
        Me.txtModify.TabIndex = 3
        Me.txtModify.Text = "修改(&M)"
        '
        'txtSend
        '
        Me.txtSend.Enabled = False
        Me.txtSend.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.txtSend.Location = New System.Drawing.Point(33, 439)
        Me.txtSend.Name = "txtSend"
        Me.txtSend.Size = New System.Drawing.Size(85, 26)
        Me.txtSend.TabIndex = 0
        Me.txtSend.Text = "发货(&S)"
        '
        'txtNum
        '
        Me.txtNum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNum.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtNum.Location = New System.Drawing.Point(33, 200)
        Me.txtNum.Name = "txtNum"
        Me.txtNum.Size = New System.Drawing.Size(97, 21)
        Me.txtNum.TabIndex = 29
        Me.ToolTip1.SetToolTip(Me.txtNum, "按""回车""键可对选中的记录进行修改")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.Location = New System.Drawing.Point(4, 204)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 30
        Me.Label2.Text = "实发"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDel
        '
        Me.txtDel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.txtDel.Location = New System.Drawing.Point(33, 538)
        Me.txtDel.Name = "txtDel"
        Me.txtDel.Size = New System.Drawing.Size(85, 26)
        Me.txtDel.TabIndex = 4
        Me.txtDel.Text = "删除(&D)"
        '
        'cmdSearch
        '
        Me.cmdSearch.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSearch.Location = New System.Drawing.Point(31, 88)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(72, 24)
        Me.cmdSearch.TabIndex = 59
        Me.cmdSearch.Text = "查找(&S)"
        Me.ToolTip1.SetToolTip(Me.cmdSearch, "可以查找""部门""""联系人""""申请单号""相关信息")
        Me.cmdSearch.Visible = False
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
        'lblRowsInfo
        '
        Me.lblRowsInfo.Location = New System.Drawing.Point(237, 6)
        Me.lblRowsInfo.Name = "lblRowsInfo"
        Me.lblRowsInfo.Size = New System.Drawing.Size(196, 22)
        Me.lblRowsInfo.TabIndex = 35
        '
        'ctmMsg
        '
        Me.ctmMsg.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuPreOut, Me.mnuRemove})
        '
        'mnuPreOut
        '
        Me.mnuPreOut.Index = 0
        Me.mnuPreOut.Text = "预出库"
        '
        'mnuRemove
        '
        Me.mnuRemove.Index = 1
        Me.mnuRemove.Text = "排除"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label5.Location = New System.Drawing.Point(4, 72)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 12)
        Me.Label5.TabIndex = 37
        Me.Label5.Text = "名称"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label6.Location = New System.Drawing.Point(4, 120)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(29, 12)
        Me.Label6.TabIndex = 39
        Me.Label6.Text = "规格"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label7.Location = New System.Drawing.Point(4, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(29, 12)
        Me.Label7.TabIndex = 41
        Me.Label7.Text = "大类"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPJnum
        '
        Me.txtPJnum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPJnum.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtPJnum.Location = New System.Drawing.Point(33, 172)
        Me.txtPJnum.Name = "txtPJnum"
        Me.txtPJnum.ReadOnly = True
        Me.txtPJnum.Size = New System.Drawing.Size(97, 21)
        Me.txtPJnum.TabIndex = 42
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label8.Location = New System.Drawing.Point(4, 176)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(29, 12)
        Me.Label8.TabIndex = 43
        Me.Label8.Text = "库存"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblItem04
        '
        Me.lblItem04.AutoSize = True
        Me.lblItem04.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblItem04.ForeColor = System.Drawing.Color.Black
        Me.lblItem04.Location = New System.Drawing.Point(7, 9)
        Me.lblItem04.Name = "lblItem04"
        Me.lblItem04.Size = New System.Drawing.Size(53, 12)
        Me.lblItem04.TabIndex = 55
        Me.lblItem04.Text = "部门名称"
        Me.lblItem04.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblItem04.Visible = False
        '
        'txtPerson
        '
        Me.txtPerson.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPerson.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtPerson.Location = New System.Drawing.Point(65, 33)
        Me.txtPerson.Name = "txtPerson"
        Me.txtPerson.Size = New System.Drawing.Size(85, 14)
        Me.txtPerson.TabIndex = 53
        Me.txtPerson.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(7, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 54
        Me.Label1.Text = "联系人"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label1.Visible = False
        '
        'cboPName
        '
        Me.cboPName.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cboPName.Location = New System.Drawing.Point(65, 7)
        Me.cboPName.Name = "cboPName"
        Me.cboPName.Size = New System.Drawing.Size(110, 20)
        Me.cboPName.TabIndex = 52
        Me.cboPName.Visible = False
        '
        'cboPerson
        '
        Me.cboPerson.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cboPerson.Location = New System.Drawing.Point(62, 31)
        Me.cboPerson.Name = "cboPerson"
        Me.cboPerson.Size = New System.Drawing.Size(108, 20)
        Me.cboPerson.TabIndex = 56
        Me.cboPerson.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(5, 59)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 12)
        Me.Label3.TabIndex = 58
        Me.Label3.Text = "申请单号"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label3.Visible = False
        '
        'txtAppNum
        '
        Me.txtAppNum.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtAppNum.Location = New System.Drawing.Point(65, 57)
        Me.txtAppNum.Name = "txtAppNum"
        Me.txtAppNum.Size = New System.Drawing.Size(110, 21)
        Me.txtAppNum.TabIndex = 57
        Me.txtAppNum.Visible = False
        '
        'btnprint
        '
        Me.btnprint.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnprint.Location = New System.Drawing.Point(33, 505)
        Me.btnprint.Name = "btnprint"
        Me.btnprint.Size = New System.Drawing.Size(85, 26)
        Me.btnprint.TabIndex = 47
        Me.btnprint.Text = "打印(&P)"
        '
        'chkPrintPostilNumber
        '
        Me.chkPrintPostilNumber.AutoSize = True
        Me.chkPrintPostilNumber.Location = New System.Drawing.Point(33, 480)
        Me.chkPrintPostilNumber.Name = "chkPrintPostilNumber"
        Me.chkPrintPostilNumber.Size = New System.Drawing.Size(72, 16)
        Me.chkPrintPostilNumber.TabIndex = 48
        Me.chkPrintPostilNumber.Text = "打印批号"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(4, 232)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(29, 12)
        Me.Label9.TabIndex = 48
        Me.Label9.Text = "仓库"
        Me.Label9.Visible = False
        '
        'cbo_Storage
        '
        Me.cbo_Storage.FormattingEnabled = True
        Me.cbo_Storage.Location = New System.Drawing.Point(33, 228)
        Me.cbo_Storage.Name = "cbo_Storage"
        Me.cbo_Storage.Size = New System.Drawing.Size(97, 20)
        Me.cbo_Storage.TabIndex = 49
        Me.cbo_Storage.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(4, 259)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(29, 12)
        Me.Label10.TabIndex = 50
        Me.Label10.Text = "仓储"
        '
        'txt_WareHouseNum
        '
        Me.txt_WareHouseNum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_WareHouseNum.Location = New System.Drawing.Point(33, 255)
        Me.txt_WareHouseNum.Name = "txt_WareHouseNum"
        Me.txt_WareHouseNum.ReadOnly = True
        Me.txt_WareHouseNum.Size = New System.Drawing.Size(97, 21)
        Me.txt_WareHouseNum.TabIndex = 51
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(4, 148)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(29, 12)
        Me.Label11.TabIndex = 50
        Me.Label11.Text = "单位"
        '
        'txtUnit
        '
        Me.txtUnit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUnit.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtUnit.Location = New System.Drawing.Point(33, 144)
        Me.txtUnit.Name = "txtUnit"
        Me.txtUnit.ReadOnly = True
        Me.txtUnit.Size = New System.Drawing.Size(97, 21)
        Me.txtUnit.TabIndex = 29
        '
        'dgvResult
        '
        Me.dgvResult.AllowUserToAddRows = False
        Me.dgvResult.AllowUserToResizeRows = False
        Me.dgvResult.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvResult.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvResult.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvResult.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.部门, Me.申请人, Me.参考单价, Me.申请物品, Me.规格, Me.实发, Me.申请, Me.申请时间, Me.审批时间, Me.上次领料时间, Me.累计, Me.审核人, Me.审核状态, Me.库存, Me.备注, Me.NeedbookingID, Me.PJID, Me.UnitID, Me.SelectID})
        Me.dgvResult.ContextMenuStrip = Me.ContextMenuStrip1
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvResult.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgvResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvResult.Location = New System.Drawing.Point(3, 17)
        Me.dgvResult.Name = "dgvResult"
        Me.dgvResult.ReadOnly = True
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvResult.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.dgvResult.RowHeadersVisible = False
        Me.dgvResult.RowTemplate.Height = 23
        Me.dgvResult.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvResult.Size = New System.Drawing.Size(982, 564)
        Me.dgvResult.TabIndex = 1
        '
        '部门
        '
        Me.部门.HeaderText = "部门"
        Me.部门.Name = "部门"
        Me.部门.ReadOnly = True
        '
        '申请人
        '
        Me.申请人.HeaderText = "申请人"
        Me.申请人.Name = "申请人"
        Me.申请人.ReadOnly = True
        '
        '参考单价
        '
        Me.参考单价.HeaderText = "参考单价"
        Me.参考单价.Name = "参考单价"
        Me.参考单价.ReadOnly = True
        '
        '申请物品
        '
        Me.申请物品.HeaderText = "申请物品"
        Me.申请物品.Name = "申请物品"
        Me.申请物品.ReadOnly = True
        '
        '规格
        '
        Me.规格.HeaderText = "规格"
        Me.规格.Name = "规格"
        Me.规格.ReadOnly = True
        '
        '实发
        '
        Me.实发.HeaderText = "实发"
        Me.实发.Name = "实发"
        Me.实发.ReadOnly = True
        '
        '申请
        '
        Me.申请.HeaderText = "申请"
        Me.申请.Name = "申请"
        Me.申请.ReadOnly = True
        '
        '申请时间
        '
        Me.申请时间.HeaderText = "申请时间"
        Me.申请时间.Name = "申请时间"
        Me.申请时间.ReadOnly = True
        '
        '审批时间
        '
        Me.审批时间.HeaderText = "审批时间"
        Me.审批时间.Name = "审批时间"
        Me.审批时间.ReadOnly = True
        '
        '上次领料时间
        '
        Me.上次领料时间.HeaderText = "上次领料时间"
        Me.上次领料时间.Name = "上次领料时间"
        Me.上次领料时间.ReadOnly = True
        '
        '累计
        '
        Me.累计.HeaderText = "30天累计"
        Me.累计.Name = "累计"
        Me.累计.ReadOnly = True
        '
        '审核人
        '
        Me.审核人.HeaderText = "审核人"
        Me.审核人.Name = "审核人"
        Me.审核人.ReadOnly = True
        '
        '审核状态
        '
        Me.审核状态.HeaderText = "审核状态"
        Me.审核状态.Name = "审核状态"
        Me.审核状态.ReadOnly = True
        '
        '库存
        '
        Me.库存.HeaderText = "库存"
        Me.库存.Name = "库存"
        Me.库存.ReadOnly = True
        '
        '备注
        '
        Me.备注.HeaderText = "备注"
        Me.备注.Name = "备注"
        Me.备注.ReadOnly = True
        '
        'NeedbookingID
        '
        Me.NeedbookingID.HeaderText = "NeedbookingID"
        Me.NeedbookingID.Name = "NeedbookingID"
        Me.NeedbookingID.ReadOnly = True
        Me.NeedbookingID.Visible = False
        '
        'PJID
        '
        Me.PJID.HeaderText = "PJID"
        Me.PJID.Name = "PJID"
        Me.PJID.ReadOnly = True
        Me.PJID.Visible = False
        '
        'UnitID
        '
        Me.UnitID.HeaderText = "UnitID"
        Me.UnitID.Name = "UnitID"
        Me.UnitID.ReadOnly = True
        Me.UnitID.Visible = False
        '
        'SelectID
        '
        Me.SelectID.HeaderText = "SelectID"
        Me.SelectID.Name = "SelectID"
        Me.SelectID.ReadOnly = True
        Me.SelectID.Visible = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPrePareOut, Me.menRemove, Me.mnuDelete, Me.mnuAllAgree, Me.mnuAllSale, Me.mnuSAllAgree, Me.mnuSAllSend})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.ShowImageMargin = False
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(142, 158)
        '
        'mnuPrePareOut
        '
        Me.mnuPrePareOut.Name = "mnuPrePareOut"
        Me.mnuPrePareOut.Size = New System.Drawing.Size(141, 22)
        Me.mnuPrePareOut.Text = "预出库"
        '
        'menRemove
        '
        Me.menRemove.Name = "menRemove"
        Me.menRemove.Size = New System.Drawing.Size(141, 22)
        Me.menRemove.Text = "排除"
        '
        'mnuDelete
        '
        Me.mnuDelete.Name = "mnuDelete"
        Me.mnuDelete.Size = New System.Drawing.Size(141, 22)
        Me.mnuDelete.Text = "删除"
        '
        'mnuAllAgree
        '
        Me.mnuAllAgree.Name = "mnuAllAgree"
        Me.mnuAllAgree.Size = New System.Drawing.Size(141, 22)
        Me.mnuAllAgree.Text = "全部同意"
        '
        'mnuAllSale
        '
        Me.mnuAllSale.Name = "mnuAllSale"
        Me.mnuAllSale.Size = New System.Drawing.Size(141, 22)
        Me.mnuAllSale.Text = "全部发货"
        '
        'mnuSAllAgree
        '
        Me.mnuSAllAgree.Name = "mnuSAllAgree"
        Me.mnuSAllAgree.Size = New System.Drawing.Size(141, 22)
        Me.mnuSAllAgree.Text = "已选记录全部同意"
        '
        'mnuSAllSend
        '
        Me.mnuSAllSend.Name = "mnuSAllSend"
        Me.mnuSAllSend.Size = New System.Drawing.Size(141, 22)
        Me.mnuSAllSend.Text = "已选记录全部发货"
        '
        'grpZH
        '
        Me.grpZH.Controls.Add(Me.dgvResult)
        Me.grpZH.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpZH.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpZH.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.grpZH.Location = New System.Drawing.Point(0, 29)
        Me.grpZH.Name = "grpZH"
        Me.grpZH.Size = New System.Drawing.Size(988, 584)
        Me.grpZH.TabIndex = 17
        Me.grpZH.TabStop = False
        Me.grpZH.Text = "申请材料列表"
        '
        'btSend
        '
        Me.btSend.Location = New System.Drawing.Point(45, 587)
        Me.btSend.Name = "btSend"
        Me.btSend.Size = New System.Drawing.Size(85, 26)
        Me.btSend.TabIndex = 53
        Me.btSend.Text = "分批发货(&A)"
        Me.btSend.UseVisualStyleBackColor = True
        Me.btSend.Visible = False
        '
        'lb_pjid
        '
        Me.lb_pjid.AutoSize = True
        Me.lb_pjid.Location = New System.Drawing.Point(62, 17)
        Me.lb_pjid.Name = "lb_pjid"
        Me.lb_pjid.Size = New System.Drawing.Size(0, 12)
        Me.lb_pjid.TabIndex = 52
        Me.lb_pjid.Visible = False
        '
        'txtType
        '
        Me.txtType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtType.Location = New System.Drawing.Point(33, 116)
        Me.txtType.Name = "txtType"
        Me.txtType.Size = New System.Drawing.Size(97, 21)
        Me.txtType.TabIndex = 2
        '
        'txtName
        '
        Me.txtName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtName.Location = New System.Drawing.Point(33, 48)
        Me.txtName.Multiline = True
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(97, 61)
        Me.txtName.TabIndex = 3
        '
        'txtKind
        '
        Me.txtKind.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKind.Location = New System.Drawing.Point(33, 20)
        Me.txtKind.Name = "txtKind"
        Me.txtKind.ReadOnly = True
        Me.txtKind.Size = New System.Drawing.Size(97, 21)
        Me.txtKind.TabIndex = 4
        '
        'btnUpPage
        '
        Me.btnUpPage.Enabled = False
        Me.btnUpPage.Location = New System.Drawing.Point(622, 6)
        Me.btnUpPage.Name = "btnUpPage"
        Me.btnUpPage.Size = New System.Drawing.Size(75, 19)
        Me.btnUpPage.TabIndex = 54
        Me.btnUpPage.Text = "上一页"
        Me.btnUpPage.UseVisualStyleBackColor = True
        '
        'btnDownPage
        '
        Me.btnDownPage.Location = New System.Drawing.Point(747, 6)
        Me.btnDownPage.Name = "btnDownPage"
        Me.btnDownPage.Size = New System.Drawing.Size(75, 19)
        Me.btnDownPage.TabIndex = 55
        Me.btnDownPage.Text = "下一页"
        Me.btnDownPage.UseVisualStyleBackColor = True
        '
        'lblTotal
        '
        Me.lblTotal.AutoSize = True
        Me.lblTotal.Location = New System.Drawing.Point(704, 10)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(41, 12)
        Me.lblTotal.TabIndex = 56
        Me.lblTotal.Text = "Label4"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnSearch)
        Me.GroupBox2.Controls.Add(Me.txtKind)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.lb_pjid)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.txtName)
        Me.GroupBox2.Controls.Add(Me.txtType)
        Me.GroupBox2.Controls.Add(Me.txtRemark)
        Me.GroupBox2.Controls.Add(Me.lblItem06)
        Me.GroupBox2.Controls.Add(Me.btSend)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.btnprint)
        Me.GroupBox2.Controls.Add(Me.chkPrintPostilNumber)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.txt_WareHouseNum)
        Me.GroupBox2.Controls.Add(Me.txtUnit)
        Me.GroupBox2.Controls.Add(Me.cbo_Storage)
        Me.GroupBox2.Controls.Add(Me.txtNum)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.txtDel)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.txtSend)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtModify)
        Me.GroupBox2.Controls.Add(Me.cmdClose)
        Me.GroupBox2.Controls.Add(Me.cmdAccept)
        Me.GroupBox2.Controls.Add(Me.txtPJnum)
        Me.GroupBox2.Controls.Add(Me.cmdRefuse)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Right
        Me.GroupBox2.Location = New System.Drawing.Point(1108, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(145, 613)
        Me.GroupBox2.TabIndex = 57
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "详细信息"
        '
        'btnSearch
        '
        Me.btnSearch.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSearch.Location = New System.Drawing.Point(33, 340)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(85, 26)
        Me.btnSearch.TabIndex = 54
        Me.btnSearch.Text = "查找(&V)"
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.grpZH)
        Me.pnlMain.Controls.Add(Me.pnlTop)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(120, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(988, 613)
        Me.pnlMain.TabIndex = 58
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.Label4)
        Me.pnlTop.Controls.Add(Me.lblRemind)
        Me.pnlTop.Controls.Add(Me.lblRowsInfo)
        Me.pnlTop.Controls.Add(Me.btnDownPage)
        Me.pnlTop.Controls.Add(Me.btnUpPage)
        Me.pnlTop.Controls.Add(Me.lblTotal)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(988, 29)
        Me.pnlTop.TabIndex = 18
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Orange
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(488, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(77, 12)
        Me.Label4.TabIndex = 57
        Me.Label4.Text = "申请大于库存"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.tvSet)
        Me.GroupBox3.Controls.Add(Me.Panel1)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox3.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(120, 613)
        Me.GroupBox3.TabIndex = 59
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "索引条件"
        '
        'tvSet
        '
        Me.tvSet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvSet.Location = New System.Drawing.Point(3, 17)
        Me.tvSet.Name = "tvSet"
        Me.tvSet.Size = New System.Drawing.Size(114, 593)
        Me.tvSet.TabIndex = 62
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cmdSearch)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.txtPerson)
        Me.Panel1.Controls.Add(Me.txtAppNum)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.lblItem04)
        Me.Panel1.Controls.Add(Me.cboPerson)
        Me.Panel1.Controls.Add(Me.cboPName)
        Me.Panel1.Location = New System.Drawing.Point(3, 17)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(106, 120)
        Me.Panel1.TabIndex = 61
        '
        'frmBooking
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(1253, 613)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmBooking"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "材料审批"
        CType(Me.dgvResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.grpZH.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.pnlMain.ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
