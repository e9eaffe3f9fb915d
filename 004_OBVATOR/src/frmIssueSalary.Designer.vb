<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIssueSalary
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tvEmploy = New System.Windows.Forms.TreeView
        Me.dgvDetail = New System.Windows.Forms.DataGridView
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnSearch = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnOutput = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.ESID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.部门 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.员工 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.工资时段 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.入职时间 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.基本工资 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.产量奖金 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.奖罚 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.调整额 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.合计 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.计算人 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.计算时间 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.确认 = New System.Windows.Forms.DataGridViewImageColumn
        CType(Me.dgvDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'tvEmploy
        '
        Me.tvEmploy.CheckBoxes = True
        Me.tvEmploy.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvEmploy.Location = New System.Drawing.Point(3, 17)
        Me.tvEmploy.Name = "tvEmploy"
        Me.tvEmploy.Size = New System.Drawing.Size(146, 442)
        Me.tvEmploy.TabIndex = 108
        '
        'dgvDetail
        '
        Me.dgvDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDetail.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ESID, Me.部门, Me.员工, Me.工资时段, Me.入职时间, Me.基本工资, Me.产量奖金, Me.奖罚, Me.调整额, Me.合计, Me.计算人, Me.计算时间, Me.确认})
        Me.dgvDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDetail.Location = New System.Drawing.Point(152, 0)
        Me.dgvDetail.Name = "dgvDetail"
        Me.dgvDetail.RowHeadersVisible = False
        Me.dgvDetail.RowTemplate.Height = 23
        Me.dgvDetail.Size = New System.Drawing.Size(866, 525)
        Me.dgvDetail.TabIndex = 111
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.tvEmploy)
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(152, 588)
        Me.GroupBox1.TabIndex = 113
        Me.GroupBox1.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnSearch)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(3, 459)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(146, 126)
        Me.Panel1.TabIndex = 115
        '
        'btnSearch
        '
        Me.btnSearch.Location = New System.Drawing.Point(33, 21)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(75, 30)
        Me.btnSearch.TabIndex = 113
        Me.btnSearch.Text = "查询(&S)"
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnOutput)
        Me.GroupBox2.Controls.Add(Me.btnClose)
        Me.GroupBox2.Controls.Add(Me.btnSave)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox2.Location = New System.Drawing.Point(152, 525)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(866, 63)
        Me.GroupBox2.TabIndex = 114
        Me.GroupBox2.TabStop = False
        '
        'btnOutput
        '
        Me.btnOutput.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOutput.Location = New System.Drawing.Point(661, 16)
        Me.btnOutput.Name = "btnOutput"
        Me.btnOutput.Size = New System.Drawing.Size(85, 37)
        Me.btnOutput.TabIndex = 3
        Me.btnOutput.Text = "另存为(&O)"
        Me.btnOutput.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(769, 16)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(85, 37)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "关闭(&C)"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Location = New System.Drawing.Point(553, 16)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(85, 37)
        Me.btnSave.TabIndex = 0
        Me.btnSave.Text = "发放上述" & vbCrLf & "所有员工工资(&S)"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'ESID
        '
        Me.ESID.HeaderText = "ESID"
        Me.ESID.Name = "ESID"
        Me.ESID.Visible = False
        '
        '部门
        '
        Me.部门.HeaderText = "部门"
        Me.部门.Name = "部门"
        Me.部门.Width = 60
        '
        '员工
        '
        Me.员工.HeaderText = "员工"
        Me.员工.Name = "员工"
        Me.员工.Width = 60
        '
        '工资时段
        '
        Me.工资时段.HeaderText = "工资时段"
        Me.工资时段.Name = "工资时段"
        Me.工资时段.Width = 80
        '
        '入职时间
        '
        Me.入职时间.HeaderText = "入职时间"
        Me.入职时间.Name = "入职时间"
        Me.入职时间.Width = 80
        '
        '基本工资
        '
        Me.基本工资.HeaderText = "基本工资"
        Me.基本工资.Name = "基本工资"
        Me.基本工资.Width = 80
        '
        '产量奖金
        '
        Me.产量奖金.HeaderText = "产量奖金"
        Me.产量奖金.Name = "产量奖金"
        Me.产量奖金.Width = 80
        '
        '奖罚
        '
        Me.奖罚.HeaderText = "奖罚"
        Me.奖罚.Name = "奖罚"
        Me.奖罚.Width = 60
        '
        '调整额
        '
        Me.调整额.HeaderText = "调整额"
        Me.调整额.Name = "调整额"
        Me.调整额.Width = 70
        '
        '合计
        '
        Me.合计.HeaderText = "合计"
        Me.合计.Name = "合计"
        Me.合计.Width = 80
        '
        '计算人
        '
        Me.计算人.HeaderText = "计算人"
        Me.计算人.Name = "计算人"
        Me.计算人.Width = 70
        '
        '计算时间
        '
        Me.计算时间.HeaderText = "计算时间"
        Me.计算时间.Name = "计算时间"
        Me.计算时间.Width = 80
        '
        '确认
        '
        Me.确认.HeaderText = "发放"
        Me.确认.Image = My.Resources._2
        Me.确认.Name = "确认"
        Me.确认.Resizable = System.Windows.Forms.DataGridViewTriState.True
        Me.确认.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.确认.ToolTipText = "发放"
        Me.确认.Width = 60
        '
        'frmIssueSalary
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(1018, 588)
        Me.Controls.Add(Me.dgvDetail)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmIssueSalary"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "工资发放"
        CType(Me.dgvDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tvEmploy As System.Windows.Forms.TreeView
    Friend WithEvents dgvDetail As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnOutput As System.Windows.Forms.Button
    Friend WithEvents ESID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 部门 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 员工 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 工资时段 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 入职时间 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 基本工资 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 产量奖金 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 奖罚 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 调整额 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 合计 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 计算人 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 计算时间 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 确认 As System.Windows.Forms.DataGridViewImageColumn
End Class
