<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOutWorkSend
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
        Me.grbLeft = New System.Windows.Forms.GroupBox()
        Me.dgvOutWorkList = New System.Windows.Forms.DataGridView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lstCompany = New System.Windows.Forms.ListBox()
        Me.pnlLeft = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.dgvMechanicList = New System.Windows.Forms.DataGridView()
        Me.chk = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.订单号 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.医院 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.收模日期 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.计划发货时间 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.计划返回日期 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.合计 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.产品名称 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.牙位 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.pnlCtrl = New System.Windows.Forms.Panel()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.trvHalfPro = New System.Windows.Forms.TreeView()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.txtFactureNo = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grbLeft.SuspendLayout()
        CType(Me.dgvOutWorkList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.pnlLeft.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.dgvMechanicList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCtrl.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'grbLeft
        '
        Me.grbLeft.Controls.Add(Me.dgvOutWorkList)
        Me.grbLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.grbLeft.Location = New System.Drawing.Point(0, 0)
        Me.grbLeft.Name = "grbLeft"
        Me.grbLeft.Size = New System.Drawing.Size(208, 511)
        Me.grbLeft.TabIndex = 0
        Me.grbLeft.TabStop = False
        Me.grbLeft.Text = "可外送产品列表"
        '
        'dgvOutWorkList
        '
        Me.dgvOutWorkList.AllowUserToResizeRows = False
        Me.dgvOutWorkList.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvOutWorkList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvOutWorkList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvOutWorkList.Location = New System.Drawing.Point(3, 17)
        Me.dgvOutWorkList.Name = "dgvOutWorkList"
        Me.dgvOutWorkList.ReadOnly = True
        Me.dgvOutWorkList.RowHeadersVisible = False
        Me.dgvOutWorkList.RowTemplate.Height = 23
        Me.dgvOutWorkList.Size = New System.Drawing.Size(202, 491)
        Me.dgvOutWorkList.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lstCompany)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Right
        Me.GroupBox1.Location = New System.Drawing.Point(210, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(164, 511)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "可选单位列表"
        '
        'lstCompany
        '
        Me.lstCompany.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstCompany.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstCompany.FormattingEnabled = True
        Me.lstCompany.ItemHeight = 12
        Me.lstCompany.Location = New System.Drawing.Point(3, 17)
        Me.lstCompany.Name = "lstCompany"
        Me.lstCompany.Size = New System.Drawing.Size(158, 491)
        Me.lstCompany.TabIndex = 0
        '
        'pnlLeft
        '
        Me.pnlLeft.Controls.Add(Me.grbLeft)
        Me.pnlLeft.Controls.Add(Me.GroupBox1)
        Me.pnlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlLeft.Location = New System.Drawing.Point(0, 0)
        Me.pnlLeft.Name = "pnlLeft"
        Me.pnlLeft.Size = New System.Drawing.Size(374, 511)
        Me.pnlLeft.TabIndex = 2
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.dgvMechanicList)
        Me.GroupBox2.Controls.Add(Me.pnlCtrl)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(374, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(682, 511)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "订单列表"
        '
        'dgvMechanicList
        '
        Me.dgvMechanicList.AllowUserToResizeRows = False
        Me.dgvMechanicList.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvMechanicList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMechanicList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.chk, Me.订单号, Me.医院, Me.收模日期, Me.计划发货时间, Me.计划返回日期, Me.合计, Me.MID, Me.产品名称, Me.牙位})
        Me.dgvMechanicList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvMechanicList.Location = New System.Drawing.Point(3, 17)
        Me.dgvMechanicList.Name = "dgvMechanicList"
        Me.dgvMechanicList.RowHeadersVisible = False
        Me.dgvMechanicList.RowTemplate.Height = 23
        Me.dgvMechanicList.Size = New System.Drawing.Size(676, 441)
        Me.dgvMechanicList.TabIndex = 1
        '
        'chk
        '
        Me.chk.FalseValue = "False"
        Me.chk.FillWeight = 52.42573!
        Me.chk.HeaderText = "选择"
        Me.chk.Name = "chk"
        Me.chk.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.chk.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.chk.TrueValue = "True"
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
        '产品名称
        '
        Me.产品名称.FillWeight = 108.929!
        Me.产品名称.HeaderText = "产品名称"
        Me.产品名称.Name = "产品名称"
        Me.产品名称.ReadOnly = True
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
        'pnlCtrl
        '
        Me.pnlCtrl.BackColor = System.Drawing.Color.FromArgb(CType(CType(58, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(165, Byte), Integer))
        Me.pnlCtrl.Controls.Add(Me.txtFactureNo)
        Me.pnlCtrl.Controls.Add(Me.Label1)
        Me.pnlCtrl.Controls.Add(Me.cmdSave)
        Me.pnlCtrl.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlCtrl.Location = New System.Drawing.Point(3, 458)
        Me.pnlCtrl.Name = "pnlCtrl"
        Me.pnlCtrl.Size = New System.Drawing.Size(676, 50)
        Me.pnlCtrl.TabIndex = 2
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Location = New System.Drawing.Point(575, 9)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(92, 32)
        Me.cmdSave.TabIndex = 0
        Me.cmdSave.Text = "保存(&S)"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.trvHalfPro)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Right
        Me.GroupBox3.Location = New System.Drawing.Point(1056, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(147, 511)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "可选半成品列表"
        '
        'trvHalfPro
        '
        Me.trvHalfPro.CheckBoxes = True
        Me.trvHalfPro.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trvHalfPro.Location = New System.Drawing.Point(3, 17)
        Me.trvHalfPro.Name = "trvHalfPro"
        Me.trvHalfPro.Size = New System.Drawing.Size(141, 491)
        Me.trvHalfPro.TabIndex = 0
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'txtFactureNo
        '
        Me.txtFactureNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFactureNo.Font = New System.Drawing.Font("宋体", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtFactureNo.Location = New System.Drawing.Point(171, 5)
        Me.txtFactureNo.Name = "txtFactureNo"
        Me.txtFactureNo.Size = New System.Drawing.Size(268, 41)
        Me.txtFactureNo.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("宋体", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.Location = New System.Drawing.Point(7, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(178, 21)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "扫描订单号外送："
        '
        'frmOutWorkSend
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1203, 511)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.pnlLeft)
        Me.Name = "frmOutWorkSend"
        Me.Text = "外加工送出"
        Me.grbLeft.ResumeLayout(False)
        CType(Me.dgvOutWorkList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.pnlLeft.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.dgvMechanicList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCtrl.ResumeLayout(False)
        Me.pnlCtrl.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grbLeft As System.Windows.Forms.GroupBox
    Friend WithEvents dgvOutWorkList As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lstCompany As System.Windows.Forms.ListBox
    Friend WithEvents pnlLeft As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents dgvMechanicList As System.Windows.Forms.DataGridView
    Friend WithEvents pnlCtrl As System.Windows.Forms.Panel
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents chk As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents 订单号 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 医院 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 收模日期 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 计划发货时间 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 计划返回日期 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 合计 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 产品名称 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 牙位 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents trvHalfPro As System.Windows.Forms.TreeView
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents txtFactureNo As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
