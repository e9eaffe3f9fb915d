<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBoxsColor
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents msgResult As AxMSFlexGridLib.AxMSFlexGrid
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmBoxsColor))
        Me.msgResult = New AxMSFlexGridLib.AxMSFlexGrid()
        CType(Me.msgResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'msgResult
        '
        Me.msgResult.Location = New System.Drawing.Point(7, 4)
        Me.msgResult.Name = "msgResult"
        Me.msgResult.OcxState = CType(resources.GetObject("msgResult.OcxState"), System.Windows.Forms.AxHost.State)
        Me.msgResult.Cols = 3
        Me.msgResult.set_TextMatrix(0, 0, "序号")
        Me.msgResult.set_TextMatrix(0, 1, "盒子颜色")
        Me.msgResult.set_TextMatrix(0, 2, "订单数")
        Me.msgResult.Size = New System.Drawing.Size(622, 444)
        Me.msgResult.TabIndex = 3
        '
        'frmBoxsColor
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(634, 455)
        Me.Controls.Add(Me.msgResult)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmBoxsColor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "盒子颜色"
        CType(Me.msgResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
