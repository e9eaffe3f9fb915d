<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSendInfo
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lstKind = New System.Windows.Forms.ListBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.rdbSalesMan = New System.Windows.Forms.RadioButton()
        Me.rdbArea = New System.Windows.Forms.RadioButton()
        Me.rdbHName = New System.Windows.Forms.RadioButton()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtAim = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.comExCom = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtSendNum = New System.Windows.Forms.TextBox()
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker()
        Me.txtOrder = New System.Windows.Forms.TextBox()
        Me.dtpStart = New System.Windows.Forms.DateTimePicker()
        Me.txtExpressN = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnOutput = New System.Windows.Forms.Button()
        Me.btnHidden = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnOutputAll = New System.Windows.Forms.Button()
        Me.printB = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.dgvTotal = New System.Windows.Forms.DataGridView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmnuDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.dgvDetail = New System.Windows.Forms.DataGridView()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmnuDeleteSendInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.dgvTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.dgvDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Panel2)
        Me.GroupBox1.Controls.Add(Me.pnlTop)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(229, 603)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "条件"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lstKind)
        Me.Panel2.Controls.Add(Me.GroupBox3)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(3, 234)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(223, 366)
        Me.Panel2.TabIndex = 35
        '
        'lstKind
        '
        Me.lstKind.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstKind.ItemHeight = 12
        Me.lstKind.Location = New System.Drawing.Point(0, 40)
        Me.lstKind.Name = "lstKind"
        Me.lstKind.Size = New System.Drawing.Size(223, 326)
        Me.lstKind.TabIndex = 29
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.btnDelete)
        Me.GroupBox3.Controls.Add(Me.rdbSalesMan)
        Me.GroupBox3.Controls.Add(Me.rdbArea)
        Me.GroupBox3.Controls.Add(Me.rdbHName)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox3.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(223, 40)
        Me.GroupBox3.TabIndex = 28
        Me.GroupBox3.TabStop = False
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(172, 14)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(20, 19)
        Me.btnDelete.TabIndex = 3
        Me.btnDelete.Text = "ⅹ"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'rdbSalesMan
        '
        Me.rdbSalesMan.Location = New System.Drawing.Point(110, 17)
        Me.rdbSalesMan.Name = "rdbSalesMan"
        Me.rdbSalesMan.Size = New System.Drawing.Size(60, 16)
        Me.rdbSalesMan.TabIndex = 2
        Me.rdbSalesMan.Text = "业务员"
        '
        'rdbArea
        '
        Me.rdbArea.Location = New System.Drawing.Point(60, 17)
        Me.rdbArea.Name = "rdbArea"
        Me.rdbArea.Size = New System.Drawing.Size(48, 16)
        Me.rdbArea.TabIndex = 1
        Me.rdbArea.Text = "地区"
        '
        'rdbHName
        '
        Me.rdbHName.Location = New System.Drawing.Point(10, 17)
        Me.rdbHName.Name = "rdbHName"
        Me.rdbHName.Size = New System.Drawing.Size(48, 16)
        Me.rdbHName.TabIndex = 0
        Me.rdbHName.Text = "医院"
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.Label5)
        Me.pnlTop.Controls.Add(Me.btnSearch)
        Me.pnlTop.Controls.Add(Me.Label1)
        Me.pnlTop.Controls.Add(Me.txtAim)
        Me.pnlTop.Controls.Add(Me.Label2)
        Me.pnlTop.Controls.Add(Me.Label7)
        Me.pnlTop.Controls.Add(Me.Label3)
        Me.pnlTop.Controls.Add(Me.comExCom)
        Me.pnlTop.Controls.Add(Me.Label4)
        Me.pnlTop.Controls.Add(Me.Label6)
        Me.pnlTop.Controls.Add(Me.txtSendNum)
        Me.pnlTop.Controls.Add(Me.dtpEnd)
        Me.pnlTop.Controls.Add(Me.txtOrder)
        Me.pnlTop.Controls.Add(Me.dtpStart)
        Me.pnlTop.Controls.Add(Me.txtExpressN)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(3, 17)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(223, 217)
        Me.pnlTop.TabIndex = 34
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(2, 41)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 16)
        Me.Label5.TabIndex = 21
        Me.Label5.Text = "结束时间"
        '
        'btnSearch
        '
        Me.btnSearch.Location = New System.Drawing.Point(185, 93)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(34, 80)
        Me.btnSearch.TabIndex = 33
        Me.btnSearch.Text = "查询(&S)"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(2, 73)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 16)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "送货单号"
        '
        'txtAim
        '
        Me.txtAim.Location = New System.Drawing.Point(58, 194)
        Me.txtAim.Name = "txtAim"
        Me.txtAim.Size = New System.Drawing.Size(119, 21)
        Me.txtAim.TabIndex = 32
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(2, 135)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 16)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "快递单号"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(2, 197)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 16)
        Me.Label7.TabIndex = 31
        Me.Label7.Text = "目的"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(2, 104)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 16)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "订单号"
        '
        'comExCom
        '
        Me.comExCom.Location = New System.Drawing.Point(58, 164)
        Me.comExCom.Name = "comExCom"
        Me.comExCom.Size = New System.Drawing.Size(119, 20)
        Me.comExCom.TabIndex = 30
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(2, 166)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 16)
        Me.Label4.TabIndex = 20
        Me.Label4.Text = "快递公司"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(2, 10)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 16)
        Me.Label6.TabIndex = 22
        Me.Label6.Text = "开始时间"
        '
        'txtSendNum
        '
        Me.txtSendNum.Location = New System.Drawing.Point(58, 71)
        Me.txtSendNum.Name = "txtSendNum"
        Me.txtSendNum.Size = New System.Drawing.Size(119, 21)
        Me.txtSendNum.TabIndex = 23
        '
        'dtpEnd
        '
        Me.dtpEnd.CustomFormat = "yyyy-MM-dd HH:mm:ss"
        Me.dtpEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEnd.Location = New System.Drawing.Point(58, 38)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.Size = New System.Drawing.Size(119, 21)
        Me.dtpEnd.TabIndex = 27
        '
        'txtOrder
        '
        Me.txtOrder.Location = New System.Drawing.Point(58, 102)
        Me.txtOrder.Name = "txtOrder"
        Me.txtOrder.Size = New System.Drawing.Size(119, 21)
        Me.txtOrder.TabIndex = 24
        '
        'dtpStart
        '
        Me.dtpStart.CustomFormat = "yyyy-MM-dd HH:mm:ss"
        Me.dtpStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStart.Location = New System.Drawing.Point(58, 7)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(119, 21)
        Me.dtpStart.TabIndex = 26
        '
        'txtExpressN
        '
        Me.txtExpressN.Location = New System.Drawing.Point(58, 133)
        Me.txtExpressN.Name = "txtExpressN"
        Me.txtExpressN.Size = New System.Drawing.Size(119, 21)
        Me.txtExpressN.TabIndex = 25
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnOutput)
        Me.GroupBox2.Controls.Add(Me.btnHidden)
        Me.GroupBox2.Controls.Add(Me.btnSave)
        Me.GroupBox2.Controls.Add(Me.btnOutputAll)
        Me.GroupBox2.Controls.Add(Me.printB)
        Me.GroupBox2.Controls.Add(Me.btnClose)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox2.Location = New System.Drawing.Point(229, 541)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(763, 62)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'btnOutput
        '
        Me.btnOutput.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOutput.Location = New System.Drawing.Point(437, 21)
        Me.btnOutput.Name = "btnOutput"
        Me.btnOutput.Size = New System.Drawing.Size(83, 29)
        Me.btnOutput.TabIndex = 9
        Me.btnOutput.Text = "导出明细(&M)"
        '
        'btnHidden
        '
        Me.btnHidden.Location = New System.Drawing.Point(6, 12)
        Me.btnHidden.Name = "btnHidden"
        Me.btnHidden.Size = New System.Drawing.Size(20, 19)
        Me.btnHidden.TabIndex = 8
        Me.btnHidden.Text = "︾"
        Me.ToolTip1.SetToolTip(Me.btnHidden, "隐藏明细表格")
        Me.btnHidden.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Location = New System.Drawing.Point(547, 21)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(83, 29)
        Me.btnSave.TabIndex = 7
        Me.btnSave.Text = "保存(&S)"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnOutputAll
        '
        Me.btnOutputAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOutputAll.Location = New System.Drawing.Point(327, 21)
        Me.btnOutputAll.Name = "btnOutputAll"
        Me.btnOutputAll.Size = New System.Drawing.Size(83, 29)
        Me.btnOutputAll.TabIndex = 4
        Me.btnOutputAll.Text = "导出汇总(&M)"
        '
        'printB
        '
        Me.printB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.printB.Location = New System.Drawing.Point(486, 0)
        Me.printB.Name = "printB"
        Me.printB.Size = New System.Drawing.Size(83, 29)
        Me.printB.TabIndex = 5
        Me.printB.Text = "打印(&P)"
        Me.printB.Visible = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(657, 21)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(83, 29)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "关闭(&C)"
        '
        'dgvTotal
        '
        Me.dgvTotal.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTotal.ContextMenuStrip = Me.ContextMenuStrip1
        Me.dgvTotal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvTotal.Location = New System.Drawing.Point(0, 0)
        Me.dgvTotal.MultiSelect = False
        Me.dgvTotal.Name = "dgvTotal"
        Me.dgvTotal.RowTemplate.Height = 23
        Me.dgvTotal.Size = New System.Drawing.Size(763, 295)
        Me.dgvTotal.TabIndex = 2
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmnuDelete})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(125, 26)
        '
        'tsmnuDelete
        '
        Me.tsmnuDelete.Name = "tsmnuDelete"
        Me.tsmnuDelete.Size = New System.Drawing.Size(124, 22)
        Me.tsmnuDelete.Text = "取消发货"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.dgvTotal)
        Me.Panel1.Controls.Add(Me.dgvDetail)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(229, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(763, 541)
        Me.Panel1.TabIndex = 3
        '
        'dgvDetail
        '
        Me.dgvDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDetail.ContextMenuStrip = Me.ContextMenuStrip2
        Me.dgvDetail.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.dgvDetail.Location = New System.Drawing.Point(0, 295)
        Me.dgvDetail.MultiSelect = False
        Me.dgvDetail.Name = "dgvDetail"
        Me.dgvDetail.ReadOnly = True
        Me.dgvDetail.RowTemplate.Height = 23
        Me.dgvDetail.Size = New System.Drawing.Size(763, 246)
        Me.dgvDetail.TabIndex = 3
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmnuDeleteSendInfo})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(153, 48)
        '
        'tsmnuDeleteSendInfo
        '
        Me.tsmnuDeleteSendInfo.Name = "tsmnuDeleteSendInfo"
        Me.tsmnuDeleteSendInfo.Size = New System.Drawing.Size(152, 22)
        Me.tsmnuDeleteSendInfo.Text = "取消装箱发货"
        '
        'frmSendInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(992, 603)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.MaximizeBox = False
        Me.Name = "frmSendInfo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "装箱发货查询"
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.dgvTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.dgvDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnOutputAll As System.Windows.Forms.Button
    Friend WithEvents printB As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents txtAim As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents comExCom As System.Windows.Forms.ComboBox
    Friend WithEvents lstKind As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents rdbSalesMan As System.Windows.Forms.RadioButton
    Friend WithEvents rdbArea As System.Windows.Forms.RadioButton
    Friend WithEvents rdbHName As System.Windows.Forms.RadioButton
    Friend WithEvents dtpEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtExpressN As System.Windows.Forms.TextBox
    Friend WithEvents txtOrder As System.Windows.Forms.TextBox
    Friend WithEvents txtSendNum As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents dgvTotal As System.Windows.Forms.DataGridView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents dgvDetail As System.Windows.Forms.DataGridView
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents btnHidden As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnOutput As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmnuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmnuDeleteSendInfo As System.Windows.Forms.ToolStripMenuItem
End Class
