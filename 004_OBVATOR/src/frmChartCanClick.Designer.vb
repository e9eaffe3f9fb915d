<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChartCanClick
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
        Me.PieChart1 = New Nexus.Windows.Forms.PieChart
        Me.PieChart2 = New Nexus.Windows.Forms.PieChart
        Me.PieChart3 = New Nexus.Windows.Forms.PieChart
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.pnlTwoAll = New System.Windows.Forms.Panel
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.pnlTwoAll.SuspendLayout()
        Me.SuspendLayout()
        '
        'PieChart1
        '
        Me.PieChart1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PieChart1.Location = New System.Drawing.Point(3, 19)
        Me.PieChart1.Name = "PieChart1"
        Me.PieChart1.Radius = 200.0!
        Me.PieChart1.Size = New System.Drawing.Size(496, 511)
        Me.PieChart1.TabIndex = 0
        Me.PieChart1.Text = "PieChart1"
        Me.PieChart1.TextDisplayMode = Nexus.Windows.Forms.PieChart.TextDisplayTypes.All
        Me.PieChart1.Thickness = 10.0!
        '
        'PieChart2
        '
        Me.PieChart2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PieChart2.Location = New System.Drawing.Point(3, 19)
        Me.PieChart2.Name = "PieChart2"
        Me.PieChart2.Radius = 200.0!
        Me.PieChart2.Size = New System.Drawing.Size(454, 259)
        Me.PieChart2.TabIndex = 0
        Me.PieChart2.Text = "PieChart2"
        Me.PieChart2.TextDisplayMode = Nexus.Windows.Forms.PieChart.TextDisplayTypes.All
        Me.PieChart2.Thickness = 10.0!
        '
        'PieChart3
        '
        Me.PieChart3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PieChart3.Location = New System.Drawing.Point(3, 19)
        Me.PieChart3.Name = "PieChart3"
        Me.PieChart3.Radius = 200.0!
        Me.PieChart3.Size = New System.Drawing.Size(454, 230)
        Me.PieChart3.TabIndex = 0
        Me.PieChart3.Text = "PieChart3"
        Me.PieChart3.TextDisplayMode = Nexus.Windows.Forms.PieChart.TextDisplayTypes.All
        Me.PieChart3.Thickness = 10.0!
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PieChart1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(502, 533)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "GroupBox1"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.PieChart2)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(460, 281)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "GroupBox2"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.PieChart3)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox3.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(0, 281)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(460, 252)
        Me.GroupBox3.TabIndex = 7
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "GroupBox3"
        '
        'pnlTwoAll
        '
        Me.pnlTwoAll.Controls.Add(Me.GroupBox2)
        Me.pnlTwoAll.Controls.Add(Me.GroupBox3)
        Me.pnlTwoAll.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlTwoAll.Location = New System.Drawing.Point(502, 0)
        Me.pnlTwoAll.Name = "pnlTwoAll"
        Me.pnlTwoAll.Size = New System.Drawing.Size(460, 533)
        Me.pnlTwoAll.TabIndex = 8
        '
        'frmChartCanClick
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(962, 533)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.pnlTwoAll)
        Me.MaximizeBox = False
        Me.Name = "frmChartCanClick"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "图表分析"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.pnlTwoAll.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PieChart1 As Nexus.Windows.Forms.PieChart
    Friend WithEvents PieChart2 As Nexus.Windows.Forms.PieChart
    Friend WithEvents PieChart3 As Nexus.Windows.Forms.PieChart
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents pnlTwoAll As System.Windows.Forms.Panel

End Class
