<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBlackList
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cboArea As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboName As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdCount As System.Windows.Forms.Button
    Friend WithEvents lstBlackList As System.Windows.Forms.ListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtDReason As System.Windows.Forms.TextBox
    Friend WithEvents txtAReason As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents tipMsg As System.Windows.Forms.ToolTip
    Friend WithEvents ctmCmd As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuDel As System.Windows.Forms.MenuItem
    Friend WithEvents Label5 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.cboArea = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboName = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdCount = New System.Windows.Forms.Button()
        Me.lstBlackList = New System.Windows.Forms.ListBox()
        Me.ctmCmd = New System.Windows.Forms.ContextMenu()
        Me.mnuDel = New System.Windows.Forms.MenuItem()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtDReason = New System.Windows.Forms.TextBox()
        Me.txtAReason = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.tipMsg = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdClose
        '
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdClose.Location = New System.Drawing.Point(276, 176)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(71, 24)
        Me.cmdClose.TabIndex = 6
        Me.cmdClose.Text = "关闭(&C)"
        '
        'cmdAdd
        '
        Me.cmdAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdAdd.Location = New System.Drawing.Point(184, 97)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(164, 26)
        Me.cmdAdd.TabIndex = 3
        Me.cmdAdd.Text = "<<-添加到黑名单中(&A)"
        '
        'cboArea
        '
        Me.cboArea.Location = New System.Drawing.Point(247, 11)
        Me.cboArea.Name = "cboArea"
        Me.cboArea.Size = New System.Drawing.Size(101, 20)
        Me.cboArea.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(183, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 17)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "所属地区"
        '
        'cboName
        '
        Me.cboName.Location = New System.Drawing.Point(247, 37)
        Me.cboName.Name = "cboName"
        Me.cboName.Size = New System.Drawing.Size(101, 20)
        Me.cboName.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(183, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(54, 17)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "单位名称"
        '
        'cmdCount
        '
        Me.cmdCount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCount.Location = New System.Drawing.Point(181, 176)
        Me.cmdCount.Name = "cmdCount"
        Me.cmdCount.Size = New System.Drawing.Size(95, 24)
        Me.cmdCount.TabIndex = 5
        Me.cmdCount.Text = "查找黑名单(&F)"
        '
        'lstBlackList
        '
        Me.lstBlackList.ContextMenu = Me.ctmCmd
        Me.lstBlackList.ItemHeight = 12
        Me.lstBlackList.Location = New System.Drawing.Point(5, 16)
        Me.lstBlackList.Name = "lstBlackList"
        Me.lstBlackList.Size = New System.Drawing.Size(156, 184)
        Me.lstBlackList.TabIndex = 8
        Me.tipMsg.SetToolTip(Me.lstBlackList, "点击右键可以解除黑名单")
        '
        'ctmCmd
        '
        Me.ctmCmd.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuDel})
        '
        'mnuDel
        '
        Me.mnuDel.Index = 0
        Me.mnuDel.Text = "解除黑名单"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(183, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(54, 17)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "添加原因"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(183, 141)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(54, 17)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "解除原因"
        '
        'txtDReason
        '
        Me.txtDReason.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDReason.Location = New System.Drawing.Point(247, 136)
        Me.txtDReason.Name = "txtDReason"
        Me.txtDReason.Size = New System.Drawing.Size(101, 21)
        Me.txtDReason.TabIndex = 4
        Me.txtDReason.Text = ""
        '
        'txtAReason
        '
        Me.txtAReason.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAReason.Location = New System.Drawing.Point(247, 65)
        Me.txtAReason.Name = "txtAReason"
        Me.txtAReason.Size = New System.Drawing.Size(101, 21)
        Me.txtAReason.TabIndex = 2
        Me.txtAReason.Text = ""
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lstBlackList)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(5, 7)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(166, 204)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "黑名单"
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.ForeColor = System.Drawing.Color.Red
        Me.Label5.Location = New System.Drawing.Point(5, 215)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(351, 17)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "解除黑名单前,请先检查""医院信息录入""里面的黑名单加入条件."
        '
        'frmBlackList
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(359, 236)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtAReason)
        Me.Controls.Add(Me.txtDReason)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.cboArea)
        Me.Controls.Add(Me.cboName)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdCount)
        Me.Controls.Add(Me.Label5)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmBlackList"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "黑名单"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
