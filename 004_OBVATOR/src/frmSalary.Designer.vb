<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSalary
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.Label2 = New System.Windows.Forms.Label
        Me.dtpStart = New System.Windows.Forms.DateTimePicker
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker
        Me.tvEmploy = New System.Windows.Forms.TreeView
        Me.dgvDetail = New System.Windows.Forms.DataGridView
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnSearch = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnOutput = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn
        Me.EID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.部门 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.员工 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.系数 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.总点数 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.任务点数 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.基本工资 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.产量奖金 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.奖罚 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.调整额 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.合计 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.确认 = New System.Windows.Forms.DataGridViewImageColumn
        Me.点数 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.前牙点数 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.后牙点数 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.基牙点数 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.缺失牙点数 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.模型点数 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.订单点数 = New System.Windows.Forms.DataGridViewTextBoxColumn
        CType(Me.dgvDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(5, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(19, 17)
        Me.Label2.TabIndex = 82
        Me.Label2.Text = "从"
        '
        'dtpStart
        '
        Me.dtpStart.CustomFormat = "yyyy年MM月dd日"
        Me.dtpStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStart.Location = New System.Drawing.Point(30, 4)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(116, 21)
        Me.dtpStart.TabIndex = 80
        '
        'dtpEnd
        '
        Me.dtpEnd.CustomFormat = "yyyy年MM月dd日"
        Me.dtpEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEnd.Location = New System.Drawing.Point(30, 31)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.Size = New System.Drawing.Size(116, 21)
        Me.dtpEnd.TabIndex = 81
        '
        'tvEmploy
        '
        Me.tvEmploy.CheckBoxes = True
        Me.tvEmploy.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvEmploy.Location = New System.Drawing.Point(3, 117)
        Me.tvEmploy.Name = "tvEmploy"
        Me.tvEmploy.Size = New System.Drawing.Size(146, 468)
        Me.tvEmploy.TabIndex = 108
        '
        'dgvDetail
        '
        Me.dgvDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDetail.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.EID, Me.部门, Me.员工, Me.系数, Me.总点数, Me.任务点数, Me.基本工资, Me.产量奖金, Me.奖罚, Me.调整额, Me.合计, Me.确认, Me.点数, Me.前牙点数, Me.后牙点数, Me.基牙点数, Me.缺失牙点数, Me.模型点数, Me.订单点数})
        Me.dgvDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDetail.Location = New System.Drawing.Point(152, 0)
        Me.dgvDetail.Name = "dgvDetail"
        Me.dgvDetail.RowHeadersVisible = False
        Me.dgvDetail.RowTemplate.Height = 23
        Me.dgvDetail.Size = New System.Drawing.Size(755, 525)
        Me.dgvDetail.TabIndex = 111
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(5, 35)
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
        Me.Panel1.Controls.Add(Me.btnSearch)
        Me.Panel1.Controls.Add(Me.dtpStart)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.dtpEnd)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(3, 17)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(146, 100)
        Me.Panel1.TabIndex = 115
        '
        'btnSearch
        '
        Me.btnSearch.Location = New System.Drawing.Point(36, 62)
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
        Me.GroupBox2.Size = New System.Drawing.Size(755, 63)
        Me.GroupBox2.TabIndex = 114
        Me.GroupBox2.TabStop = False
        '
        'btnOutput
        '
        Me.btnOutput.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOutput.Location = New System.Drawing.Point(550, 16)
        Me.btnOutput.Name = "btnOutput"
        Me.btnOutput.Size = New System.Drawing.Size(85, 37)
        Me.btnOutput.TabIndex = 3
        Me.btnOutput.Text = "另存为(&O)"
        Me.btnOutput.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(658, 16)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(85, 37)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "关闭(&C)"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Location = New System.Drawing.Point(442, 16)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(85, 37)
        Me.btnSave.TabIndex = 0
        Me.btnSave.Text = "确定上述" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "所有员工(&S)"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'EID
        '
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        Me.EID.DefaultCellStyle = DataGridViewCellStyle1
        Me.EID.HeaderText = "EID"
        Me.EID.Name = "EID"
        Me.EID.Visible = False
        '
        '部门
        '
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.Yellow
        Me.部门.DefaultCellStyle = DataGridViewCellStyle2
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
        '总点数
        '
        Me.总点数.HeaderText = "总点数"
        Me.总点数.Name = "总点数"
        Me.总点数.Width = 80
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
        '确认
        '
        Me.确认.HeaderText = "确认"
        Me.确认.Image = My.Resources.Resources._2
        Me.确认.Name = "确认"
        Me.确认.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.确认.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.确认.ToolTipText = "确认"
        Me.确认.Width = 60
        '
        '点数
        '
        Me.点数.HeaderText = "点数"
        Me.点数.Name = "点数"
        Me.点数.Width = 70
        '
        '前牙点数
        '
        Me.前牙点数.HeaderText = "前牙点数"
        Me.前牙点数.Name = "前牙点数"
        Me.前牙点数.Width = 80
        '
        '后牙点数
        '
        Me.后牙点数.HeaderText = "后牙点数"
        Me.后牙点数.Name = "后牙点数"
        Me.后牙点数.Width = 80
        '
        '基牙点数
        '
        Me.基牙点数.HeaderText = "基牙点数"
        Me.基牙点数.Name = "基牙点数"
        Me.基牙点数.Width = 80
        '
        '缺失牙点数
        '
        Me.缺失牙点数.HeaderText = "缺失牙点数"
        Me.缺失牙点数.Name = "缺失牙点数"
        Me.缺失牙点数.Width = 90
        '
        '模型点数
        '
        Me.模型点数.HeaderText = "模型点数"
        Me.模型点数.Name = "模型点数"
        Me.模型点数.Width = 80
        '
        '订单点数
        '
        Me.订单点数.HeaderText = "订单点数"
        Me.订单点数.Name = "订单点数"
        Me.订单点数.Width = 80
        '
        'frmSalary
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(907, 588)
        Me.Controls.Add(Me.dgvDetail)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmSalary"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "工资计算"
        CType(Me.dgvDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents tvEmploy As System.Windows.Forms.TreeView
    Friend WithEvents dgvDetail As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnOutput As System.Windows.Forms.Button
    Friend WithEvents DataGridViewImageColumn1 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents EID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 部门 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 员工 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 系数 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 总点数 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 任务点数 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 基本工资 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 产量奖金 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 奖罚 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 调整额 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 合计 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 确认 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents 点数 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 前牙点数 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 后牙点数 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 基牙点数 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 缺失牙点数 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 模型点数 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 订单点数 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
