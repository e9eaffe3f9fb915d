<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChart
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents ZGChart As ZedGraph.ZedGraphControl

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ZGChart = New ZedGraph.ZedGraphControl
        Me.cmdClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'ZGChart
        '
        Me.ZGChart.Location = New System.Drawing.Point(1, 1)
        Me.ZGChart.Name = "ZGChart"
        Me.ZGChart.ScrollGrace = 0
        Me.ZGChart.ScrollMaxX = 0
        Me.ZGChart.ScrollMaxY = 0
        Me.ZGChart.ScrollMaxY2 = 0
        Me.ZGChart.ScrollMinX = 0
        Me.ZGChart.ScrollMinY = 0
        Me.ZGChart.ScrollMinY2 = 0
        Me.ZGChart.Size = New System.Drawing.Size(706, 475)
        Me.ZGChart.TabIndex = 0
        '
        'cmdClose
        '
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdClose.Location = New System.Drawing.Point(627, 480)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(59, 25)
        Me.cmdClose.TabIndex = 6
        Me.cmdClose.Text = "关闭"
        Me.cmdClose.Visible = False
        '
        'frmChart
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(708, 508)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.ZGChart)
        Me.Name = "frmChart"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "图表"
        Me.ResumeLayout(False)

    End Sub

End Class
