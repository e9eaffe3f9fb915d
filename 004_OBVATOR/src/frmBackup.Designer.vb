<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBackup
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
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents dtpAuto As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkAuto As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblDisplay As System.Windows.Forms.Label
    Friend WithEvents cmdBackup As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdSetPath As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents fbdPath As System.Windows.Forms.FolderBrowserDialog
    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.dtpAuto = New System.Windows.Forms.DateTimePicker()
        Me.chkAuto = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblDisplay = New System.Windows.Forms.Label()
        Me.cmdBackup = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdSetPath = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.fbdPath = New System.Windows.Forms.FolderBrowserDialog()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(11, 106)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(304, 42)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Label1"
        Me.Label1.Visible = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ProgressBar1.Location = New System.Drawing.Point(0, 159)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(430, 12)
        Me.ProgressBar1.TabIndex = 11
        '
        'dtpAuto
        '
        Me.dtpAuto.CustomFormat = "HH:mm"
        Me.dtpAuto.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpAuto.Location = New System.Drawing.Point(40, 75)
        Me.dtpAuto.Name = "dtpAuto"
        Me.dtpAuto.ShowUpDown = True
        Me.dtpAuto.Size = New System.Drawing.Size(92, 21)
        Me.dtpAuto.TabIndex = 10
        '
        'chkAuto
        '
        Me.chkAuto.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAuto.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkAuto.Location = New System.Drawing.Point(198, 73)
        Me.chkAuto.Name = "chkAuto"
        Me.chkAuto.Size = New System.Drawing.Size(84, 24)
        Me.chkAuto.TabIndex = 9
        Me.chkAuto.Text = "自动备份"
        Me.chkAuto.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(36, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(103, 17)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "每天自动备份时间"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(2, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(116, 17)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "当前的保存路径是："
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDisplay
        '
        Me.lblDisplay.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDisplay.Location = New System.Drawing.Point(118, 2)
        Me.lblDisplay.Name = "lblDisplay"
        Me.lblDisplay.Size = New System.Drawing.Size(304, 39)
        Me.lblDisplay.TabIndex = 8
        Me.lblDisplay.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdBackup
        '
        Me.cmdBackup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdBackup.Location = New System.Drawing.Point(345, 54)
        Me.cmdBackup.Name = "cmdBackup"
        Me.cmdBackup.Size = New System.Drawing.Size(81, 22)
        Me.cmdBackup.TabIndex = 12
        Me.cmdBackup.Text = "现在备份(&B)"
        '
        'cmdSave
        '
        Me.cmdSave.Enabled = False
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSave.Location = New System.Drawing.Point(345, 79)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(81, 22)
        Me.cmdSave.TabIndex = 12
        Me.cmdSave.Text = "保存设置(&S)"
        '
        'cmdSetPath
        '
        Me.cmdSetPath.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSetPath.Location = New System.Drawing.Point(345, 104)
        Me.cmdSetPath.Name = "cmdSetPath"
        Me.cmdSetPath.Size = New System.Drawing.Size(81, 22)
        Me.cmdSetPath.TabIndex = 12
        Me.cmdSetPath.Text = "备份路径(&P)"
        '
        'cmdClose
        '
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdClose.Location = New System.Drawing.Point(345, 129)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(81, 22)
        Me.cmdClose.TabIndex = 12
        Me.cmdClose.Text = "关 闭(&C)"
        '
        'frmBackup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(430, 170)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdBackup)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.dtpAuto)
        Me.Controls.Add(Me.chkAuto)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblDisplay)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdSetPath)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBackup"
        Me.Text = "数据备份"
        Me.ResumeLayout(False)

    End Sub

End Class
