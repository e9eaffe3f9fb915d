<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmAddProToHos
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
    Friend WithEvents msgProduct As AxMSFlexGridLib.AxMSFlexGrid
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  请不要
    '使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAddProToHos))
        Me.Label1 = New System.Windows.Forms.Label
        Me.msgProduct = New AxMSFlexGridLib.AxMSFlexGrid
        Me.cmdClose = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        CType(Me.msgProduct, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(1, 276)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(184, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "请双击需要添加的产品名称"
        '
        'msgProduct
        '
        Me.msgProduct.Location = New System.Drawing.Point(0, 0)
        Me.msgProduct.Name = "msgProduct"
        Me.msgProduct.OcxState = CType(resources.GetObject("msgProduct.OcxState"), System.Windows.Forms.AxHost.State)
        Me.msgProduct.Cols = 3
        Me.msgProduct.set_TextMatrix(0, 1, "产品")
        Me.msgProduct.set_TextMatrix(0, 2, "厂名")
        Me.msgProduct.Size = New System.Drawing.Size(273, 272)
        Me.msgProduct.TabIndex = 36
        '
        'cmdClose
        '
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdClose.Location = New System.Drawing.Point(190, 271)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(82, 24)
        Me.cmdClose.TabIndex = 35
        Me.cmdClose.Text = "取消"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(2, 295)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(267, 16)
        Me.Label2.TabIndex = 37
        Me.Label2.Text = "以上只显示当前客户没有的产品名称"
        '
        'frmAddProToHos
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(272, 314)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.msgProduct)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmAddProToHos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "添加产品到当前客户"
        CType(Me.msgProduct, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
