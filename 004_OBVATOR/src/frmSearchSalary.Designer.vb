Partial Class frmSearchSalary
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents tvEmploy As System.Windows.Forms.TreeView
    Friend WithEvents dgvDetail As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnOutput As System.Windows.Forms.Button
    Friend WithEvents cboDateKind As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents 部门 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 员工 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 系数 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 点数 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 任务点数 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 基本工资 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 产量奖金 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 奖罚 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 调整额 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 合计 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 计算人 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 计算时间 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 发放人 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 发放时间 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label4 As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label2 = New System.Windows.Forms.Label
        Me.dtpStart = New System.Windows.Forms.DateTimePicker
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker
        Me.tvEmploy = New System.Windows.Forms.TreeView
        Me.dgvDetail = New System.Windows.Forms.DataGridView
        Me.部门 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.员工 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.系数 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.点数 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.任务点数 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.基本工资 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.产量奖金 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.奖罚 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.调整额 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.合计 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.计算人 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.计算时间 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.发放人 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.发放时间 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.cboDateKind = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnSearch = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnOutput = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        CType(Me.dgvDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(7, 53)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(19, 17)
        Me.Label2.TabIndex = 82
        Me.Label2.Text = "从"
        '
        'dtpStart
        '
        Me.dtpStart.CustomFormat = "yyyy-MM-dd"
        Me.dtpStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStart.Location = New System.Drawing.Point(32, 51)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(105, 21)
        Me.dtpStart.TabIndex = 80
        '
        'dtpEnd
        '
        Me.dtpEnd.CustomFormat = "yyyy-MM-dd"
        Me.dtpEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEnd.Location = New System.Drawing.Point(32, 78)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.Size = New System.Drawing.Size(105, 21)
        Me.dtpEnd.TabIndex = 81
        '
        'tvEmploy
        '
        Me.tvEmploy.CheckBoxes = True
        Me.tvEmploy.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvEmploy.Location = New System.Drawing.Point(3, 163)
        Me.tvEmploy.Name = "tvEmploy"
        Me.tvEmploy.Size = New System.Drawing.Size(146, 422)
        Me.tvEmploy.TabIndex = 108
        '
        'dgvDetail
        '
        Me.dgvDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDetail.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.部门, Me.员工, Me.系数, Me.点数, Me.任务点数, Me.基本工资, Me.产量奖金, Me.奖罚, Me.调整额, Me.合计, Me.计算人, Me.计算时间, Me.发放人, Me.发放时间})
        Me.dgvDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDetail.Location = New System.Drawing.Point(152, 0)
        Me.dgvDetail.Name = "dgvDetail"
        Me.dgvDetail.RowHeadersVisible = False
        Me.dgvDetail.RowTemplate.Height = 23
        Me.dgvDetail.Size = New System.Drawing.Size(935, 525)
        Me.dgvDetail.TabIndex = 111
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
        '系数
        '
        Me.系数.HeaderText = "系数"
        Me.系数.Name = "系数"
        Me.系数.Width = 60
        '
        '点数
        '
        Me.点数.HeaderText = "点数"
        Me.点数.Name = "点数"
        Me.点数.Width = 60
        '
        '任务点数
        '
        Me.任务点数.HeaderText = "任务点数"
        Me.任务点数.Name = "任务点数"
        Me.任务点数.Width = 80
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
        '发放人
        '
        Me.发放人.HeaderText = "发放人"
        Me.发放人.Name = "发放人"
        Me.发放人.Width = 70
        '
        '发放时间
        '
        Me.发放时间.HeaderText = "发放时间"
        Me.发放时间.Name = "发放时间"
        Me.发放时间.Width = 80
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(7, 80)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(19, 17)
        Me.Label1.TabIndex = 112
        Me.Label1.Text = "到"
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
        Me.Panel1.Controls.Add(Me.cboDateKind)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.btnSearch)
        Me.Panel1.Controls.Add(Me.dtpStart)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.dtpEnd)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(3, 17)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(146, 146)
        Me.Panel1.TabIndex = 115
        '
        'cboDateKind
        '
        Me.cboDateKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDateKind.Items.AddRange(New Object() {"计算时间", "发放时间"})
        Me.cboDateKind.Location = New System.Drawing.Point(32, 24)
        Me.cboDateKind.Name = "cboDateKind"
        Me.cboDateKind.Size = New System.Drawing.Size(105, 20)
        Me.cboDateKind.TabIndex = 115
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(7, 7)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 12)
        Me.Label3.TabIndex = 114
        Me.Label3.Text = "时间标准"
        '
        'btnSearch
        '
        Me.btnSearch.Location = New System.Drawing.Point(36, 110)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(75, 30)
        Me.btnSearch.TabIndex = 113
        Me.btnSearch.Text = "查询(&S)"
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.btnOutput)
        Me.GroupBox2.Controls.Add(Me.btnClose)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox2.Location = New System.Drawing.Point(152, 525)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(935, 63)
        Me.GroupBox2.TabIndex = 114
        Me.GroupBox2.TabStop = False
        '
        'btnOutput
        '
        Me.btnOutput.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOutput.Location = New System.Drawing.Point(730, 16)
        Me.btnOutput.Name = "btnOutput"
        Me.btnOutput.Size = New System.Drawing.Size(85, 37)
        Me.btnOutput.TabIndex = 3
        Me.btnOutput.Text = "另存为(&O)"
        Me.btnOutput.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(838, 16)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(85, 37)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "关闭(&C)"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.LightGreen
        Me.Label4.Location = New System.Drawing.Point(47, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(111, 38)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "工资未发放"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmSearchSalary
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(1087, 588)
        Me.Controls.Add(Me.dgvDetail)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmSearchSalary"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "工资查询"
        CType(Me.dgvDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
End Class
