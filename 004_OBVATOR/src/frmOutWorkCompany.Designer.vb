<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOutWorkCompany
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
        Me.grbCompany = New System.Windows.Forms.GroupBox
        Me.lstCompany = New System.Windows.Forms.ListBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtCompanyName = New System.Windows.Forms.TextBox
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.grbPro = New System.Windows.Forms.GroupBox
        Me.dgvPro = New System.Windows.Forms.DataGridView
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboProduct = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtPrice = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtDays = New System.Windows.Forms.TextBox
        Me.cmdAddPro = New System.Windows.Forms.Button
        Me.cmdDelPro = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.grbCompany.SuspendLayout()
        Me.grbPro.SuspendLayout()
        CType(Me.dgvPro, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grbCompany
        '
        Me.grbCompany.Controls.Add(Me.lstCompany)
        Me.grbCompany.Controls.Add(Me.Label1)
        Me.grbCompany.Controls.Add(Me.txtCompanyName)
        Me.grbCompany.Controls.Add(Me.cmdSave)
        Me.grbCompany.Controls.Add(Me.cmdDelete)
        Me.grbCompany.Location = New System.Drawing.Point(8, 8)
        Me.grbCompany.Size = New System.Drawing.Size(210, 424)
        Me.grbCompany.TabStop = False
        Me.grbCompany.Text = "合作单位"
        Me.grbCompany.Name = "grbCompany"
        Me.grbCompany.TabIndex = 0
        '
        'lstCompany
        '
        Me.lstCompany.ItemHeight = 12
        Me.lstCompany.Location = New System.Drawing.Point(10, 20)
        Me.lstCompany.Size = New System.Drawing.Size(190, 292)
        Me.lstCompany.Name = "lstCompany"
        Me.lstCompany.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 318)
        Me.Label1.Text = "单位名称"
        Me.Label1.Name = "Label1"
        '
        'txtCompanyName
        '
        Me.txtCompanyName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCompanyName.Location = New System.Drawing.Point(10, 335)
        Me.txtCompanyName.Size = New System.Drawing.Size(190, 21)
        Me.txtCompanyName.Name = "txtCompanyName"
        Me.txtCompanyName.TabIndex = 1
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(10, 372)
        Me.cmdSave.Size = New System.Drawing.Size(90, 30)
        Me.cmdSave.Text = "保存(&S)"
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.TabIndex = 2
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(110, 372)
        Me.cmdDelete.Size = New System.Drawing.Size(90, 30)
        Me.cmdDelete.Text = "删除(&D)"
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.TabIndex = 3
        Me.cmdDelete.UseVisualStyleBackColor = True
        '
        'grbPro
        '
        Me.grbPro.Controls.Add(Me.dgvPro)
        Me.grbPro.Controls.Add(Me.Label2)
        Me.grbPro.Controls.Add(Me.cboProduct)
        Me.grbPro.Controls.Add(Me.Label3)
        Me.grbPro.Controls.Add(Me.txtPrice)
        Me.grbPro.Controls.Add(Me.Label4)
        Me.grbPro.Controls.Add(Me.txtDays)
        Me.grbPro.Controls.Add(Me.cmdAddPro)
        Me.grbPro.Controls.Add(Me.cmdDelPro)
        Me.grbPro.Controls.Add(Me.cmdClose)
        Me.grbPro.Location = New System.Drawing.Point(226, 8)
        Me.grbPro.Size = New System.Drawing.Size(466, 424)
        Me.grbPro.TabStop = False
        Me.grbPro.Text = "加工产品"
        Me.grbPro.Name = "grbPro"
        Me.grbPro.TabIndex = 1
        '
        'dgvPro
        '
        Me.dgvPro.AllowUserToAddRows = False
        Me.dgvPro.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvPro.Location = New System.Drawing.Point(10, 20)
        Me.dgvPro.Size = New System.Drawing.Size(446, 292)
        Me.dgvPro.ReadOnly = True
        Me.dgvPro.RowHeadersVisible = False
        Me.dgvPro.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvPro.Name = "dgvPro"
        Me.dgvPro.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 318)
        Me.Label2.Text = "产品"
        Me.Label2.Name = "Label2"
        '
        'cboProduct
        '
        Me.cboProduct.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProduct.Location = New System.Drawing.Point(10, 335)
        Me.cboProduct.Size = New System.Drawing.Size(150, 20)
        Me.cboProduct.Name = "cboProduct"
        Me.cboProduct.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(170, 318)
        Me.Label3.Text = "单价"
        Me.Label3.Name = "Label3"
        '
        'txtPrice
        '
        Me.txtPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPrice.Location = New System.Drawing.Point(170, 335)
        Me.txtPrice.Size = New System.Drawing.Size(80, 21)
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(260, 318)
        Me.Label4.Text = "加工天数"
        Me.Label4.Name = "Label4"
        '
        'txtDays
        '
        Me.txtDays.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDays.Location = New System.Drawing.Point(260, 335)
        Me.txtDays.Size = New System.Drawing.Size(80, 21)
        Me.txtDays.Name = "txtDays"
        Me.txtDays.TabIndex = 3
        '
        'cmdAddPro
        '
        Me.cmdAddPro.Location = New System.Drawing.Point(10, 372)
        Me.cmdAddPro.Size = New System.Drawing.Size(90, 30)
        Me.cmdAddPro.Text = "添加(&A)"
        Me.cmdAddPro.Name = "cmdAddPro"
        Me.cmdAddPro.TabIndex = 4
        Me.cmdAddPro.UseVisualStyleBackColor = True
        '
        'cmdDelPro
        '
        Me.cmdDelPro.Location = New System.Drawing.Point(110, 372)
        Me.cmdDelPro.Size = New System.Drawing.Size(90, 30)
        Me.cmdDelPro.Text = "移除(&R)"
        Me.cmdDelPro.Name = "cmdDelPro"
        Me.cmdDelPro.TabIndex = 5
        Me.cmdDelPro.UseVisualStyleBackColor = True
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(366, 372)
        Me.cmdClose.Size = New System.Drawing.Size(90, 30)
        Me.cmdClose.Text = "关闭(&C)"
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.TabIndex = 6
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'frmOutWorkCompany
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(700, 440)
        Me.Controls.Add(Me.grbCompany)
        Me.Controls.Add(Me.grbPro)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmOutWorkCompany"
        Me.Text = "外加工合作单位"
        Me.grbCompany.ResumeLayout(False)
        Me.grbPro.ResumeLayout(False)
        CType(Me.dgvPro, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbCompany.PerformLayout()
        Me.grbPro.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grbCompany As System.Windows.Forms.GroupBox
    Friend WithEvents lstCompany As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCompanyName As System.Windows.Forms.TextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents grbPro As System.Windows.Forms.GroupBox
    Friend WithEvents dgvPro As System.Windows.Forms.DataGridView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboProduct As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtPrice As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtDays As System.Windows.Forms.TextBox
    Friend WithEvents cmdAddPro As System.Windows.Forms.Button
    Friend WithEvents cmdDelPro As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
End Class
