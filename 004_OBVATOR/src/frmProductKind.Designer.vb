<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProductKind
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grbKind = New System.Windows.Forms.GroupBox
        Me.lstKind = New System.Windows.Forms.ListBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtKindName = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtKindRemark = New System.Windows.Forms.TextBox
        Me.cmdSaveKind = New System.Windows.Forms.Button
        Me.grbProduct = New System.Windows.Forms.GroupBox
        Me.lstProduct = New System.Windows.Forms.ListBox
        Me.cboProduct = New System.Windows.Forms.ComboBox
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.cmdRemove = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.grbKind.SuspendLayout()
        Me.grbProduct.SuspendLayout()
        Me.SuspendLayout()
        '
        'grbKind
        '
        Me.grbKind.Controls.AddRange(New System.Windows.Forms.Control() {Me.lstKind, Me.Label1, Me.txtKindName, Me.Label2, Me.txtKindRemark, Me.cmdSaveKind})
        Me.grbKind.Location = New System.Drawing.Point(12, 8)
        Me.grbKind.Name = "grbKind"
        Me.grbKind.Size = New System.Drawing.Size(300, 400)
        Me.grbKind.Text = "质检类别"
        Me.lstKind.Location = New System.Drawing.Point(12, 20)
        Me.lstKind.Name = "lstKind"
        Me.lstKind.Size = New System.Drawing.Size(276, 244)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 282)
        Me.Label1.Text = "类别名称"
        Me.txtKindName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKindName.Location = New System.Drawing.Point(72, 278)
        Me.txtKindName.Name = "txtKindName"
        Me.txtKindName.Size = New System.Drawing.Size(216, 21)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 316)
        Me.Label2.Text = "备注"
        Me.txtKindRemark.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKindRemark.Location = New System.Drawing.Point(72, 312)
        Me.txtKindRemark.Name = "txtKindRemark"
        Me.txtKindRemark.Size = New System.Drawing.Size(216, 21)
        Me.cmdSaveKind.Location = New System.Drawing.Point(168, 350)
        Me.cmdSaveKind.Name = "cmdSaveKind"
        Me.cmdSaveKind.Size = New System.Drawing.Size(120, 32)
        Me.cmdSaveKind.Text = "保存类别(&S)"
        Me.cmdSaveKind.UseVisualStyleBackColor = True
        '
        'grbProduct
        '
        Me.grbProduct.Controls.AddRange(New System.Windows.Forms.Control() {Me.lstProduct, Me.cboProduct, Me.cmdAdd, Me.cmdRemove})
        Me.grbProduct.Location = New System.Drawing.Point(324, 8)
        Me.grbProduct.Name = "grbProduct"
        Me.grbProduct.Size = New System.Drawing.Size(300, 400)
        Me.grbProduct.Text = "类别产品"
        Me.lstProduct.Location = New System.Drawing.Point(12, 20)
        Me.lstProduct.Name = "lstProduct"
        Me.lstProduct.Size = New System.Drawing.Size(276, 292)
        Me.cboProduct.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProduct.Location = New System.Drawing.Point(12, 324)
        Me.cboProduct.Name = "cboProduct"
        Me.cboProduct.Size = New System.Drawing.Size(276, 20)
        Me.cmdAdd.Location = New System.Drawing.Point(12, 350)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(120, 32)
        Me.cmdAdd.Text = "添加(&A)"
        Me.cmdAdd.UseVisualStyleBackColor = True
        Me.cmdRemove.Location = New System.Drawing.Point(168, 350)
        Me.cmdRemove.Name = "cmdRemove"
        Me.cmdRemove.Size = New System.Drawing.Size(120, 32)
        Me.cmdRemove.Text = "移除(&R)"
        Me.cmdRemove.UseVisualStyleBackColor = True
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(504, 418)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(120, 32)
        Me.cmdClose.Text = "关闭(&C)"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'frmProductKind
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(636, 462)
        Me.Controls.Add(Me.grbKind)
        Me.Controls.Add(Me.grbProduct)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmProductKind"
        Me.Text = "质检产品设置"
        Me.grbKind.ResumeLayout(False)
        Me.grbKind.PerformLayout()
        Me.grbProduct.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents grbKind As System.Windows.Forms.GroupBox
    Friend WithEvents lstKind As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtKindName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtKindRemark As System.Windows.Forms.TextBox
    Friend WithEvents cmdSaveKind As System.Windows.Forms.Button
    Friend WithEvents grbProduct As System.Windows.Forms.GroupBox
    Friend WithEvents lstProduct As System.Windows.Forms.ListBox
    Friend WithEvents cboProduct As System.Windows.Forms.ComboBox
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdRemove As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
End Class
