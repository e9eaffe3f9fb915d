Partial Class frmNewSendOrder
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNewSendOrder))
        Me.grpLeft = New System.Windows.Forms.GroupBox
        Me.lstSendItem = New System.Windows.Forms.ListBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblHosFCount = New System.Windows.Forms.Label
        Me.lblHosSendCount = New System.Windows.Forms.Label
        Me.lblAreaFCount = New System.Windows.Forms.Label
        Me.lblAreaSendCount = New System.Windows.Forms.Label
        Me.lblSellSendCount = New System.Windows.Forms.Label
        Me.lblSellFCount = New System.Windows.Forms.Label
        Me.radHos = New System.Windows.Forms.RadioButton
        Me.radArea = New System.Windows.Forms.RadioButton
        Me.radSeller = New System.Windows.Forms.RadioButton
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.chkTryWithShelf = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtBoxNo = New System.Windows.Forms.TextBox
        Me.txtFNo = New System.Windows.Forms.TextBox
        Me.txtDeliveryNum = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtSendNum = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkSend = New System.Windows.Forms.CheckBox
        Me.chkOLable = New System.Windows.Forms.CheckBox
        Me.btnPrintDeliver = New System.Windows.Forms.Button
        Me.chkDoCard = New System.Windows.Forms.CheckBox
        Me.lblAllCount = New System.Windows.Forms.Label
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.chkDoctor = New System.Windows.Forms.CheckBox
        Me.cboPrint = New System.Windows.Forms.ComboBox
        Me.chkPrintOne = New System.Windows.Forms.CheckBox
        Me.PanZDYdc = New System.Windows.Forms.Panel
        Me.chkOutput = New System.Windows.Forms.CheckBox
        Me.cmbMBname = New System.Windows.Forms.ComboBox
        Me.cmdSend = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.chkLable = New System.Windows.Forms.CheckBox
        Me.chkPrintCard = New System.Windows.Forms.CheckBox
        Me.chkSendOrder = New System.Windows.Forms.CheckBox
        Me.chkDeliverNo = New System.Windows.Forms.CheckBox
        Me.dgvDetail = New System.Windows.Forms.DataGridView
        Me.chk = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.MID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.订单号 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.客户单号 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.收模日期 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.地区 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.业务员 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.医院 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.医生 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.患者 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.金额 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.发货时间 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.制作内容 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.牙位 = New System.Windows.Forms.DataGridViewImageColumn
        Me.备注 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Pos = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiCard = New System.Windows.Forms.ToolStripMenuItem
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.grpLeft.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.PanZDYdc.SuspendLayout()
        CType(Me.dgvDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpLeft
        '
        Me.grpLeft.Controls.Add(Me.lstSendItem)
        Me.grpLeft.Controls.Add(Me.Panel2)
        Me.grpLeft.Controls.Add(Me.Panel3)
        Me.grpLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.grpLeft.Location = New System.Drawing.Point(0, 0)
        Me.grpLeft.Name = "grpLeft"
        Me.grpLeft.Size = New System.Drawing.Size(202, 573)
        Me.grpLeft.TabIndex = 1
        Me.grpLeft.TabStop = False
        Me.grpLeft.Text = "装箱发货"
        '
        'lstSendItem
        '
        Me.lstSendItem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstSendItem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstSendItem.ItemHeight = 12
        Me.lstSendItem.Location = New System.Drawing.Point(3, 269)
        Me.lstSendItem.Name = "lstSendItem"
        Me.lstSendItem.Size = New System.Drawing.Size(196, 301)
        Me.lstSendItem.TabIndex = 10
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.lblHosFCount)
        Me.Panel2.Controls.Add(Me.lblHosSendCount)
        Me.Panel2.Controls.Add(Me.lblAreaFCount)
        Me.Panel2.Controls.Add(Me.lblAreaSendCount)
        Me.Panel2.Controls.Add(Me.lblSellSendCount)
        Me.Panel2.Controls.Add(Me.lblSellFCount)
        Me.Panel2.Controls.Add(Me.radHos)
        Me.Panel2.Controls.Add(Me.radArea)
        Me.Panel2.Controls.Add(Me.radSeller)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Location = New System.Drawing.Point(2, 153)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(196, 116)
        Me.Panel2.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label3.Location = New System.Drawing.Point(1, 3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(62, 22)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "种类"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label4.Location = New System.Drawing.Point(63, 3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 22)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "订单数量"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label5.Location = New System.Drawing.Point(128, 3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(65, 22)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "送货单数"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblHosFCount
        '
        Me.lblHosFCount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHosFCount.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblHosFCount.Location = New System.Drawing.Point(63, 25)
        Me.lblHosFCount.Name = "lblHosFCount"
        Me.lblHosFCount.Size = New System.Drawing.Size(65, 28)
        Me.lblHosFCount.TabIndex = 0
        Me.lblHosFCount.Text = "0"
        Me.lblHosFCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblHosSendCount
        '
        Me.lblHosSendCount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHosSendCount.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblHosSendCount.Location = New System.Drawing.Point(128, 25)
        Me.lblHosSendCount.Name = "lblHosSendCount"
        Me.lblHosSendCount.Size = New System.Drawing.Size(65, 28)
        Me.lblHosSendCount.TabIndex = 0
        Me.lblHosSendCount.Text = "0"
        Me.lblHosSendCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAreaFCount
        '
        Me.lblAreaFCount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAreaFCount.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblAreaFCount.Location = New System.Drawing.Point(63, 53)
        Me.lblAreaFCount.Name = "lblAreaFCount"
        Me.lblAreaFCount.Size = New System.Drawing.Size(65, 28)
        Me.lblAreaFCount.TabIndex = 0
        Me.lblAreaFCount.Text = "0"
        Me.lblAreaFCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAreaSendCount
        '
        Me.lblAreaSendCount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAreaSendCount.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblAreaSendCount.Location = New System.Drawing.Point(128, 53)
        Me.lblAreaSendCount.Name = "lblAreaSendCount"
        Me.lblAreaSendCount.Size = New System.Drawing.Size(65, 28)
        Me.lblAreaSendCount.TabIndex = 0
        Me.lblAreaSendCount.Text = "0"
        Me.lblAreaSendCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSellSendCount
        '
        Me.lblSellSendCount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSellSendCount.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblSellSendCount.Location = New System.Drawing.Point(128, 81)
        Me.lblSellSendCount.Name = "lblSellSendCount"
        Me.lblSellSendCount.Size = New System.Drawing.Size(65, 27)
        Me.lblSellSendCount.TabIndex = 0
        Me.lblSellSendCount.Text = "0"
        Me.lblSellSendCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSellFCount
        '
        Me.lblSellFCount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSellFCount.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblSellFCount.Location = New System.Drawing.Point(63, 81)
        Me.lblSellFCount.Name = "lblSellFCount"
        Me.lblSellFCount.Size = New System.Drawing.Size(65, 27)
        Me.lblSellFCount.TabIndex = 0
        Me.lblSellFCount.Text = "0"
        Me.lblSellFCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'radHos
        '
        Me.radHos.Location = New System.Drawing.Point(2, 26)
        Me.radHos.Name = "radHos"
        Me.radHos.Size = New System.Drawing.Size(47, 26)
        Me.radHos.TabIndex = 3
        Me.radHos.Text = "医院"
        '
        'radArea
        '
        Me.radArea.Location = New System.Drawing.Point(2, 54)
        Me.radArea.Name = "radArea"
        Me.radArea.Size = New System.Drawing.Size(50, 26)
        Me.radArea.TabIndex = 3
        Me.radArea.Text = "地区"
        '
        'radSeller
        '
        Me.radSeller.Location = New System.Drawing.Point(2, 82)
        Me.radSeller.Name = "radSeller"
        Me.radSeller.Size = New System.Drawing.Size(60, 25)
        Me.radSeller.TabIndex = 3
        Me.radSeller.Text = "业务员"
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label7.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label7.Location = New System.Drawing.Point(1, 81)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(62, 27)
        Me.Label7.TabIndex = 0
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label9.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label9.Location = New System.Drawing.Point(1, 53)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(62, 28)
        Me.Label9.TabIndex = 5
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label8.Location = New System.Drawing.Point(1, 25)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(62, 28)
        Me.Label8.TabIndex = 4
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Panel1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(3, 17)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(196, 252)
        Me.Panel3.TabIndex = 6
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.chkTryWithShelf)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtBoxNo)
        Me.Panel1.Controls.Add(Me.txtFNo)
        Me.Panel1.Controls.Add(Me.txtDeliveryNum)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.txtSendNum)
        Me.Panel1.Location = New System.Drawing.Point(2, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(193, 133)
        Me.Panel1.TabIndex = 0
        '
        'chkTryWithShelf
        '
        Me.chkTryWithShelf.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.chkTryWithShelf.Location = New System.Drawing.Point(13, 111)
        Me.chkTryWithShelf.Name = "chkTryWithShelf"
        Me.chkTryWithShelf.Size = New System.Drawing.Size(173, 19)
        Me.chkTryWithShelf.TabIndex = 31
        Me.chkTryWithShelf.Text = "试戴件－发货时附公司颌架"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(-1, 86)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "快递单号"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(23, 61)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(29, 12)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "盒号"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "订单号"
        '
        'txtBoxNo
        '
        Me.txtBoxNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBoxNo.Location = New System.Drawing.Point(54, 59)
        Me.txtBoxNo.Name = "txtBoxNo"
        Me.txtBoxNo.Size = New System.Drawing.Size(134, 21)
        Me.txtBoxNo.TabIndex = 1
        '
        'txtFNo
        '
        Me.txtFNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFNo.Location = New System.Drawing.Point(54, 33)
        Me.txtFNo.Name = "txtFNo"
        Me.txtFNo.Size = New System.Drawing.Size(134, 21)
        Me.txtFNo.TabIndex = 0
        '
        'txtDeliveryNum
        '
        Me.txtDeliveryNum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDeliveryNum.Location = New System.Drawing.Point(54, 84)
        Me.txtDeliveryNum.Name = "txtDeliveryNum"
        Me.txtDeliveryNum.Size = New System.Drawing.Size(134, 21)
        Me.txtDeliveryNum.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(-1, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 12)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "送货单号"
        '
        'txtSendNum
        '
        Me.txtSendNum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSendNum.Location = New System.Drawing.Point(54, 7)
        Me.txtSendNum.Name = "txtSendNum"
        Me.txtSendNum.ReadOnly = True
        Me.txtSendNum.Size = New System.Drawing.Size(134, 21)
        Me.txtSendNum.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkSend)
        Me.GroupBox1.Controls.Add(Me.chkOLable)
        Me.GroupBox1.Controls.Add(Me.btnPrintDeliver)
        Me.GroupBox1.Controls.Add(Me.chkDoCard)
        Me.GroupBox1.Controls.Add(Me.lblAllCount)
        Me.GroupBox1.Controls.Add(Me.Panel4)
        Me.GroupBox1.Controls.Add(Me.PanZDYdc)
        Me.GroupBox1.Controls.Add(Me.cmdSend)
        Me.GroupBox1.Controls.Add(Me.cmdClose)
        Me.GroupBox1.Controls.Add(Me.chkLable)
        Me.GroupBox1.Controls.Add(Me.chkPrintCard)
        Me.GroupBox1.Controls.Add(Me.chkSendOrder)
        Me.GroupBox1.Controls.Add(Me.chkDeliverNo)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.Location = New System.Drawing.Point(202, 480)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(750, 93)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'chkSend
        '
        Me.chkSend.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSend.AutoSize = True
        Me.chkSend.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.chkSend.Location = New System.Drawing.Point(640, 24)
        Me.chkSend.Name = "chkSend"
        Me.chkSend.Size = New System.Drawing.Size(60, 16)
        Me.chkSend.TabIndex = 132
        Me.chkSend.Text = "发货单"
        '
        'chkOLable
        '
        Me.chkOLable.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkOLable.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.chkOLable.Location = New System.Drawing.Point(217, 74)
        Me.chkOLable.Name = "chkOLable"
        Me.chkOLable.Size = New System.Drawing.Size(86, 18)
        Me.chkOLable.TabIndex = 131
        Me.chkOLable.Text = "扫描打标签"
        '
        'btnPrintDeliver
        '
        Me.btnPrintDeliver.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrintDeliver.Location = New System.Drawing.Point(671, 67)
        Me.btnPrintDeliver.Name = "btnPrintDeliver"
        Me.btnPrintDeliver.Size = New System.Drawing.Size(73, 25)
        Me.btnPrintDeliver.TabIndex = 129
        Me.btnPrintDeliver.Text = "快递单(&D)"
        Me.ToolTip1.SetToolTip(Me.btnPrintDeliver, "打印快递单")
        '
        'chkDoCard
        '
        Me.chkDoCard.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkDoCard.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.chkDoCard.Location = New System.Drawing.Point(217, 57)
        Me.chkDoCard.Name = "chkDoCard"
        Me.chkDoCard.Size = New System.Drawing.Size(86, 18)
        Me.chkDoCard.TabIndex = 127
        Me.chkDoCard.Text = "扫描时制卡"
        '
        'lblAllCount
        '
        Me.lblAllCount.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblAllCount.ForeColor = System.Drawing.Color.Red
        Me.lblAllCount.Location = New System.Drawing.Point(6, 7)
        Me.lblAllCount.Name = "lblAllCount"
        Me.lblAllCount.Size = New System.Drawing.Size(209, 52)
        Me.lblAllCount.TabIndex = 126
        Me.lblAllCount.Text = "?份发货单？份订单代发货，当前显示？份订单"
        '
        'Panel4
        '
        Me.Panel4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.chkDoctor)
        Me.Panel4.Controls.Add(Me.cboPrint)
        Me.Panel4.Controls.Add(Me.chkPrintOne)
        Me.Panel4.Location = New System.Drawing.Point(310, 61)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(253, 25)
        Me.Panel4.TabIndex = 125
        '
        'chkDoctor
        '
        Me.chkDoctor.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkDoctor.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.chkDoctor.Location = New System.Drawing.Point(191, 3)
        Me.chkDoctor.Name = "chkDoctor"
        Me.chkDoctor.Size = New System.Drawing.Size(66, 18)
        Me.chkDoctor.TabIndex = 108
        Me.chkDoctor.Text = "分医生"
        Me.chkDoctor.Visible = False
        '
        'cboPrint
        '
        Me.cboPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboPrint.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrint.Location = New System.Drawing.Point(4, 1)
        Me.cboPrint.Name = "cboPrint"
        Me.cboPrint.Size = New System.Drawing.Size(110, 20)
        Me.cboPrint.TabIndex = 107
        '
        'chkPrintOne
        '
        Me.chkPrintOne.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkPrintOne.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.chkPrintOne.Location = New System.Drawing.Point(120, 2)
        Me.chkPrintOne.Name = "chkPrintOne"
        Me.chkPrintOne.Size = New System.Drawing.Size(79, 18)
        Me.chkPrintOne.TabIndex = 25
        Me.chkPrintOne.Text = "自动打印"
        '
        'PanZDYdc
        '
        Me.PanZDYdc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanZDYdc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanZDYdc.Controls.Add(Me.chkOutput)
        Me.PanZDYdc.Controls.Add(Me.cmbMBname)
        Me.PanZDYdc.Location = New System.Drawing.Point(310, 19)
        Me.PanZDYdc.Name = "PanZDYdc"
        Me.PanZDYdc.Size = New System.Drawing.Size(190, 29)
        Me.PanZDYdc.TabIndex = 124
        '
        'chkOutput
        '
        Me.chkOutput.AutoSize = True
        Me.chkOutput.Location = New System.Drawing.Point(119, 5)
        Me.chkOutput.Name = "chkOutput"
        Me.chkOutput.Size = New System.Drawing.Size(72, 16)
        Me.chkOutput.TabIndex = 115
        Me.chkOutput.Text = "自动导出"
        Me.chkOutput.UseVisualStyleBackColor = True
        '
        'cmbMBname
        '
        Me.cmbMBname.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbMBname.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMBname.FormattingEnabled = True
        Me.cmbMBname.Location = New System.Drawing.Point(3, 4)
        Me.cmbMBname.Name = "cmbMBname"
        Me.cmbMBname.Size = New System.Drawing.Size(110, 20)
        Me.cmbMBname.TabIndex = 114
        '
        'cmdSend
        '
        Me.cmdSend.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSend.Location = New System.Drawing.Point(585, 43)
        Me.cmdSend.Name = "cmdSend"
        Me.cmdSend.Size = New System.Drawing.Size(80, 48)
        Me.cmdSend.TabIndex = 122
        Me.cmdSend.Text = "发货(&S)"
        Me.ToolTip1.SetToolTip(Me.cmdSend, "对第一列选中订单进行发货")
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.Location = New System.Drawing.Point(671, 43)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(73, 25)
        Me.cmdClose.TabIndex = 121
        Me.cmdClose.Text = "关闭(&C)"
        '
        'chkLable
        '
        Me.chkLable.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkLable.AutoSize = True
        Me.chkLable.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.chkLable.Location = New System.Drawing.Point(592, 24)
        Me.chkLable.Name = "chkLable"
        Me.chkLable.Size = New System.Drawing.Size(48, 16)
        Me.chkLable.TabIndex = 130
        Me.chkLable.Text = "标签"
        '
        'chkPrintCard
        '
        Me.chkPrintCard.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkPrintCard.AutoSize = True
        Me.chkPrintCard.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.chkPrintCard.Location = New System.Drawing.Point(544, 24)
        Me.chkPrintCard.Name = "chkPrintCard"
        Me.chkPrintCard.Size = New System.Drawing.Size(48, 16)
        Me.chkPrintCard.TabIndex = 123
        Me.chkPrintCard.Text = "制卡"
        '
        'chkSendOrder
        '
        Me.chkSendOrder.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSendOrder.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.chkSendOrder.Location = New System.Drawing.Point(217, 38)
        Me.chkSendOrder.Name = "chkSendOrder"
        Me.chkSendOrder.Size = New System.Drawing.Size(105, 18)
        Me.chkSendOrder.TabIndex = 133
        Me.chkSendOrder.Text = "扫描打发单货"
        '
        'chkDeliverNo
        '
        Me.chkDeliverNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkDeliverNo.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.chkDeliverNo.Location = New System.Drawing.Point(217, 10)
        Me.chkDeliverNo.Name = "chkDeliverNo"
        Me.chkDeliverNo.Size = New System.Drawing.Size(105, 32)
        Me.chkDeliverNo.TabIndex = 128
        Me.chkDeliverNo.Text = "装箱发货单形成时打印快递单"
        '
        'dgvDetail
        '
        Me.dgvDetail.AllowUserToResizeRows = False
        Me.dgvDetail.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDetail.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.chk, Me.MID, Me.订单号, Me.客户单号, Me.收模日期, Me.地区, Me.业务员, Me.医院, Me.医生, Me.患者, Me.金额, Me.发货时间, Me.制作内容, Me.牙位, Me.备注, Me.Pos})
        Me.dgvDetail.ContextMenuStrip = Me.ContextMenuStrip1
        Me.dgvDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDetail.Location = New System.Drawing.Point(202, 0)
        Me.dgvDetail.MultiSelect = False
        Me.dgvDetail.Name = "dgvDetail"
        Me.dgvDetail.RowHeadersVisible = False
        Me.dgvDetail.RowTemplate.Height = 23
        Me.dgvDetail.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvDetail.Size = New System.Drawing.Size(750, 480)
        Me.dgvDetail.TabIndex = 3
        '
        'chk
        '
        Me.chk.HeaderText = "选择"
        Me.chk.Name = "chk"
        Me.chk.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.chk.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.chk.ToolTipText = "选择表头进行全选和全不选操作"
        '
        'MID
        '
        Me.MID.HeaderText = "MID"
        Me.MID.Name = "MID"
        Me.MID.Visible = False
        '
        '订单号
        '
        Me.订单号.HeaderText = "订单号"
        Me.订单号.Name = "订单号"
        Me.订单号.ReadOnly = True
        '
        '客户单号
        '
        Me.客户单号.HeaderText = "客户单号"
        Me.客户单号.Name = "客户单号"
        '
        '收模日期
        '
        Me.收模日期.HeaderText = "收模日期"
        Me.收模日期.Name = "收模日期"
        Me.收模日期.ReadOnly = True
        '
        '地区
        '
        Me.地区.HeaderText = "地区"
        Me.地区.Name = "地区"
        Me.地区.ReadOnly = True
        '
        '业务员
        '
        Me.业务员.HeaderText = "业务员"
        Me.业务员.Name = "业务员"
        Me.业务员.ReadOnly = True
        '
        '医院
        '
        Me.医院.HeaderText = "医院"
        Me.医院.Name = "医院"
        Me.医院.ReadOnly = True
        '
        '医生
        '
        Me.医生.HeaderText = "医生"
        Me.医生.Name = "医生"
        Me.医生.ReadOnly = True
        '
        '患者
        '
        Me.患者.HeaderText = "患者"
        Me.患者.Name = "患者"
        Me.患者.ReadOnly = True
        '
        '金额
        '
        Me.金额.HeaderText = "金额"
        Me.金额.Name = "金额"
        Me.金额.ReadOnly = True
        '
        '发货时间
        '
        Me.发货时间.HeaderText = "发货时间"
        Me.发货时间.Name = "发货时间"
        Me.发货时间.ReadOnly = True
        '
        '制作内容
        '
        Me.制作内容.HeaderText = "制作内容"
        Me.制作内容.Name = "制作内容"
        Me.制作内容.ReadOnly = True
        '
        '牙位
        '
        Me.牙位.HeaderText = "牙位"
        Me.牙位.Name = "牙位"
        Me.牙位.ReadOnly = True
        '
        '备注
        '
        Me.备注.HeaderText = "备注"
        Me.备注.Name = "备注"
        Me.备注.ReadOnly = True
        '
        'Pos
        '
        Me.Pos.HeaderText = "Pos"
        Me.Pos.Name = "Pos"
        Me.Pos.Visible = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiDelete, Me.tsmiCard})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(118, 48)
        '
        'tsmiDelete
        '
        Me.tsmiDelete.Name = "tsmiDelete"
        Me.tsmiDelete.Size = New System.Drawing.Size(117, 22)
        Me.tsmiDelete.Text = "删除(&D)"
        '
        'tsmiCard
        '
        Me.tsmiCard.Name = "tsmiCard"
        Me.tsmiCard.Size = New System.Drawing.Size(117, 22)
        Me.tsmiCard.Text = "制卡(&C)"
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
        'frmNewSendOrder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(952, 573)
        Me.Controls.Add(Me.dgvDetail)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grpLeft)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmNewSendOrder"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "装箱发货"
        Me.grpLeft.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.PanZDYdc.ResumeLayout(False)
        Me.PanZDYdc.PerformLayout()
        CType(Me.dgvDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
