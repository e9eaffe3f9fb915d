<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPJDef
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

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSpell As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtRemark As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtUnit As System.Windows.Forms.TextBox
    Friend WithEvents txtDefTime As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtType As System.Windows.Forms.TextBox
    Friend WithEvents txtPArea As System.Windows.Forms.TextBox
    Friend WithEvents txtPrice As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtKind As System.Windows.Forms.TextBox
    Friend WithEvents chkMaterial As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtSymbol As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtTopNum As System.Windows.Forms.TextBox
    Friend WithEvents txtBuyCycle As System.Windows.Forms.TextBox
    Friend WithEvents txtLowNum As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cboKind As System.Windows.Forms.ComboBox
    Friend WithEvents txtsymbols As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.chkMaterial = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtSpell = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtRemark = New System.Windows.Forms.TextBox
        Me.txtDefTime = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.txtType = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtPArea = New System.Windows.Forms.TextBox
        Me.txtPrice = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtKind = New System.Windows.Forms.TextBox
        Me.txtSymbol = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtUnit = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtTopNum = New System.Windows.Forms.TextBox
        Me.txtBuyCycle = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtLowNum = New System.Windows.Forms.TextBox
        Me.cboKind = New System.Windows.Forms.ComboBox
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.txtsymbols = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtsymbols)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.chkMaterial)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtSpell)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtRemark)
        Me.GroupBox1.Controls.Add(Me.txtDefTime)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtName)
        Me.GroupBox1.Controls.Add(Me.txtType)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txtPArea)
        Me.GroupBox1.Controls.Add(Me.txtPrice)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.txtKind)
        Me.GroupBox1.Controls.Add(Me.txtSymbol)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtUnit)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.txtTopNum)
        Me.GroupBox1.Controls.Add(Me.txtBuyCycle)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.txtLowNum)
        Me.GroupBox1.Controls.Add(Me.cboKind)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(3, 13)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(628, 407)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "货物信息"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(596, 168)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(17, 17)
        Me.Label12.TabIndex = 11
        Me.Label12.Text = "天"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkMaterial
        '
        Me.chkMaterial.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkMaterial.Location = New System.Drawing.Point(297, 211)
        Me.chkMaterial.Name = "chkMaterial"
        Me.chkMaterial.Size = New System.Drawing.Size(73, 18)
        Me.chkMaterial.TabIndex = 10
        Me.chkMaterial.Text = "收费材料"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 80)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "名称"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtSpell
        '
        Me.txtSpell.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSpell.Location = New System.Drawing.Point(511, 78)
        Me.txtSpell.Name = "txtSpell"
        Me.txtSpell.Size = New System.Drawing.Size(79, 21)
        Me.txtSpell.TabIndex = 1
        Me.txtSpell.Text = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(458, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 17)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "简拼"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(24, 212)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 17)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "备注"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtRemark
        '
        Me.txtRemark.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRemark.Location = New System.Drawing.Point(72, 210)
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.Size = New System.Drawing.Size(200, 21)
        Me.txtRemark.TabIndex = 9
        Me.txtRemark.Text = ""
        '
        'txtDefTime
        '
        Me.txtDefTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDefTime.Location = New System.Drawing.Point(443, 210)
        Me.txtDefTime.Name = "txtDefTime"
        Me.txtDefTime.ReadOnly = True
        Me.txtDefTime.Size = New System.Drawing.Size(147, 21)
        Me.txtDefTime.TabIndex = 5
        Me.txtDefTime.Text = ""
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(385, 212)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(54, 17)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "录入时间"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtName
        '
        Me.txtName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtName.Location = New System.Drawing.Point(72, 78)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(164, 21)
        Me.txtName.TabIndex = 0
        Me.txtName.Text = ""
        '
        'txtType
        '
        Me.txtType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtType.Location = New System.Drawing.Point(312, 78)
        Me.txtType.Name = "txtType"
        Me.txtType.Size = New System.Drawing.Size(112, 21)
        Me.txtType.TabIndex = 2
        Me.txtType.Text = ""
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(256, 80)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(54, 17)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "规格型号"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtPArea
        '
        Me.txtPArea.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPArea.Location = New System.Drawing.Point(511, 122)
        Me.txtPArea.Name = "txtPArea"
        Me.txtPArea.Size = New System.Drawing.Size(79, 21)
        Me.txtPArea.TabIndex = 7
        Me.txtPArea.Text = ""
        '
        'txtPrice
        '
        Me.txtPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPrice.Location = New System.Drawing.Point(312, 121)
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.Size = New System.Drawing.Size(61, 21)
        Me.txtPrice.TabIndex = 4
        Me.txtPrice.Text = ""
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(256, 123)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(54, 17)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "货物单价"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(458, 124)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(29, 17)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "产地"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(375, 123)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(17, 17)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "元"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(11, 36)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(54, 17)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "所属大类"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtKind
        '
        Me.txtKind.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKind.Location = New System.Drawing.Point(72, 34)
        Me.txtKind.Name = "txtKind"
        Me.txtKind.Size = New System.Drawing.Size(149, 21)
        Me.txtKind.TabIndex = 3
        Me.txtKind.Text = ""
        '
        'txtSymbol
        '
        Me.txtSymbol.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSymbol.Location = New System.Drawing.Point(312, 34)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Size = New System.Drawing.Size(112, 21)
        Me.txtSymbol.TabIndex = 8
        Me.txtSymbol.Text = ""
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(11, 124)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(54, 17)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "货物单位"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtUnit
        '
        Me.txtUnit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUnit.Location = New System.Drawing.Point(72, 122)
        Me.txtUnit.Name = "txtUnit"
        Me.txtUnit.Size = New System.Drawing.Size(57, 21)
        Me.txtUnit.TabIndex = 6
        Me.txtUnit.Text = ""
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(256, 36)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(54, 17)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "物品编码"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(445, 168)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(54, 17)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "采购周期"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(256, 167)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(54, 17)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "高量报警"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtTopNum
        '
        Me.txtTopNum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTopNum.Location = New System.Drawing.Point(312, 165)
        Me.txtTopNum.Name = "txtTopNum"
        Me.txtTopNum.Size = New System.Drawing.Size(61, 21)
        Me.txtTopNum.TabIndex = 6
        Me.txtTopNum.Text = ""
        '
        'txtBuyCycle
        '
        Me.txtBuyCycle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBuyCycle.Location = New System.Drawing.Point(511, 166)
        Me.txtBuyCycle.Name = "txtBuyCycle"
        Me.txtBuyCycle.Size = New System.Drawing.Size(79, 21)
        Me.txtBuyCycle.TabIndex = 4
        Me.txtBuyCycle.Text = ""
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(11, 168)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(54, 17)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "低量报警"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtLowNum
        '
        Me.txtLowNum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLowNum.Location = New System.Drawing.Point(72, 166)
        Me.txtLowNum.Name = "txtLowNum"
        Me.txtLowNum.Size = New System.Drawing.Size(57, 21)
        Me.txtLowNum.TabIndex = 6
        Me.txtLowNum.Text = ""
        '
        'cboKind
        '
        Me.cboKind.Location = New System.Drawing.Point(72, 34)
        Me.cboKind.Name = "cboKind"
        Me.cboKind.Size = New System.Drawing.Size(167, 20)
        Me.cboKind.TabIndex = 12
        '
        'cmdSave
        '
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSave.Location = New System.Drawing.Point(472, 428)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(73, 24)
        Me.cmdSave.TabIndex = 11
        Me.cmdSave.Text = "保存(&S)"
        '
        'cmdClose
        '
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdClose.Location = New System.Drawing.Point(556, 428)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(73, 24)
        Me.cmdClose.TabIndex = 12
        Me.cmdClose.Text = "关闭(&C)"
        '
        'txtsymbols
        '
        Me.txtsymbols.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtsymbols.Location = New System.Drawing.Point(513, 34)
        Me.txtsymbols.Name = "txtsymbols"
        Me.txtsymbols.Size = New System.Drawing.Size(79, 21)
        Me.txtsymbols.TabIndex = 19
        Me.txtsymbols.Text = ""
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(453, 36)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(54, 17)
        Me.Label16.TabIndex = 18
        Me.Label16.Text = "货币符号"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmPJDef
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(634, 455)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdSave)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmPJDef"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "货物定义"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
