<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectNO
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

    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdNew As System.Windows.Forms.Button
    Friend WithEvents chkTry As System.Windows.Forms.CheckBox
    Friend WithEvents msgSelect As AxMSFlexGridLib.AxMSFlexGrid
    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelectNO))
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdNew = New System.Windows.Forms.Button
        Me.msgSelect = New AxMSFlexGridLib.AxMSFlexGrid
        Me.chkTry = New System.Windows.Forms.CheckBox
        CType(Me.msgSelect, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOK.Location = New System.Drawing.Point(590, 235)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(80, 24)
        Me.cmdOK.TabIndex = 1
        Me.cmdOK.Text = "选择(&S)"
        '
        'cmdClose
        '
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdClose.Location = New System.Drawing.Point(697, 235)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(80, 24)
        Me.cmdClose.TabIndex = 1
        Me.cmdClose.Text = "关闭(&C)"
        '
        'cmdNew
        '
        Me.cmdNew.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdNew.Location = New System.Drawing.Point(483, 235)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(80, 24)
        Me.cmdNew.TabIndex = 1
        Me.cmdNew.Text = "新建(&N)"
        Me.cmdNew.Visible = False
        '
        'msgSelect
        '
        Me.msgSelect.Location = New System.Drawing.Point(0, 4)
        Me.msgSelect.Name = "msgSelect"
        Me.msgSelect.OcxState = CType(resources.GetObject("msgSelect.OcxState"), System.Windows.Forms.AxHost.State)
        Me.msgSelect.Cols = 12
        Me.msgSelect.Rows = 1
        Me.msgSelect.set_TextMatrix(0, 1, "编号")
        Me.msgSelect.set_TextMatrix(0, 2, "制作单号")
        Me.msgSelect.set_TextMatrix(0, 3, "医院")
        Me.msgSelect.set_TextMatrix(0, 4, "医生")
        Me.msgSelect.set_TextMatrix(0, 5, "录入日期")
        Me.msgSelect.set_TextMatrix(0, 6, "备注")
        Me.msgSelect.set_TextMatrix(0, 7, "收模日期")
        Me.msgSelect.set_TextMatrix(0, 8, "预交货时间")
        Me.msgSelect.set_TextMatrix(0, 9, "产品")
        Me.msgSelect.Size = New System.Drawing.Size(791, 227)
        Me.msgSelect.TabIndex = 0
        '
        'chkTry
        '
        Me.chkTry.AutoSize = True
        Me.chkTry.Location = New System.Drawing.Point(379, 239)
        Me.chkTry.Name = "chkTry"
        Me.chkTry.Size = New System.Drawing.Size(72, 16)
        Me.chkTry.TabIndex = 2
        Me.chkTry.Text = "再次试戴"
        Me.chkTry.UseVisualStyleBackColor = True
        '
        'frmSelectNO
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(794, 262)
        Me.Controls.Add(Me.chkTry)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.msgSelect)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdNew)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmSelectNO"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "请选择订单"
        CType(Me.msgSelect, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
