<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCapacity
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
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("班次1")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("班次2")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("工序1", New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2})
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("部门一", New System.Windows.Forms.TreeNode() {TreeNode3})
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点2")
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("班次1", New System.Windows.Forms.TreeNode() {TreeNode5})
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("班次1")
        Dim TreeNode8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("工序3", New System.Windows.Forms.TreeNode() {TreeNode7})
        Dim TreeNode9 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("部门二", New System.Windows.Forms.TreeNode() {TreeNode6, TreeNode8})
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker
        Me.dtpStart = New System.Windows.Forms.DateTimePicker
        Me.pnlDays = New System.Windows.Forms.Panel
        Me.radDays = New System.Windows.Forms.RadioButton
        Me.radDay = New System.Windows.Forms.RadioButton
        Me.dtpDay = New System.Windows.Forms.DateTimePicker
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.dgvCapacity = New System.Windows.Forms.DataGridView
        Me.ZGChart = New ZedGraph.ZedGraphControl
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlDays.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.dgvCapacity, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TreeView1)
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(193, 544)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'TreeView1
        '
        Me.TreeView1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TreeView1.CheckBoxes = True
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView1.Location = New System.Drawing.Point(3, 130)
        Me.TreeView1.Name = "TreeView1"
        TreeNode1.Name = "节点0"
        TreeNode1.Text = "班次1"
        TreeNode2.Name = "节点1"
        TreeNode2.Text = "班次2"
        TreeNode3.Name = "节点1"
        TreeNode3.Text = "工序1"
        TreeNode4.Name = "节点0"
        TreeNode4.Text = "部门一"
        TreeNode5.Name = "节点2"
        TreeNode5.Text = "节点2"
        TreeNode6.Name = "节点3"
        TreeNode6.Text = "班次1"
        TreeNode7.Name = "节点3"
        TreeNode7.Text = "班次1"
        TreeNode8.Name = "节点6"
        TreeNode8.Text = "工序3"
        TreeNode9.Name = "节点2"
        TreeNode9.Text = "部门二"
        Me.TreeView1.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode4, TreeNode9})
        Me.TreeView1.Size = New System.Drawing.Size(187, 411)
        Me.TreeView1.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.dtpDay)
        Me.Panel1.Controls.Add(Me.radDay)
        Me.Panel1.Controls.Add(Me.radDays)
        Me.Panel1.Controls.Add(Me.pnlDays)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(3, 17)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(187, 113)
        Me.Panel1.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 34)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(17, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "到"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(17, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "从"
        '
        'dtpEnd
        '
        Me.dtpEnd.Location = New System.Drawing.Point(28, 30)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.Size = New System.Drawing.Size(115, 21)
        Me.dtpEnd.TabIndex = 0
        '
        'dtpStart
        '
        Me.dtpStart.Location = New System.Drawing.Point(28, 3)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(115, 21)
        Me.dtpStart.TabIndex = 0
        '
        'pnlDays
        '
        Me.pnlDays.Controls.Add(Me.Label1)
        Me.pnlDays.Controls.Add(Me.Label2)
        Me.pnlDays.Controls.Add(Me.dtpStart)
        Me.pnlDays.Controls.Add(Me.dtpEnd)
        Me.pnlDays.Location = New System.Drawing.Point(33, 41)
        Me.pnlDays.Name = "pnlDays"
        Me.pnlDays.Size = New System.Drawing.Size(149, 55)
        Me.pnlDays.TabIndex = 2
        '
        'radDays
        '
        Me.radDays.Location = New System.Drawing.Point(11, 44)
        Me.radDays.Name = "radDays"
        Me.radDays.Size = New System.Drawing.Size(16, 52)
        Me.radDays.TabIndex = 3
        Me.radDays.UseVisualStyleBackColor = True
        '
        'radDay
        '
        Me.radDay.Checked = True
        Me.radDay.Location = New System.Drawing.Point(11, 8)
        Me.radDay.Name = "radDay"
        Me.radDay.Size = New System.Drawing.Size(51, 24)
        Me.radDay.TabIndex = 4
        Me.radDay.TabStop = True
        Me.radDay.Text = "一天"
        Me.radDay.UseVisualStyleBackColor = True
        '
        'dtpDay
        '
        Me.dtpDay.Location = New System.Drawing.Point(60, 9)
        Me.dtpDay.Name = "dtpDay"
        Me.dtpDay.Size = New System.Drawing.Size(115, 21)
        Me.dtpDay.TabIndex = 5
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(193, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(799, 544)
        Me.TabControl1.TabIndex = 2
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.dgvCapacity)
        Me.TabPage1.Location = New System.Drawing.Point(4, 21)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(791, 519)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "表格"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.ZGChart)
        Me.TabPage2.Location = New System.Drawing.Point(4, 21)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(629, 519)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "图标"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'dgvCapacity
        '
        Me.dgvCapacity.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCapacity.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvCapacity.Location = New System.Drawing.Point(3, 3)
        Me.dgvCapacity.Name = "dgvCapacity"
        Me.dgvCapacity.RowTemplate.Height = 23
        Me.dgvCapacity.Size = New System.Drawing.Size(785, 513)
        Me.dgvCapacity.TabIndex = 2
        '
        'ZGChart
        '
        Me.ZGChart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ZGChart.Enabled = False
        Me.ZGChart.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ZGChart.Location = New System.Drawing.Point(3, 3)
        Me.ZGChart.Name = "ZGChart"
        Me.ZGChart.ScrollGrace = 0
        Me.ZGChart.ScrollMaxX = 0
        Me.ZGChart.ScrollMaxY = 0
        Me.ZGChart.ScrollMaxY2 = 0
        Me.ZGChart.ScrollMinX = 0
        Me.ZGChart.ScrollMinY = 0
        Me.ZGChart.ScrollMinY2 = 0
        Me.ZGChart.Size = New System.Drawing.Size(623, 513)
        Me.ZGChart.TabIndex = 158
        '
        'frmCapacity
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(992, 544)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmCapacity"
        Me.Text = "产能分析"
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.pnlDays.ResumeLayout(False)
        Me.pnlDays.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        CType(Me.dgvCapacity, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dtpEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents radDays As System.Windows.Forms.RadioButton
    Friend WithEvents pnlDays As System.Windows.Forms.Panel
    Friend WithEvents dtpDay As System.Windows.Forms.DateTimePicker
    Friend WithEvents radDay As System.Windows.Forms.RadioButton
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents dgvCapacity As System.Windows.Forms.DataGridView
    Friend WithEvents ZGChart As ZedGraph.ZedGraphControl
End Class
