<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmToothPos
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

    Friend WithEvents txtA As System.Windows.Forms.TextBox
    Friend WithEvents txtB As System.Windows.Forms.TextBox
    Friend WithEvents txtD As System.Windows.Forms.TextBox
    Friend WithEvents txtC As System.Windows.Forms.TextBox
    Friend WithEvents chkUp As System.Windows.Forms.CheckBox
    Friend WithEvents chkDown As System.Windows.Forms.CheckBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtA = New System.Windows.Forms.TextBox
        Me.txtB = New System.Windows.Forms.TextBox
        Me.txtD = New System.Windows.Forms.TextBox
        Me.txtC = New System.Windows.Forms.TextBox
        Me.btnSave = New System.Windows.Forms.Button
        Me.chkUp = New System.Windows.Forms.CheckBox
        Me.chkDown = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'txtA
        '
        Me.txtA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtA.Location = New System.Drawing.Point(16, 24)
        Me.txtA.Name = "txtA"
        Me.txtA.Size = New System.Drawing.Size(88, 21)
        Me.txtA.TabIndex = 0
        '
        'txtB
        '
        Me.txtB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtB.Location = New System.Drawing.Point(104, 24)
        Me.txtB.Name = "txtB"
        Me.txtB.Size = New System.Drawing.Size(88, 21)
        Me.txtB.TabIndex = 1
        '
        'txtD
        '
        Me.txtD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtD.Location = New System.Drawing.Point(104, 45)
        Me.txtD.Name = "txtD"
        Me.txtD.Size = New System.Drawing.Size(88, 21)
        Me.txtD.TabIndex = 3
        '
        'txtC
        '
        Me.txtC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtC.Location = New System.Drawing.Point(16, 45)
        Me.txtC.Name = "txtC"
        Me.txtC.Size = New System.Drawing.Size(88, 21)
        Me.txtC.TabIndex = 2
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(149, 74)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(88, 24)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Text = "确定(&S)"
        '
        'chkUp
        '
        Me.chkUp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUp.Location = New System.Drawing.Point(199, 25)
        Me.chkUp.Name = "chkUp"
        Me.chkUp.Size = New System.Drawing.Size(46, 20)
        Me.chkUp.TabIndex = 64
        Me.chkUp.TabStop = False
        Me.chkUp.Text = "上颌"
        '
        'chkDown
        '
        Me.chkDown.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkDown.Location = New System.Drawing.Point(199, 42)
        Me.chkDown.Name = "chkDown"
        Me.chkDown.Size = New System.Drawing.Size(46, 20)
        Me.chkDown.TabIndex = 65
        Me.chkDown.TabStop = False
        Me.chkDown.Text = "下颌"
        '
        'frmToothPos
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(249, 109)
        Me.Controls.Add(Me.chkUp)
        Me.Controls.Add(Me.chkDown)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.txtD)
        Me.Controls.Add(Me.txtC)
        Me.Controls.Add(Me.txtB)
        Me.Controls.Add(Me.txtA)
        Me.MaximizeBox = False
        Me.Name = "frmToothPos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "牙位"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
