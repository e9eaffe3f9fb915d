<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGetOutData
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

    Friend WithEvents msgResult As AxMSFlexGridLib.AxMSFlexGrid
    Friend WithEvents cmdImport As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents ofdExcel As System.Windows.Forms.OpenFileDialog
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdClear As System.Windows.Forms.Button
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents chkChange As System.Windows.Forms.CheckBox
    Friend WithEvents radEurope As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents radUSA As System.Windows.Forms.RadioButton

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGetOutData))
        Me.msgResult = New AxMSFlexGridLib.AxMSFlexGrid
        Me.cmdImport = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdClear = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.ofdExcel = New System.Windows.Forms.OpenFileDialog
        Me.lblCount = New System.Windows.Forms.Label
        Me.chkChange = New System.Windows.Forms.CheckBox
        Me.radEurope = New System.Windows.Forms.RadioButton
        Me.radUSA = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        CType(Me.msgResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'msgResult
        '
        Me.msgResult.Location = New System.Drawing.Point(0, 4)
        Me.msgResult.Name = "msgResult"
        Me.msgResult.OcxState = CType(resources.GetObject("msgResult.OcxState"), System.Windows.Forms.AxHost.State)
        Me.msgResult.Size = New System.Drawing.Size(982, 597)
        Me.msgResult.TabIndex = 6
        Me.msgResult.TabStop = False
        '
        'cmdImport
        '
        Me.cmdImport.Location = New System.Drawing.Point(710, 605)
        Me.cmdImport.Name = "cmdImport"
        Me.cmdImport.Size = New System.Drawing.Size(73, 26)
        Me.cmdImport.TabIndex = 7
        Me.cmdImport.Text = "浏览(&E)"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(790, 605)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(73, 26)
        Me.cmdSave.TabIndex = 8
        Me.cmdSave.Text = "保存(&S)"
        '
        'cmdClear
        '
        Me.cmdClear.Location = New System.Drawing.Point(870, 605)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.Size = New System.Drawing.Size(73, 26)
        Me.cmdClear.TabIndex = 9
        Me.cmdClear.Text = "清空(&C)"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(630, 605)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(73, 26)
        Me.Button3.TabIndex = 10
        Me.Button3.Text = "修改(&M)"
        Me.Button3.Visible = False
        '
        'lblCount
        '
        Me.lblCount.AutoSize = True
        Me.lblCount.Location = New System.Drawing.Point(9, 610)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(0, 12)
        Me.lblCount.TabIndex = 11
        '
        'chkChange
        '
        Me.chkChange.Location = New System.Drawing.Point(393, 606)
        Me.chkChange.Name = "chkChange"
        Me.chkChange.Size = New System.Drawing.Size(184, 24)
        Me.chkChange.TabIndex = 12
        Me.chkChange.Text = "替换相同订单号的订单信息。"
        '
        'radEurope
        '
        Me.radEurope.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radEurope.Location = New System.Drawing.Point(224, 609)
        Me.radEurope.Name = "radEurope"
        Me.radEurope.Size = New System.Drawing.Size(70, 18)
        Me.radEurope.TabIndex = 13
        Me.radEurope.Text = "欧洲牙位"
        '
        'radUSA
        '
        Me.radUSA.Checked = True
        Me.radUSA.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radUSA.Location = New System.Drawing.Point(296, 609)
        Me.radUSA.Name = "radUSA"
        Me.radUSA.Size = New System.Drawing.Size(71, 18)
        Me.radUSA.TabIndex = 14
        Me.radUSA.TabStop = True
        Me.radUSA.Text = "美国牙位"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(15, 609)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(173, 12)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "错误或重复数据或是义齿未定义"
        '
        'frmGetOutData
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(984, 635)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.radEurope)
        Me.Controls.Add(Me.radUSA)
        Me.Controls.Add(Me.lblCount)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.cmdClear)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdImport)
        Me.Controls.Add(Me.chkChange)
        Me.Controls.Add(Me.msgResult)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmGetOutData"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "导入数据"
        CType(Me.msgResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
