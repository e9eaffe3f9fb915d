Partial Class frmCreatDB

    '窗体重写 Dispose，以清理组件列表。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    Friend WithEvents radSQL As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdCDB As System.Windows.Forms.Button
    Friend WithEvents radMSDE As System.Windows.Forms.RadioButton
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.radSQL = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdCDB = New System.Windows.Forms.Button
        Me.radMSDE = New System.Windows.Forms.RadioButton
        Me.SuspendLayout()
        '
        'radSQL
        '
        Me.radSQL.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radSQL.Location = New System.Drawing.Point(40, 49)
        Me.radSQL.Name = "radSQL"
        Me.radSQL.Size = New System.Drawing.Size(88, 20)
        Me.radSQL.TabIndex = 6
        Me.radSQL.Text = "SQL Server"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(220, 22)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "请选择数据库类型，您现在使用的是："
        '
        'cmdCDB
        '
        Me.cmdCDB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCDB.Location = New System.Drawing.Point(40, 80)
        Me.cmdCDB.Name = "cmdCDB"
        Me.cmdCDB.Size = New System.Drawing.Size(158, 28)
        Me.cmdCDB.TabIndex = 3
        Me.cmdCDB.Text = "创建数据库并导入数据"
        '
        'radMSDE
        '
        Me.radMSDE.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radMSDE.Location = New System.Drawing.Point(160, 49)
        Me.radMSDE.Name = "radMSDE"
        Me.radMSDE.Size = New System.Drawing.Size(56, 22)
        Me.radMSDE.TabIndex = 5
        Me.radMSDE.Text = "MSDE"
        '
        'frmCreatDB
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(256, 128)
        Me.Controls.Add(Me.radSQL)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdCDB)
        Me.Controls.Add(Me.radMSDE)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmCreatDB"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "创建数据库"
        Me.ResumeLayout(False)

    End Sub

End Class
