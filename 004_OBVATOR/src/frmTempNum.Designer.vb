<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTempNum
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnSave = New System.Windows.Forms.Button
        Me.txtDot = New System.Windows.Forms.TextBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.gpbDot = New System.Windows.Forms.GroupBox
        Me.gpbStard = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboDotStard = New System.Windows.Forms.ComboBox
        Me.gpbDot.SuspendLayout()
        Me.gpbStard.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "点数："
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(22, 52)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 1
        Me.btnSave.Text = "确定(&S)"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'txtDot
        '
        Me.txtDot.Location = New System.Drawing.Point(50, 15)
        Me.txtDot.Name = "txtDot"
        Me.txtDot.Size = New System.Drawing.Size(100, 21)
        Me.txtDot.TabIndex = 2
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(114, 52)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "取消(&C)"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'gpbDot
        '
        Me.gpbDot.Controls.Add(Me.txtDot)
        Me.gpbDot.Controls.Add(Me.Label1)
        Me.gpbDot.Location = New System.Drawing.Point(22, 1)
        Me.gpbDot.Name = "gpbDot"
        Me.gpbDot.Size = New System.Drawing.Size(167, 45)
        Me.gpbDot.TabIndex = 4
        Me.gpbDot.TabStop = False
        '
        'gpbStard
        '
        Me.gpbStard.Controls.Add(Me.cboDotStard)
        Me.gpbStard.Controls.Add(Me.Label2)
        Me.gpbStard.Location = New System.Drawing.Point(29, 1)
        Me.gpbStard.Name = "gpbStard"
        Me.gpbStard.Size = New System.Drawing.Size(167, 45)
        Me.gpbStard.TabIndex = 5
        Me.gpbStard.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(2, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 12)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "点数标准："
        '
        'cboDotStard
        '
        Me.cboDotStard.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDotStard.FormattingEnabled = True
        Me.cboDotStard.Items.AddRange(New Object() {"总点数", "前/后牙", "基牙/缺失牙"})
        Me.cboDotStard.Location = New System.Drawing.Point(62, 15)
        Me.cboDotStard.Name = "cboDotStard"
        Me.cboDotStard.Size = New System.Drawing.Size(100, 20)
        Me.cboDotStard.TabIndex = 1
        '
        'frmTempNum
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(208, 85)
        Me.Controls.Add(Me.gpbStard)
        Me.Controls.Add(Me.gpbDot)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmTempNum"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "输入点数"
        Me.gpbDot.ResumeLayout(False)
        Me.gpbDot.PerformLayout()
        Me.gpbStard.ResumeLayout(False)
        Me.gpbStard.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents txtDot As System.Windows.Forms.TextBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents gpbDot As System.Windows.Forms.GroupBox
    Friend WithEvents gpbStard As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboDotStard As System.Windows.Forms.ComboBox
End Class
