<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmMCountDetail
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

    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents msgDetail As AxMSFlexGridLib.AxMSFlexGrid
    Friend WithEvents cmdExport As System.Windows.Forms.Button

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMCountDetail))
        Me.msgDetail = New AxMSFlexGridLib.AxMSFlexGrid
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdExport = New System.Windows.Forms.Button
        CType(Me.msgDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'msgDetail
        '
        Me.msgDetail.Location = New System.Drawing.Point(1, 1)
        Me.msgDetail.Name = "msgDetail"
        Me.msgDetail.OcxState = CType(resources.GetObject("msgDetail.OcxState"), System.Windows.Forms.AxHost.State)
        Me.msgDetail.Cols = 8
        Me.msgDetail.Size = New System.Drawing.Size(560, 575)
        Me.msgDetail.TabIndex = 0
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(568, 41)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(87, 29)
        Me.cmdClose.TabIndex = 1
        Me.cmdClose.Text = "关闭(&C)"
        '
        'cmdExport
        '
        Me.cmdExport.Location = New System.Drawing.Point(568, 99)
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.Size = New System.Drawing.Size(87, 29)
        Me.cmdExport.TabIndex = 2
        Me.cmdExport.Text = "导出(&E)"
        '
        'frmMCountDetail
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(661, 575)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdExport)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.msgDetail)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMCountDetail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "贵金属用量明细"
        CType(Me.msgDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
