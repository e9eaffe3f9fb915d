Partial Class frmFinished
    Inherits System.Windows.Forms.Form

#Region " Windows 窗体设计器生成的代码 "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFinished))
        Me.cmdClose = New System.Windows.Forms.Button
        Me.txtFNo = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkPFinish = New System.Windows.Forms.CheckBox
        Me.chkAutoFinish = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtENo = New System.Windows.Forms.TextBox
        Me.txtEName = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmdFinished = New System.Windows.Forms.Button
        Me.cmdReDoTo = New System.Windows.Forms.Button
        Me.cmdPCard = New System.Windows.Forms.Button
        Me.msgResult = New AxMSFlexGridLib.AxMSFlexGrid
        Me.cmdClear = New System.Windows.Forms.Button
        Me.txtDept = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.pdocMDCard = New System.Drawing.Printing.PrintDocument
        Me.PrintPreTest = New System.Windows.Forms.PrintPreviewDialog
        Me.pdocKTJC1 = New System.Drawing.Printing.PrintDocument
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtRemark = New System.Windows.Forms.TextBox
        Me.chkSameFNo = New System.Windows.Forms.CheckBox
        Me.ctmMsg = New System.Windows.Forms.ContextMenu
        Me.mnuFinished = New System.Windows.Forms.MenuItem
        Me.mnuCard = New System.Windows.Forms.MenuItem
        Me.mnuSend = New System.Windows.Forms.MenuItem
        Me.mnuRemove = New System.Windows.Forms.MenuItem
        Me.mnuBackFinish = New System.Windows.Forms.MenuItem
        Me.mnuBackSend = New System.Windows.Forms.MenuItem
        Me.mnuLable = New System.Windows.Forms.MenuItem
        Me.mnuPrintFinished = New System.Windows.Forms.MenuItem
        Me.mnuPro = New System.Windows.Forms.MenuItem
        Me.cboFrmKind = New System.Windows.Forms.ComboBox
        Me.lblContents = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.dtpStart = New System.Windows.Forms.DateTimePicker
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker
        Me.Label9 = New System.Windows.Forms.Label
        Me.cboArea = New System.Windows.Forms.ComboBox
        Me.txtField = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.cboHName = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.cboSearchKind = New System.Windows.Forms.ComboBox
        Me.pdocKTJC2 = New System.Drawing.Printing.PrintDocument
        Me.PrintPreC2 = New System.Windows.Forms.PrintPreviewDialog
        Me.cmdSearch = New System.Windows.Forms.Button
        Me.cboTimeKind = New System.Windows.Forms.ComboBox
        Me.cmdPrintTable = New System.Windows.Forms.Button
        Me.pdoc = New System.Drawing.Printing.PrintDocument
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.chkAutoSend = New System.Windows.Forms.CheckBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.dtpSendTime = New System.Windows.Forms.DateTimePicker
        Me.cboSendTT = New System.Windows.Forms.ComboBox
        Me.chkPrintPrice = New System.Windows.Forms.CheckBox
        Me.PrintPreFinish = New System.Windows.Forms.PrintPreviewDialog
        Me.picLogo = New System.Windows.Forms.PictureBox
        Me.cboPayKind = New System.Windows.Forms.ComboBox
        Me.cmdSaveAs = New System.Windows.Forms.Button
        Me.pdocDefCard = New System.Drawing.Printing.PrintDocument
        Me.pdocKTJ = New System.Drawing.Printing.PrintDocument
        Me.cboSalesMan = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.chkOnlyNeedSend = New System.Windows.Forms.CheckBox
        Me.chkTryWithShelf = New System.Windows.Forms.CheckBox
        Me.chkLable = New System.Windows.Forms.CheckBox
        Me.chkPCard = New System.Windows.Forms.CheckBox
        Me.cboCard = New System.Windows.Forms.ComboBox
        CType(Me.msgResult, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdClose
        '
        Me.cmdClose.AutoSize = True
        Me.cmdClose.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmdClose.Location = New System.Drawing.Point(898, 591)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(74, 24)
        Me.cmdClose.TabIndex = 11
        Me.cmdClose.Text = "关闭(&O)"
        '
        'txtFNo
        '
        Me.txtFNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFNo.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtFNo.Location = New System.Drawing.Point(57, 550)
        Me.txtFNo.Name = "txtFNo"
        Me.txtFNo.Size = New System.Drawing.Size(107, 21)
        Me.txtFNo.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 552)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "制作单号"
        '
        'chkPFinish
        '
        Me.chkPFinish.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.chkPFinish.Location = New System.Drawing.Point(530, 4)
        Me.chkPFinish.Name = "chkPFinish"
        Me.chkPFinish.Size = New System.Drawing.Size(86, 20)
        Me.chkPFinish.TabIndex = 2
        Me.chkPFinish.Text = "打印发货单"
        '
        'chkAutoFinish
        '
        Me.chkAutoFinish.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.chkAutoFinish.Location = New System.Drawing.Point(662, 4)
        Me.chkAutoFinish.Name = "chkAutoFinish"
        Me.chkAutoFinish.Size = New System.Drawing.Size(73, 20)
        Me.chkAutoFinish.TabIndex = 4
        Me.chkAutoFinish.Text = "自动交货"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.Location = New System.Drawing.Point(83, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "出货员编号"
        '
        'txtENo
        '
        Me.txtENo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtENo.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtENo.Location = New System.Drawing.Point(147, 5)
        Me.txtENo.Name = "txtENo"
        Me.txtENo.Size = New System.Drawing.Size(63, 21)
        Me.txtENo.TabIndex = 0
        '
        'txtEName
        '
        Me.txtEName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEName.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtEName.Location = New System.Drawing.Point(243, 5)
        Me.txtEName.Name = "txtEName"
        Me.txtEName.ReadOnly = True
        Me.txtEName.Size = New System.Drawing.Size(76, 21)
        Me.txtEName.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label3.Location = New System.Drawing.Point(216, 7)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "姓名"
        '
        'cmdFinished
        '
        Me.cmdFinished.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmdFinished.Location = New System.Drawing.Point(785, 591)
        Me.cmdFinished.Name = "cmdFinished"
        Me.cmdFinished.Size = New System.Drawing.Size(69, 24)
        Me.cmdFinished.TabIndex = 10
        Me.cmdFinished.Text = "质检(&P)"
        Me.cmdFinished.Visible = False
        '
        'cmdReDoTo
        '
        Me.cmdReDoTo.AutoSize = True
        Me.cmdReDoTo.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmdReDoTo.Location = New System.Drawing.Point(895, 548)
        Me.cmdReDoTo.Name = "cmdReDoTo"
        Me.cmdReDoTo.Size = New System.Drawing.Size(74, 24)
        Me.cmdReDoTo.TabIndex = 9
        Me.cmdReDoTo.Text = "返工到(&B)"
        Me.cmdReDoTo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdPCard
        '
        Me.cmdPCard.AutoSize = True
        Me.cmdPCard.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmdPCard.Location = New System.Drawing.Point(746, 548)
        Me.cmdPCard.Name = "cmdPCard"
        Me.cmdPCard.Size = New System.Drawing.Size(74, 24)
        Me.cmdPCard.TabIndex = 8
        Me.cmdPCard.Text = "制卡(&A)"
        '
        'msgResult
        '
        Me.msgResult.Location = New System.Drawing.Point(2, 28)
        Me.msgResult.Name = "msgResult"
        Me.msgResult.OcxState = CType(resources.GetObject("msgResult.OcxState"), System.Windows.Forms.AxHost.State)
        Me.msgResult.Size = New System.Drawing.Size(990, 518)
        Me.msgResult.TabIndex = 5
        Me.msgResult.TabStop = False
        '
        'cmdClear
        '
        Me.cmdClear.AutoSize = True
        Me.cmdClear.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmdClear.Location = New System.Drawing.Point(590, 548)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.Size = New System.Drawing.Size(74, 24)
        Me.cmdClear.TabIndex = 7
        Me.cmdClear.Text = "清空(&C)"
        '
        'txtDept
        '
        Me.txtDept.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDept.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtDept.Location = New System.Drawing.Point(355, 5)
        Me.txtDept.Name = "txtDept"
        Me.txtDept.ReadOnly = True
        Me.txtDept.Size = New System.Drawing.Size(58, 21)
        Me.txtDept.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label4.Location = New System.Drawing.Point(323, 7)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 12)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "部门"
        '
        'PrintPreTest
        '
        Me.PrintPreTest.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreTest.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreTest.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreTest.Document = Me.pdocKTJC1
        Me.PrintPreTest.Enabled = True
        Me.PrintPreTest.Icon = CType(resources.GetObject("PrintPreTest.Icon"), System.Drawing.Icon)
        Me.PrintPreTest.Name = "PrintPreTest"
        Me.PrintPreTest.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label5.Location = New System.Drawing.Point(172, 552)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 12)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "备注"
        '
        'txtRemark
        '
        Me.txtRemark.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRemark.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtRemark.Location = New System.Drawing.Point(204, 550)
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.Size = New System.Drawing.Size(92, 21)
        Me.txtRemark.TabIndex = 6
        '
        'chkSameFNo
        '
        Me.chkSameFNo.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.chkSameFNo.Location = New System.Drawing.Point(734, 4)
        Me.chkSameFNo.Name = "chkSameFNo"
        Me.chkSameFNo.Size = New System.Drawing.Size(110, 20)
        Me.chkSameFNo.TabIndex = 4
        Me.chkSameFNo.Text = "显示相同订单号"
        '
        'ctmMsg
        '
        Me.ctmMsg.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFinished, Me.mnuCard, Me.mnuSend, Me.mnuRemove, Me.mnuBackFinish, Me.mnuBackSend, Me.mnuLable, Me.mnuPrintFinished, Me.mnuPro})
        '
        'mnuFinished
        '
        Me.mnuFinished.Index = 0
        Me.mnuFinished.Text = "质检"
        '
        'mnuCard
        '
        Me.mnuCard.Index = 1
        Me.mnuCard.Text = "制卡"
        '
        'mnuSend
        '
        Me.mnuSend.Index = 2
        Me.mnuSend.Text = "送货"
        '
        'mnuRemove
        '
        Me.mnuRemove.Index = 3
        Me.mnuRemove.Text = "排除"
        '
        'mnuBackFinish
        '
        Me.mnuBackFinish.Index = 4
        Me.mnuBackFinish.Text = "取消质检"
        '
        'mnuBackSend
        '
        Me.mnuBackSend.Index = 5
        Me.mnuBackSend.Text = "取消送货"
        '
        'mnuLable
        '
        Me.mnuLable.Index = 6
        Me.mnuLable.Text = "标签"
        '
        'mnuPrintFinished
        '
        Me.mnuPrintFinished.Index = 7
        Me.mnuPrintFinished.Text = "发货单"
        '
        'mnuPro
        '
        Me.mnuPro.Index = 8
        Me.mnuPro.Text = "制作过程"
        '
        'cboFrmKind
        '
        Me.cboFrmKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFrmKind.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cboFrmKind.Items.AddRange(New Object() {"质检", "发货", "质检发货"})
        Me.cboFrmKind.Location = New System.Drawing.Point(4, 5)
        Me.cboFrmKind.Name = "cboFrmKind"
        Me.cboFrmKind.Size = New System.Drawing.Size(74, 20)
        Me.cboFrmKind.TabIndex = 12
        '
        'lblContents
        '
        Me.lblContents.AutoSize = True
        Me.lblContents.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblContents.ForeColor = System.Drawing.Color.Red
        Me.lblContents.Location = New System.Drawing.Point(596, 576)
        Me.lblContents.Name = "lblContents"
        Me.lblContents.Size = New System.Drawing.Size(415, 12)
        Me.lblContents.TabIndex = 13
        Me.lblContents.Text = "当前时段需要发货的共××份，其中通过质检的有××份,×份已发货。"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Red
        Me.Label7.Location = New System.Drawing.Point(924, 598)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(415, 12)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "当前客户需要发货的共××份，其中通过质检的有××份,×份已发货。"
        Me.Label7.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label8.Location = New System.Drawing.Point(4, 600)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(17, 12)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "到"
        '
        'dtpStart
        '
        Me.dtpStart.CustomFormat = "yyyy-MM-dd HH:mm:ss"
        Me.dtpStart.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.dtpStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStart.Location = New System.Drawing.Point(26, 574)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(123, 21)
        Me.dtpStart.TabIndex = 14
        '
        'dtpEnd
        '
        Me.dtpEnd.CustomFormat = "yyyy-MM-dd HH:mm:ss"
        Me.dtpEnd.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.dtpEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEnd.Location = New System.Drawing.Point(26, 598)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.Size = New System.Drawing.Size(123, 21)
        Me.dtpEnd.TabIndex = 15
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label9.Location = New System.Drawing.Point(4, 576)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(17, 12)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "从"
        '
        'cboArea
        '
        Me.cboArea.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cboArea.Location = New System.Drawing.Point(185, 574)
        Me.cboArea.Name = "cboArea"
        Me.cboArea.Size = New System.Drawing.Size(58, 20)
        Me.cboArea.TabIndex = 0
        '
        'txtField
        '
        Me.txtField.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtField.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtField.Location = New System.Drawing.Point(384, 574)
        Me.txtField.Name = "txtField"
        Me.txtField.Size = New System.Drawing.Size(109, 21)
        Me.txtField.TabIndex = 1
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label10.Location = New System.Drawing.Point(355, 576)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(29, 12)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "医院"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboHName
        '
        Me.cboHName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHName.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cboHName.Location = New System.Drawing.Point(384, 574)
        Me.cboHName.Name = "cboHName"
        Me.cboHName.Size = New System.Drawing.Size(127, 20)
        Me.cboHName.TabIndex = 1
        Me.cboHName.TabStop = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label11.Location = New System.Drawing.Point(154, 576)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(29, 12)
        Me.Label11.TabIndex = 9
        Me.Label11.Text = "地区"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboSearchKind
        '
        Me.cboSearchKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSearchKind.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cboSearchKind.Items.AddRange(New Object() {"全部", "未质检", "已质检未发货", "已质检", "已发货"})
        Me.cboSearchKind.Location = New System.Drawing.Point(303, 550)
        Me.cboSearchKind.Name = "cboSearchKind"
        Me.cboSearchKind.Size = New System.Drawing.Size(102, 20)
        Me.cboSearchKind.TabIndex = 19
        '
        'PrintPreC2
        '
        Me.PrintPreC2.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreC2.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreC2.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreC2.Document = Me.pdocKTJC2
        Me.PrintPreC2.Enabled = True
        Me.PrintPreC2.Icon = CType(resources.GetObject("PrintPreC2.Icon"), System.Drawing.Icon)
        Me.PrintPreC2.Name = "PrintPreC2"
        Me.PrintPreC2.Visible = False
        '
        'cmdSearch
        '
        Me.cmdSearch.AutoSize = True
        Me.cmdSearch.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmdSearch.Location = New System.Drawing.Point(512, 548)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(74, 24)
        Me.cmdSearch.TabIndex = 20
        Me.cmdSearch.Text = "显示(&S)"
        '
        'cboTimeKind
        '
        Me.cboTimeKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTimeKind.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cboTimeKind.Items.AddRange(New Object() {"收模时间", "预交货时间", "制作完成时间", "实际发货时间"})
        Me.cboTimeKind.Location = New System.Drawing.Point(154, 598)
        Me.cboTimeKind.Name = "cboTimeKind"
        Me.cboTimeKind.Size = New System.Drawing.Size(108, 20)
        Me.cboTimeKind.TabIndex = 21
        '
        'cmdPrintTable
        '
        Me.cmdPrintTable.AutoSize = True
        Me.cmdPrintTable.Enabled = False
        Me.cmdPrintTable.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmdPrintTable.Location = New System.Drawing.Point(668, 548)
        Me.cmdPrintTable.Name = "cmdPrintTable"
        Me.cmdPrintTable.Size = New System.Drawing.Size(74, 24)
        Me.cmdPrintTable.TabIndex = 22
        Me.cmdPrintTable.Text = "送货单(&P)"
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
        'chkAutoSend
        '
        Me.chkAutoSend.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.chkAutoSend.Location = New System.Drawing.Point(841, 4)
        Me.chkAutoSend.Name = "chkAutoSend"
        Me.chkAutoSend.Size = New System.Drawing.Size(73, 20)
        Me.chkAutoSend.TabIndex = 23
        Me.chkAutoSend.Text = "自动发货"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label12.Location = New System.Drawing.Point(268, 600)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(53, 12)
        Me.Label12.TabIndex = 16
        Me.Label12.Text = "送货时间"
        '
        'dtpSendTime
        '
        Me.dtpSendTime.CustomFormat = "yyyy-MM-dd HH:mm"
        Me.dtpSendTime.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.dtpSendTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpSendTime.Location = New System.Drawing.Point(321, 598)
        Me.dtpSendTime.Name = "dtpSendTime"
        Me.dtpSendTime.Size = New System.Drawing.Size(85, 21)
        Me.dtpSendTime.TabIndex = 24
        '
        'cboSendTT
        '
        Me.cboSendTT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSendTT.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cboSendTT.Items.AddRange(New Object() {"上午", "下午", "晚上"})
        Me.cboSendTT.Location = New System.Drawing.Point(406, 598)
        Me.cboSendTT.Name = "cboSendTT"
        Me.cboSendTT.Size = New System.Drawing.Size(60, 20)
        Me.cboSendTT.TabIndex = 25
        '
        'chkPrintPrice
        '
        Me.chkPrintPrice.Checked = True
        Me.chkPrintPrice.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPrintPrice.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.chkPrintPrice.Location = New System.Drawing.Point(912, 4)
        Me.chkPrintPrice.Name = "chkPrintPrice"
        Me.chkPrintPrice.Size = New System.Drawing.Size(74, 20)
        Me.chkPrintPrice.TabIndex = 26
        Me.chkPrintPrice.Text = "打印金额"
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
        'picLogo
        '
        Me.picLogo.Image = CType(resources.GetObject("picLogo.Image"), System.Drawing.Image)
        Me.picLogo.Location = New System.Drawing.Point(402, 251)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(60, 60)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picLogo.TabIndex = 27
        Me.picLogo.TabStop = False
        Me.picLogo.Visible = False
        '
        'cboPayKind
        '
        Me.cboPayKind.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cboPayKind.Items.AddRange(New Object() {"现金", "月结"})
        Me.cboPayKind.Location = New System.Drawing.Point(512, 574)
        Me.cboPayKind.Name = "cboPayKind"
        Me.cboPayKind.Size = New System.Drawing.Size(58, 20)
        Me.cboPayKind.TabIndex = 28
        '
        'cmdSaveAs
        '
        Me.cmdSaveAs.AutoSize = True
        Me.cmdSaveAs.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmdSaveAs.Location = New System.Drawing.Point(817, 591)
        Me.cmdSaveAs.Name = "cmdSaveAs"
        Me.cmdSaveAs.Size = New System.Drawing.Size(74, 24)
        Me.cmdSaveAs.TabIndex = 29
        Me.cmdSaveAs.Text = "另存为(&E)"
        '
        'cboSalesMan
        '
        Me.cboSalesMan.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cboSalesMan.Location = New System.Drawing.Point(290, 574)
        Me.cboSalesMan.Name = "cboSalesMan"
        Me.cboSalesMan.Size = New System.Drawing.Size(60, 20)
        Me.cboSalesMan.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label6.Location = New System.Drawing.Point(248, 576)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(41, 12)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "业务员"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkOnlyNeedSend
        '
        Me.chkOnlyNeedSend.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.chkOnlyNeedSend.Location = New System.Drawing.Point(477, 600)
        Me.chkOnlyNeedSend.Name = "chkOnlyNeedSend"
        Me.chkOnlyNeedSend.Size = New System.Drawing.Size(123, 19)
        Me.chkOnlyNeedSend.TabIndex = 30
        Me.chkOnlyNeedSend.Text = "仅显示待发货信息"
        '
        'chkTryWithShelf
        '
        Me.chkTryWithShelf.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.chkTryWithShelf.Location = New System.Drawing.Point(619, 600)
        Me.chkTryWithShelf.Name = "chkTryWithShelf"
        Me.chkTryWithShelf.Size = New System.Drawing.Size(173, 19)
        Me.chkTryWithShelf.TabIndex = 30
        Me.chkTryWithShelf.Text = "试戴件－发货时附公司颌架"
        '
        'chkLable
        '
        Me.chkLable.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.chkLable.Location = New System.Drawing.Point(449, 3)
        Me.chkLable.Name = "chkLable"
        Me.chkLable.Size = New System.Drawing.Size(73, 20)
        Me.chkLable.TabIndex = 31
        Me.chkLable.Text = "打印标签"
        '
        'chkPCard
        '
        Me.chkPCard.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.chkPCard.Location = New System.Drawing.Point(614, 4)
        Me.chkPCard.Name = "chkPCard"
        Me.chkPCard.Size = New System.Drawing.Size(48, 20)
        Me.chkPCard.TabIndex = 3
        Me.chkPCard.Text = "制卡"
        '
        'cboCard
        '
        Me.cboCard.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cboCard.Items.AddRange(New Object() {"现金", "月结"})
        Me.cboCard.Location = New System.Drawing.Point(819, 551)
        Me.cboCard.Name = "cboCard"
        Me.cboCard.Size = New System.Drawing.Size(74, 20)
        Me.cboCard.TabIndex = 32
        '
        'frmFinished
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 14)
        Me.ClientSize = New System.Drawing.Size(994, 623)
        Me.Controls.Add(Me.cboCard)
        Me.Controls.Add(Me.chkLable)
        Me.Controls.Add(Me.chkOnlyNeedSend)
        Me.Controls.Add(Me.cmdSaveAs)
        Me.Controls.Add(Me.cboPayKind)
        Me.Controls.Add(Me.picLogo)
        Me.Controls.Add(Me.chkPrintPrice)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.lblContents)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtFNo)
        Me.Controls.Add(Me.txtENo)
        Me.Controls.Add(Me.txtEName)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtDept)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtRemark)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtField)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.dtpSendTime)
        Me.Controls.Add(Me.cboSendTT)
        Me.Controls.Add(Me.chkAutoSend)
        Me.Controls.Add(Me.cmdPrintTable)
        Me.Controls.Add(Me.cboTimeKind)
        Me.Controls.Add(Me.cmdSearch)
        Me.Controls.Add(Me.cboSearchKind)
        Me.Controls.Add(Me.dtpStart)
        Me.Controls.Add(Me.dtpEnd)
        Me.Controls.Add(Me.cboFrmKind)
        Me.Controls.Add(Me.chkSameFNo)
        Me.Controls.Add(Me.chkAutoFinish)
        Me.Controls.Add(Me.chkPCard)
        Me.Controls.Add(Me.msgResult)
        Me.Controls.Add(Me.chkPFinish)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdFinished)
        Me.Controls.Add(Me.cmdReDoTo)
        Me.Controls.Add(Me.cmdPCard)
        Me.Controls.Add(Me.cmdClear)
        Me.Controls.Add(Me.cboArea)
        Me.Controls.Add(Me.cboHName)
        Me.Controls.Add(Me.cboSalesMan)
        Me.Controls.Add(Me.chkTryWithShelf)
        Me.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmFinished"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "质检发货"
        CType(Me.msgResult, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
