<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPJBooking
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboWareName = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboWareType = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cboUnit = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtNum = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.cboPName = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtPerson = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtPhone = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtRemark = New System.Windows.Forms.TextBox
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.cboWareName, Me.Label2, Me.cboWareType, Me.Label3, Me.cboUnit, Me.Label4, Me.txtNum, _
            Me.Label5, Me.cboPName, Me.Label6, Me.txtPerson, Me.Label7, Me.txtPhone, Me.Label8, Me.txtRemark})
        Me.GroupBox1.Location = New System.Drawing.Point(12, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(456, 190)
        Me.GroupBox1.Text = "申请内容"
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 28)
        Me.Label1.Text = "材料名称"
        Me.cboWareName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWareName.Location = New System.Drawing.Point(76, 24)
        Me.cboWareName.Name = "cboWareName"
        Me.cboWareName.Size = New System.Drawing.Size(140, 20)
        Me.cboWareName.TabIndex = 0
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(240, 28)
        Me.Label2.Text = "规格"
        Me.cboWareType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWareType.Location = New System.Drawing.Point(300, 24)
        Me.cboWareType.Name = "cboWareType"
        Me.cboWareType.Size = New System.Drawing.Size(140, 20)
        Me.cboWareType.TabIndex = 1
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 64)
        Me.Label3.Text = "单位"
        Me.cboUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUnit.Location = New System.Drawing.Point(76, 60)
        Me.cboUnit.Name = "cboUnit"
        Me.cboUnit.Size = New System.Drawing.Size(140, 20)
        Me.cboUnit.TabIndex = 2
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(240, 64)
        Me.Label4.Text = "申请数"
        Me.txtNum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNum.Location = New System.Drawing.Point(300, 60)
        Me.txtNum.Name = "txtNum"
        Me.txtNum.Size = New System.Drawing.Size(140, 21)
        Me.txtNum.TabIndex = 3
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(16, 100)
        Me.Label5.Text = "部门"
        Me.cboPName.Location = New System.Drawing.Point(76, 96)
        Me.cboPName.Name = "cboPName"
        Me.cboPName.Size = New System.Drawing.Size(140, 20)
        Me.cboPName.TabIndex = 4
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(240, 100)
        Me.Label6.Text = "申请人"
        Me.txtPerson.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPerson.Location = New System.Drawing.Point(300, 96)
        Me.txtPerson.Name = "txtPerson"
        Me.txtPerson.Size = New System.Drawing.Size(140, 21)
        Me.txtPerson.TabIndex = 5
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(16, 136)
        Me.Label7.Text = "电话"
        Me.txtPhone.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPhone.Location = New System.Drawing.Point(76, 132)
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(140, 21)
        Me.txtPhone.TabIndex = 6
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(240, 136)
        Me.Label8.Text = "备注"
        Me.txtRemark.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRemark.Location = New System.Drawing.Point(300, 132)
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.Size = New System.Drawing.Size(140, 21)
        Me.txtRemark.TabIndex = 7
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(250, 210)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(100, 32)
        Me.cmdSave.TabIndex = 8
        Me.cmdSave.Text = "保存(&S)"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(366, 210)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(100, 32)
        Me.cmdClose.TabIndex = 9
        Me.cmdClose.Text = "关闭(&C)"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'frmPJBooking
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(480, 254)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmPJBooking"
        Me.Text = "领料申请"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboWareName As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboWareType As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboUnit As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtNum As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboPName As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtPerson As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtRemark As System.Windows.Forms.TextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
End Class
