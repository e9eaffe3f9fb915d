<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMDetail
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
    Friend WithEvents msgMdetail As AxMSFlexGridLib.AxMSFlexGrid

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMDetail))
        Me.msgMdetail = New AxMSFlexGridLib.AxMSFlexGrid
        CType(Me.msgMdetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'msgMdetail
        '
        Me.msgMdetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.msgMdetail.Location = New System.Drawing.Point(0, 0)
        Me.msgMdetail.Name = "msgMdetail"
        Me.msgMdetail.OcxState = CType(resources.GetObject("msgMdetail.OcxState"), System.Windows.Forms.AxHost.State)
        Me.msgMdetail.Cols = 8
        Me.msgMdetail.set_TextMatrix(0, 0, "制作单号")
        Me.msgMdetail.set_TextMatrix(0, 1, "医生姓名")
        Me.msgMdetail.set_TextMatrix(0, 2, "患者姓名")
        Me.msgMdetail.set_TextMatrix(0, 3, "金属种类")
        Me.msgMdetail.set_TextMatrix(0, 4, "重量")
        Me.msgMdetail.set_TextMatrix(0, 5, "单价")
        Me.msgMdetail.set_TextMatrix(0, 6, "材料费")
        Me.msgMdetail.set_TextMatrix(0, 7, "已付")
        Me.msgMdetail.Size = New System.Drawing.Size(538, 342)
        Me.msgMdetail.TabIndex = 0
        '
        'frmMDetail
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(538, 342)
        Me.Controls.Add(Me.msgMdetail)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmMDetail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "材料详情"
        CType(Me.msgMdetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
