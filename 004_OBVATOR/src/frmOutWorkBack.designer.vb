<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOutWorkBack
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
        Me.components = New System.ComponentModel.Container
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.dgvCompanyState = New System.Windows.Forms.DataGridView
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.pnlLeftTop = New System.Windows.Forms.Panel
        Me.cmdSearch = New System.Windows.Forms.Button
        Me.chkBack = New System.Windows.Forms.CheckBox
        Me.chkOut = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker
        Me.dtpStart = New System.Windows.Forms.DateTimePicker
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.dgvMechanic = New System.Windows.Forms.DataGridView
        Me.pnlCtrl = New System.Windows.Forms.Panel
        Me.cmdExport = New System.Windows.Forms.Button
        Me.cmdDel = New System.Windows.Forms.Button
        Me.txtFactureNo = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.取消外送ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.取消返回ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextMenuStrip3 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.订单号 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.医院 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.收模日期 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.计划发货时间 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.计划返回日期 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.外送时间 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.外送人 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.返回时间 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.接收人 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.产品名称 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.合计 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.MID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Finished = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.牙位 = New System.Windows.Forms.DataGridViewImageColumn
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgvCompanyState, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlLeftTop.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.dgvMechanic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCtrl.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.dgvCompanyState)
        Me.GroupBox1.Controls.Add(Me.pnlLeftTop)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(238, 573)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "外加工列表"
        '
        'dgvCompanyState
        '
        Me.dgvCompanyState.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCompanyState.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2})
        Me.dgvCompanyState.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvCompanyState.Location = New System.Drawing.Point(3, 94)
        Me.dgvCompanyState.Name = "dgvCompanyState"
        Me.dgvCompanyState.ReadOnly = True
        Me.dgvCompanyState.RowHeadersVisible = False
        Me.dgvCompanyState.RowTemplate.Height = 23
        Me.dgvCompanyState.Size = New System.Drawing.Size(232, 476)
        Me.dgvCompanyState.TabIndex = 0
        '
        'Column1
        '
        Me.Column1.FillWeight = 108.6294!
        Me.Column1.HeaderText = "合作单位"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Width = 124
        '
        'Column2
        '
        Me.Column2.FillWeight = 91.37056!
        Me.Column2.HeaderText = "订单数量"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Width = 105
        '
        'pnlLeftTop
        '
        Me.pnlLeftTop.Controls.Add(Me.cmdSearch)
        Me.pnlLeftTop.Controls.Add(Me.chkBack)
        Me.pnlLeftTop.Controls.Add(Me.chkOut)
        Me.pnlLeftTop.Controls.Add(Me.Label3)
        Me.pnlLeftTop.Controls.Add(Me.Label2)
        Me.pnlLeftTop.Controls.Add(Me.dtpEnd)
        Me.pnlLeftTop.Controls.Add(Me.dtpStart)
        Me.pnlLeftTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlLeftTop.Location = New System.Drawing.Point(3, 17)
        Me.pnlLeftTop.Name = "pnlLeftTop"
        Me.pnlLeftTop.Size = New System.Drawing.Size(232, 77)
        Me.pnlLeftTop.TabIndex = 1
        '
        'cmdSearch
        '
        Me.cmdSearch.Location = New System.Drawing.Point(170, 52)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(59, 24)
        Me.cmdSearch.TabIndex = 5
        Me.cmdSearch.Text = "刷新"
        Me.cmdSearch.UseVisualStyleBackColor = True
        '
        'chkBack
        '
        Me.chkBack.AutoSize = True
        Me.chkBack.Location = New System.Drawing.Point(105, 57)
        Me.chkBack.Name = "chkBack"
        Me.chkBack.Size = New System.Drawing.Size(60, 16)
        Me.chkBack.TabIndex = 4
        Me.chkBack.Text = "已返回"
        Me.chkBack.UseVisualStyleBackColor = True
        '
        'chkOut
        '
        Me.chkOut.AutoSize = True
        Me.chkOut.Location = New System.Drawing.Point(29, 57)
        Me.chkOut.Name = "chkOut"
        Me.chkOut.Size = New System.Drawing.Size(60, 16)
        Me.chkOut.TabIndex = 3
        Me.chkOut.Text = "未返回"
        Me.chkOut.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 34)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(17, 12)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "到"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(17, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "从"
        '
        'dtpEnd
        '
        Me.dtpEnd.Location = New System.Drawing.Point(29, 30)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.Size = New System.Drawing.Size(200, 21)
        Me.dtpEnd.TabIndex = 1
        '
        'dtpStart
        '
        Me.dtpStart.Location = New System.Drawing.Point(29, 3)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(200, 21)
        Me.dtpStart.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.dgvMechanic)
        Me.GroupBox2.Controls.Add(Me.pnlCtrl)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(238, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(654, 573)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "订单列表"
        '
        'dgvMechanic
        '
        Me.dgvMechanic.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvMechanic.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMechanic.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.订单号, Me.医院, Me.收模日期, Me.计划发货时间, Me.计划返回日期, Me.外送时间, Me.外送人, Me.返回时间, Me.接收人, Me.产品名称, Me.合计, Me.MID, Me.Finished, Me.ID, Me.牙位})
        Me.dgvMechanic.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvMechanic.Location = New System.Drawing.Point(3, 17)
        Me.dgvMechanic.Name = "dgvMechanic"
        Me.dgvMechanic.ReadOnly = True
        Me.dgvMechanic.RowHeadersVisible = False
        Me.dgvMechanic.RowTemplate.Height = 23
        Me.dgvMechanic.Size = New System.Drawing.Size(648, 503)
        Me.dgvMechanic.TabIndex = 1
        '
        'pnlCtrl
        '
        Me.pnlCtrl.BackColor = System.Drawing.Color.FromArgb(CType(CType(58, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(165, Byte), Integer))
        Me.pnlCtrl.Controls.Add(Me.cmdExport)
        Me.pnlCtrl.Controls.Add(Me.cmdDel)
        Me.pnlCtrl.Controls.Add(Me.txtFactureNo)
        Me.pnlCtrl.Controls.Add(Me.Label1)
        Me.pnlCtrl.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlCtrl.Location = New System.Drawing.Point(3, 520)
        Me.pnlCtrl.Name = "pnlCtrl"
        Me.pnlCtrl.Size = New System.Drawing.Size(648, 50)
        Me.pnlCtrl.TabIndex = 2
        '
        'cmdExport
        '
        Me.cmdExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdExport.Location = New System.Drawing.Point(546, 9)
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.Size = New System.Drawing.Size(92, 32)
        Me.cmdExport.TabIndex = 4
        Me.cmdExport.Text = "另存为(&S)"
        Me.cmdExport.UseVisualStyleBackColor = True
        '
        'cmdDel
        '
        Me.cmdDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDel.Location = New System.Drawing.Point(449, 9)
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.Size = New System.Drawing.Size(92, 32)
        Me.cmdDel.TabIndex = 3
        Me.cmdDel.Text = "删除(&S)"
        Me.cmdDel.UseVisualStyleBackColor = True
        '
        'txtFactureNo
        '
        Me.txtFactureNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFactureNo.Font = New System.Drawing.Font("宋体", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtFactureNo.Location = New System.Drawing.Point(175, 6)
        Me.txtFactureNo.Name = "txtFactureNo"
        Me.txtFactureNo.Size = New System.Drawing.Size(268, 41)
        Me.txtFactureNo.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("宋体", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.Location = New System.Drawing.Point(11, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(178, 21)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "扫描订单号返回："
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.取消外送ToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(125, 26)
        '
        '取消外送ToolStripMenuItem
        '
        Me.取消外送ToolStripMenuItem.Name = "取消外送ToolStripMenuItem"
        Me.取消外送ToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.取消外送ToolStripMenuItem.Text = "取消外送"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.Filter = "Excel文件|*.xls"
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.取消返回ToolStripMenuItem1})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(125, 26)
        '
        '取消返回ToolStripMenuItem1
        '
        Me.取消返回ToolStripMenuItem1.Name = "取消返回ToolStripMenuItem1"
        Me.取消返回ToolStripMenuItem1.Size = New System.Drawing.Size(124, 22)
        Me.取消返回ToolStripMenuItem1.Text = "取消返回"
        '
        'ContextMenuStrip3
        '
        Me.ContextMenuStrip3.Name = "ContextMenuStrip3"
        Me.ContextMenuStrip3.Size = New System.Drawing.Size(61, 4)
        '
        '订单号
        '
        Me.订单号.FillWeight = 108.929!
        Me.订单号.HeaderText = "订单号"
        Me.订单号.Name = "订单号"
        Me.订单号.ReadOnly = True
        '
        '医院
        '
        Me.医院.FillWeight = 108.929!
        Me.医院.HeaderText = "医院"
        Me.医院.Name = "医院"
        Me.医院.ReadOnly = True
        '
        '收模日期
        '
        Me.收模日期.FillWeight = 108.929!
        Me.收模日期.HeaderText = "收模日期"
        Me.收模日期.Name = "收模日期"
        Me.收模日期.ReadOnly = True
        '
        '计划发货时间
        '
        Me.计划发货时间.FillWeight = 108.929!
        Me.计划发货时间.HeaderText = "计划发货时间"
        Me.计划发货时间.Name = "计划发货时间"
        Me.计划发货时间.ReadOnly = True
        '
        '计划返回日期
        '
        Me.计划返回日期.FillWeight = 108.929!
        Me.计划返回日期.HeaderText = "计划返回日期"
        Me.计划返回日期.Name = "计划返回日期"
        Me.计划返回日期.ReadOnly = True
        '
        '外送时间
        '
        Me.外送时间.HeaderText = "外送时间"
        Me.外送时间.Name = "外送时间"
        Me.外送时间.ReadOnly = True
        '
        '外送人
        '
        Me.外送人.HeaderText = "外送人"
        Me.外送人.Name = "外送人"
        Me.外送人.ReadOnly = True
        '
        '返回时间
        '
        Me.返回时间.HeaderText = "返回时间"
        Me.返回时间.Name = "返回时间"
        Me.返回时间.ReadOnly = True
        '
        '接收人
        '
        Me.接收人.HeaderText = "接收人"
        Me.接收人.Name = "接收人"
        Me.接收人.ReadOnly = True
        '
        '产品名称
        '
        Me.产品名称.FillWeight = 108.929!
        Me.产品名称.HeaderText = "产品名称"
        Me.产品名称.Name = "产品名称"
        Me.产品名称.ReadOnly = True
        '
        '合计
        '
        Me.合计.FillWeight = 108.929!
        Me.合计.HeaderText = "合计"
        Me.合计.Name = "合计"
        Me.合计.ReadOnly = True
        '
        'MID
        '
        Me.MID.HeaderText = "MID"
        Me.MID.Name = "MID"
        Me.MID.ReadOnly = True
        Me.MID.Visible = False
        '
        'Finished
        '
        Me.Finished.HeaderText = "Finished"
        Me.Finished.Name = "Finished"
        Me.Finished.ReadOnly = True
        Me.Finished.Visible = False
        '
        'ID
        '
        Me.ID.HeaderText = "ID"
        Me.ID.Name = "ID"
        Me.ID.ReadOnly = True
        Me.ID.Visible = False
        '
        '牙位
        '
        Me.牙位.FillWeight = 108.929!
        Me.牙位.HeaderText = "牙位"
        Me.牙位.Name = "牙位"
        Me.牙位.ReadOnly = True
        Me.牙位.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.牙位.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'frmOutWorkBack
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(892, 573)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmOutWorkBack"
        Me.Text = "外加工返回"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.dgvCompanyState, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlLeftTop.ResumeLayout(False)
        Me.pnlLeftTop.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.dgvMechanic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCtrl.ResumeLayout(False)
        Me.pnlCtrl.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents dgvCompanyState As System.Windows.Forms.DataGridView
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents dgvMechanic As System.Windows.Forms.DataGridView
    Friend WithEvents pnlCtrl As System.Windows.Forms.Panel
    Friend WithEvents txtFactureNo As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdDel As System.Windows.Forms.Button
    Friend WithEvents pnlLeftTop As System.Windows.Forms.Panel
    Friend WithEvents chkBack As System.Windows.Forms.CheckBox
    Friend WithEvents chkOut As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmdExport As System.Windows.Forms.Button
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 取消外送ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 取消返回ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip3 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 订单号 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 医院 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 收模日期 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 计划发货时间 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 计划返回日期 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 外送时间 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 外送人 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 返回时间 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 接收人 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 产品名称 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 合计 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Finished As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 牙位 As System.Windows.Forms.DataGridViewImageColumn
End Class
