Partial Class frmReDoReason
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cboReason As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboDept As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdOk As System.Windows.Forms.Button
    Friend WithEvents cmdCancle As System.Windows.Forms.Button
    Friend WithEvents txtReason As System.Windows.Forms.TextBox
    '注意：以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.txtReason = New System.Windows.Forms.TextBox
        Me.cboReason = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cboDept = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmdOk = New System.Windows.Forms.Button
        Me.cmdCancle = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'txtReason
        '
        Me.txtReason.Location = New System.Drawing.Point(5, 8)
        Me.txtReason.MaxLength = 100
        Me.txtReason.Multiline = True
        Me.txtReason.Name = "txtReason"
        Me.txtReason.Size = New System.Drawing.Size(417, 127)
        Me.txtReason.TabIndex = 0
        Me.txtReason.Text = ""
        '
        'cboReason
        '
        Me.cboReason.Location = New System.Drawing.Point(61, 145)
        Me.cboReason.Name = "cboReason"
        Me.cboReason.Size = New System.Drawing.Size(360, 20)
        Me.cboReason.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(5, 182)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(54, 17)
        Me.Label3.TabIndex = 38
        Me.Label3.Text = "原因部门"
        '
        'cboDept
        '
        Me.cboDept.Location = New System.Drawing.Point(61, 180)
        Me.cboDept.Name = "cboDept"
        Me.cboDept.Size = New System.Drawing.Size(75, 20)
        Me.cboDept.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.Location = New System.Drawing.Point(5, 147)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(54, 17)
        Me.Label2.TabIndex = 36
        Me.Label2.Text = "返工原因"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdOk
        '
        Me.cmdOk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOk.Location = New System.Drawing.Point(237, 177)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(71, 24)
        Me.cmdOk.TabIndex = 3
        Me.cmdOk.Text = "确定"
        '
        'cmdCancle
        '
        Me.cmdCancle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCancle.Location = New System.Drawing.Point(337, 177)
        Me.cmdCancle.Name = "cmdCancle"
        Me.cmdCancle.Size = New System.Drawing.Size(71, 24)
        Me.cmdCancle.TabIndex = 4
        Me.cmdCancle.Text = "取消"
        '
        'frmReDoReason
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(426, 206)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cboReason)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cboDept)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtReason)
        Me.Controls.Add(Me.cmdCancle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmReDoReason"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "返工原因"
        Me.ResumeLayout(False)

    End Sub

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
End Class
