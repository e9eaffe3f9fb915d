<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMaterialSet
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
        Me.grbLeft = New System.Windows.Forms.GroupBox
        Me.dgvList = New System.Windows.Forms.DataGridView
        Me.pnlRight = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtType = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtProducer = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtLotNO1 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtLotNO2 = New System.Windows.Forms.TextBox
        Me.chkIsMetal = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.clbProduct = New System.Windows.Forms.CheckedListBox
        Me.cmdNew = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.grbLeft.SuspendLayout()
        CType(Me.dgvList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlRight.SuspendLayout()
        Me.SuspendLayout()
        '
        'grbLeft
        '
        Me.grbLeft.Controls.Add(Me.dgvList)
        Me.grbLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grbLeft.Name = "grbLeft"
        Me.grbLeft.Text = "材料设置"
        '
        'dgvList
        '
        Me.dgvList.AllowUserToAddRows = False
        Me.dgvList.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvList.MultiSelect = False
        Me.dgvList.Name = "dgvList"
        Me.dgvList.ReadOnly = True
        Me.dgvList.RowHeadersVisible = False
        Me.dgvList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'pnlRight
        '
        Me.pnlRight.Controls.Add(Me.Label1)
        Me.pnlRight.Controls.Add(Me.txtName)
        Me.pnlRight.Controls.Add(Me.Label2)
        Me.pnlRight.Controls.Add(Me.txtType)
        Me.pnlRight.Controls.Add(Me.Label3)
        Me.pnlRight.Controls.Add(Me.txtProducer)
        Me.pnlRight.Controls.Add(Me.Label4)
        Me.pnlRight.Controls.Add(Me.txtLotNO1)
        Me.pnlRight.Controls.Add(Me.Label5)
        Me.pnlRight.Controls.Add(Me.txtLotNO2)
        Me.pnlRight.Controls.Add(Me.chkIsMetal)
        Me.pnlRight.Controls.Add(Me.Label6)
        Me.pnlRight.Controls.Add(Me.clbProduct)
        Me.pnlRight.Controls.Add(Me.cmdNew)
        Me.pnlRight.Controls.Add(Me.cmdSave)
        Me.pnlRight.Controls.Add(Me.cmdDelete)
        Me.pnlRight.Controls.Add(Me.cmdClose)
        Me.pnlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlRight.Name = "pnlRight"
        Me.pnlRight.Size = New System.Drawing.Size(230, 425)
        '
        'Label1 … Label6 and their fields
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 8)
        Me.Label1.Text = "材料名称"
        Me.txtName.Location = New System.Drawing.Point(15, 22)
        Me.txtName.Size = New System.Drawing.Size(200, 21)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 48)
        Me.Label2.Text = "颜色"
        Me.txtType.Location = New System.Drawing.Point(15, 62)
        Me.txtType.Size = New System.Drawing.Size(200, 21)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 88)
        Me.Label3.Text = "生产厂家"
        Me.txtProducer.Location = New System.Drawing.Point(15, 102)
        Me.txtProducer.Size = New System.Drawing.Size(200, 21)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(13, 128)
        Me.Label4.Text = "批号1"
        Me.txtLotNO1.Location = New System.Drawing.Point(15, 142)
        Me.txtLotNO1.Size = New System.Drawing.Size(200, 21)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(13, 168)
        Me.Label5.Text = "批号2"
        Me.txtLotNO2.Location = New System.Drawing.Point(15, 182)
        Me.txtLotNO2.Size = New System.Drawing.Size(200, 21)
        Me.chkIsMetal.AutoSize = True
        Me.chkIsMetal.Location = New System.Drawing.Point(15, 210)
        Me.chkIsMetal.Text = "合金（不分颜色）"
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(13, 234)
        Me.Label6.Text = "适用产品"
        Me.clbProduct.CheckOnClick = True
        Me.clbProduct.Location = New System.Drawing.Point(15, 249)
        Me.clbProduct.Name = "clbProduct"
        Me.clbProduct.Size = New System.Drawing.Size(200, 100)
        '
        'cmdNew, cmdSave, cmdDelete, cmdClose
        '
        Me.cmdNew.Location = New System.Drawing.Point(15, 357)
        Me.cmdNew.Size = New System.Drawing.Size(64, 30)
        Me.cmdNew.Text = "新增(&N)"
        Me.cmdSave.Location = New System.Drawing.Point(83, 357)
        Me.cmdSave.Size = New System.Drawing.Size(64, 30)
        Me.cmdSave.Text = "保存(&S)"
        Me.cmdDelete.Location = New System.Drawing.Point(151, 357)
        Me.cmdDelete.Size = New System.Drawing.Size(64, 30)
        Me.cmdDelete.Text = "删除(&D)"
        Me.cmdClose.Location = New System.Drawing.Point(151, 391)
        Me.cmdClose.Size = New System.Drawing.Size(64, 30)
        Me.cmdClose.Text = "关闭(&C)"
        '
        'frmMaterialSet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(860, 425)
        Me.Controls.Add(Me.grbLeft)
        Me.Controls.Add(Me.pnlRight)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmMaterialSet"
        Me.Text = "材料参数设置"
        Me.grbLeft.ResumeLayout(False)
        CType(Me.dgvList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlRight.ResumeLayout(False)
        Me.pnlRight.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grbLeft As System.Windows.Forms.GroupBox
    Friend WithEvents dgvList As System.Windows.Forms.DataGridView
    Friend WithEvents pnlRight As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtType As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtProducer As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtLotNO1 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtLotNO2 As System.Windows.Forms.TextBox
    Friend WithEvents chkIsMetal As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents clbProduct As System.Windows.Forms.CheckedListBox
    Friend WithEvents cmdNew As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
End Class
