Partial Class frmCustomPay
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意:  以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents radUnpay As System.Windows.Forms.RadioButton
    Friend WithEvents radAll As System.Windows.Forms.RadioButton
    Friend WithEvents radMonth As System.Windows.Forms.RadioButton
    Friend WithEvents radAllTime As System.Windows.Forms.RadioButton
    Friend WithEvents cmdOk As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.radUnpay = New System.Windows.Forms.RadioButton
        Me.radAll = New System.Windows.Forms.RadioButton
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.radMonth = New System.Windows.Forms.RadioButton
        Me.radAllTime = New System.Windows.Forms.RadioButton
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.dtpStart = New System.Windows.Forms.DateTimePicker
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker
        Me.cmdOk = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'radUnpay
        '
        Me.radUnpay.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radUnpay.Location = New System.Drawing.Point(8, 8)
        Me.radUnpay.Name = "radUnpay"
        Me.radUnpay.Size = New System.Drawing.Size(112, 24)
        Me.radUnpay.TabIndex = 0
        Me.radUnpay.Text = "只显示欠款客户"
        '
        'radAll
        '
        Me.radAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radAll.Location = New System.Drawing.Point(152, 8)
        Me.radAll.Name = "radAll"
        Me.radAll.TabIndex = 0
        Me.radAll.Text = "显示全部客户"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.radUnpay)
        Me.Panel1.Controls.Add(Me.radAll)
        Me.Panel1.Location = New System.Drawing.Point(9, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(280, 40)
        Me.Panel1.TabIndex = 1
        '
        'radMonth
        '
        Me.radMonth.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radMonth.Location = New System.Drawing.Point(17, 70)
        Me.radMonth.Name = "radMonth"
        Me.radMonth.Size = New System.Drawing.Size(85, 24)
        Me.radMonth.TabIndex = 0
        Me.radMonth.Text = "按月份汇总"
        '
        'radAllTime
        '
        Me.radAllTime.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radAllTime.Location = New System.Drawing.Point(160, 70)
        Me.radAllTime.Name = "radAllTime"
        Me.radAllTime.Size = New System.Drawing.Size(115, 24)
        Me.radAllTime.TabIndex = 0
        Me.radAllTime.Text = "按指定时间汇总"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.dtpStart)
        Me.Panel2.Controls.Add(Me.dtpEnd)
        Me.Panel2.Location = New System.Drawing.Point(10, 109)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(295, 38)
        Me.Panel2.TabIndex = 2
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(7, 9)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(17, 17)
        Me.Label13.TabIndex = 92
        Me.Label13.Text = "从"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(152, 11)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(17, 17)
        Me.Label12.TabIndex = 90
        Me.Label12.Text = "到"
        '
        'dtpStart
        '
        Me.dtpStart.Location = New System.Drawing.Point(30, 8)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(113, 21)
        Me.dtpStart.TabIndex = 89
        '
        'dtpEnd
        '
        Me.dtpEnd.Location = New System.Drawing.Point(176, 7)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.Size = New System.Drawing.Size(113, 21)
        Me.dtpEnd.TabIndex = 91
        '
        'cmdOk
        '
        Me.cmdOk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOk.Location = New System.Drawing.Point(157, 161)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(63, 24)
        Me.cmdOk.TabIndex = 3
        Me.cmdOk.Text = "确定"
        '
        'cmdClose
        '
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdClose.Location = New System.Drawing.Point(237, 161)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(63, 24)
        Me.cmdClose.TabIndex = 3
        Me.cmdClose.Text = "关闭"
        '
        'frmCustomPay
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(311, 191)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.radMonth)
        Me.Controls.Add(Me.radAllTime)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmCustomPay"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "客户结算统计"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
