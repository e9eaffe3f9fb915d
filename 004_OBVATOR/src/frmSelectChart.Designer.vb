Partial Class frmSelectChart
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents rad1 As System.Windows.Forms.RadioButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.rad1 = New System.Windows.Forms.RadioButton
        Me.rad2 = New System.Windows.Forms.RadioButton
        Me.cmdOk = New System.Windows.Forms.Button
        Me.rad3 = New System.Windows.Forms.RadioButton
        Me.SuspendLayout()
        '
        'rad1
        '
        Me.rad1.Checked = True
        Me.rad1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rad1.Location = New System.Drawing.Point(26, 11)
        Me.rad1.Name = "rad1"
        Me.rad1.Size = New System.Drawing.Size(96, 24)
        Me.rad1.TabIndex = 0
        Me.rad1.TabStop = True
        Me.rad1.Text = "柱状图"
        '
        'rad2
        '
        Me.rad2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rad2.Location = New System.Drawing.Point(26, 34)
        Me.rad2.Name = "rad2"
        Me.rad2.Size = New System.Drawing.Size(86, 24)
        Me.rad2.TabIndex = 0
        Me.rad2.Text = "饼状图"
        '
        'cmdOk
        '
        Me.cmdOk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOk.Location = New System.Drawing.Point(121, 33)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(73, 27)
        Me.cmdOk.TabIndex = 1
        Me.cmdOk.Text = "确定"
        '
        'rad3
        '
        Me.rad3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rad3.Location = New System.Drawing.Point(26, 57)
        Me.rad3.Name = "rad3"
        Me.rad3.Size = New System.Drawing.Size(79, 24)
        Me.rad3.TabIndex = 4
        Me.rad3.Text = "重做对比"
        Me.rad3.Visible = False
        '
        'frmSelectChart
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(226, 92)
        Me.ControlBox = False
        Me.Controls.Add(Me.rad3)
        Me.Controls.Add(Me.rad1)
        Me.Controls.Add(Me.rad2)
        Me.Controls.Add(Me.cmdOk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmSelectChart"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "图标类型选择"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents rad2 As System.Windows.Forms.RadioButton
    Friend WithEvents rad3 As System.Windows.Forms.RadioButton
    Friend WithEvents cmdOk As System.Windows.Forms.Button
End Class
