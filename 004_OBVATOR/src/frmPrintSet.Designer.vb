<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrintSet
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

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents radAll As System.Windows.Forms.RadioButton
    Friend WithEvents radFix As System.Windows.Forms.RadioButton
    Friend WithEvents pnlFix As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtStar As System.Windows.Forms.TextBox
    Friend WithEvents txtEnd As System.Windows.Forms.TextBox
    Friend WithEvents cmdOk As System.Windows.Forms.Button
    Friend WithEvents radVertical As System.Windows.Forms.RadioButton
    Friend WithEvents radAcross As System.Windows.Forms.RadioButton
    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.pnlFix = New System.Windows.Forms.Panel()
        Me.txtStar = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtEnd = New System.Windows.Forms.TextBox()
        Me.radAll = New System.Windows.Forms.RadioButton()
        Me.radFix = New System.Windows.Forms.RadioButton()
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.radVertical = New System.Windows.Forms.RadioButton()
        Me.radAcross = New System.Windows.Forms.RadioButton()
        Me.GroupBox1.SuspendLayout()
        Me.pnlFix.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.pnlFix)
        Me.GroupBox1.Controls.Add(Me.radAll)
        Me.GroupBox1.Controls.Add(Me.radFix)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(309, 112)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "打印范围"
        '
        'pnlFix
        '
        Me.pnlFix.Controls.Add(Me.txtStar)
        Me.pnlFix.Controls.Add(Me.Label1)
        Me.pnlFix.Controls.Add(Me.Label2)
        Me.pnlFix.Controls.Add(Me.txtEnd)
        Me.pnlFix.Enabled = False
        Me.pnlFix.Location = New System.Drawing.Point(112, 60)
        Me.pnlFix.Name = "pnlFix"
        Me.pnlFix.Size = New System.Drawing.Size(192, 32)
        Me.pnlFix.TabIndex = 1
        '
        'txtStar
        '
        Me.txtStar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtStar.Location = New System.Drawing.Point(48, 6)
        Me.txtStar.Name = "txtStar"
        Me.txtStar.Size = New System.Drawing.Size(36, 21)
        Me.txtStar.TabIndex = 1
        Me.txtStar.Text = ""
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "从(&F):"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(88, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(42, 17)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "到(&T):"
        '
        'txtEnd
        '
        Me.txtEnd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEnd.Location = New System.Drawing.Point(132, 6)
        Me.txtEnd.Name = "txtEnd"
        Me.txtEnd.Size = New System.Drawing.Size(38, 21)
        Me.txtEnd.TabIndex = 1
        Me.txtEnd.Text = ""
        '
        'radAll
        '
        Me.radAll.Checked = True
        Me.radAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radAll.Location = New System.Drawing.Point(16, 24)
        Me.radAll.Name = "radAll"
        Me.radAll.Size = New System.Drawing.Size(72, 24)
        Me.radAll.TabIndex = 0
        Me.radAll.TabStop = True
        Me.radAll.Text = "全部(&A)"
        '
        'radFix
        '
        Me.radFix.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radFix.Location = New System.Drawing.Point(16, 64)
        Me.radFix.Name = "radFix"
        Me.radFix.TabIndex = 0
        Me.radFix.Text = "指定范围(&S)"
        '
        'cmdOk
        '
        Me.cmdOk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOk.Location = New System.Drawing.Point(233, 123)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(78, 27)
        Me.cmdOk.TabIndex = 1
        Me.cmdOk.Text = "确定(&O)"
        '
        'radVertical
        '
        Me.radVertical.Checked = True
        Me.radVertical.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radVertical.Location = New System.Drawing.Point(16, 126)
        Me.radVertical.Name = "radVertical"
        Me.radVertical.Size = New System.Drawing.Size(74, 19)
        Me.radVertical.TabIndex = 2
        Me.radVertical.TabStop = True
        Me.radVertical.Text = "纵向打印"
        '
        'radAcross
        '
        Me.radAcross.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radAcross.Location = New System.Drawing.Point(105, 126)
        Me.radAcross.Name = "radAcross"
        Me.radAcross.Size = New System.Drawing.Size(74, 19)
        Me.radAcross.TabIndex = 2
        Me.radAcross.Text = "横向打印"
        '
        'frmPrintSet
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(320, 153)
        Me.Controls.Add(Me.radVertical)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.radAcross)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPrintSet"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "打印"
        Me.GroupBox1.ResumeLayout(False)
        Me.pnlFix.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
