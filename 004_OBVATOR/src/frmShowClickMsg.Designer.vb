<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmShowClickMsg
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnSure = New System.Windows.Forms.Button()
        Me.lblShowMSG = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnSure
        '
        Me.btnSure.Location = New System.Drawing.Point(125, 125)
        Me.btnSure.Name = "btnSure"
        Me.btnSure.Size = New System.Drawing.Size(88, 36)
        Me.btnSure.TabIndex = 0
        Me.btnSure.Text = "确定"
        Me.btnSure.UseVisualStyleBackColor = True
        '
        'lblShowMSG
        '
        Me.lblShowMSG.Font = New System.Drawing.Font("宋体", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblShowMSG.ForeColor = System.Drawing.Color.Red
        Me.lblShowMSG.Location = New System.Drawing.Point(44, 23)
        Me.lblShowMSG.Name = "lblShowMSG"
        Me.lblShowMSG.Size = New System.Drawing.Size(235, 76)
        Me.lblShowMSG.TabIndex = 1
        '
        'frmShowClickMsg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(327, 179)
        Me.Controls.Add(Me.lblShowMSG)
        Me.Controls.Add(Me.btnSure)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmShowClickMsg"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "温馨提示"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnSure As System.Windows.Forms.Button
    Friend WithEvents lblShowMSG As System.Windows.Forms.Label
End Class
