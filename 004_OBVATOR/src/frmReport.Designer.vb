<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReport))
        Me.AxGRPrintViewer1 = New AxgrproLib.AxGRPrintViewer
        CType(Me.AxGRPrintViewer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'AxGRPrintViewer1
        '
        Me.AxGRPrintViewer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AxGRPrintViewer1.Enabled = True
        Me.AxGRPrintViewer1.Location = New System.Drawing.Point(0, 0)
        Me.AxGRPrintViewer1.Name = "AxGRPrintViewer1"
        Me.AxGRPrintViewer1.OcxState = CType(resources.GetObject("AxGRPrintViewer1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxGRPrintViewer1.Size = New System.Drawing.Size(500, 499)
        Me.AxGRPrintViewer1.TabIndex = 0
        '
        'frmReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(500, 499)
        Me.Controls.Add(Me.AxGRPrintViewer1)
        Me.Name = "frmReport"
        Me.Text = "frmReport"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.AxGRPrintViewer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents AxGRPrintViewer1 As AxgrproLib.AxGRPrintViewer
End Class
