<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLog
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents msgResult As AxMSFlexGridLib.AxMSFlexGrid
    Friend WithEvents Button1 As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmLog))
        Me.msgResult = New AxMSFlexGridLib.AxMSFlexGrid
        Me.cmdClose = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        CType(Me.msgResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'msgResult
        '
        Me.msgResult.Location = New System.Drawing.Point(3, 8)
        Me.msgResult.Name = "msgResult"
        Me.msgResult.OcxState = CType(resources.GetObject("msgResult.OcxState"), System.Windows.Forms.AxHost.State)
        Me.msgResult.Cols = 4
        Me.msgResult.Rows = 1
        Me.msgResult.set_TextMatrix(0, 1, "员工")
        Me.msgResult.set_TextMatrix(0, 2, "登陆时间")
        Me.msgResult.set_TextMatrix(0, 3, "退出时间")
        Me.msgResult.Size = New System.Drawing.Size(434, 416)
        Me.msgResult.TabIndex = 0
        '
        'cmdClose
        '
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdClose.Location = New System.Drawing.Point(340, 430)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(72, 24)
        Me.cmdClose.TabIndex = 19
        Me.cmdClose.Text = "关闭(&C)"
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Location = New System.Drawing.Point(201, 429)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(92, 23)
        Me.Button1.TabIndex = 20
        Me.Button1.Text = "导入库单(&S)"
        Me.Button1.Visible = False
        '
        'frmLog
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(439, 460)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.msgResult)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmLog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "使用记录"
        CType(Me.msgResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
