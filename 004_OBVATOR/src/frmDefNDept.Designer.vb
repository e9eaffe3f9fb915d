<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDefNDept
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
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lstProduce As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents lstAllProduce As System.Windows.Forms.ListBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnColse As System.Windows.Forms.Button
    Friend WithEvents lstDept As System.Windows.Forms.ListBox
    'NOTE: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    Friend WithEvents ctmDept As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuDel As System.Windows.Forms.MenuItem
    Friend WithEvents mnuModify As System.Windows.Forms.MenuItem
    Friend WithEvents chkIsSalesMan As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkIsSalesMan = New System.Windows.Forms.CheckBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.lstDept = New System.Windows.Forms.ListBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lstProduce = New System.Windows.Forms.ListBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.lstAllProduce = New System.Windows.Forms.ListBox
        Me.txtName = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnColse = New System.Windows.Forms.Button
        Me.ctmDept = New System.Windows.Forms.ContextMenu
        Me.mnuDel = New System.Windows.Forms.MenuItem
        Me.mnuModify = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkIsSalesMan)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.GroupBox6)
        Me.GroupBox1.Controls.Add(Me.txtName)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(16, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(512, 464)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "添加部门"
        '
        'chkIsSalesMan
        '
        Me.chkIsSalesMan.AutoSize = True
        Me.chkIsSalesMan.Location = New System.Drawing.Point(170, 35)
        Me.chkIsSalesMan.Name = "chkIsSalesMan"
        Me.chkIsSalesMan.Size = New System.Drawing.Size(60, 16)
        Me.chkIsSalesMan.TabIndex = 37
        Me.chkIsSalesMan.Text = "业务部"
        Me.chkIsSalesMan.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lstDept)
        Me.GroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox3.Location = New System.Drawing.Point(248, 16)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(248, 208)
        Me.GroupBox3.TabIndex = 36
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "部门"
        '
        'lstDept
        '
        Me.lstDept.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstDept.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstDept.ItemHeight = 12
        Me.lstDept.Location = New System.Drawing.Point(3, 17)
        Me.lstDept.Name = "lstDept"
        Me.lstDept.Size = New System.Drawing.Size(242, 188)
        Me.lstDept.TabIndex = 68
        Me.ToolTip1.SetToolTip(Me.lstDept, "右击进行删除")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lstProduce)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox2.Location = New System.Drawing.Point(248, 224)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(248, 232)
        Me.GroupBox2.TabIndex = 35
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "已选工序"
        '
        'lstProduce
        '
        Me.lstProduce.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstProduce.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstProduce.ItemHeight = 12
        Me.lstProduce.Location = New System.Drawing.Point(3, 17)
        Me.lstProduce.Name = "lstProduce"
        Me.lstProduce.Size = New System.Drawing.Size(242, 212)
        Me.lstProduce.TabIndex = 68
        Me.ToolTip1.SetToolTip(Me.lstProduce, "双击进行删除")
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.lstAllProduce)
        Me.GroupBox6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox6.Location = New System.Drawing.Point(16, 64)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(208, 392)
        Me.GroupBox6.TabIndex = 34
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "待选工序"
        '
        'lstAllProduce
        '
        Me.lstAllProduce.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstAllProduce.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstAllProduce.ItemHeight = 12
        Me.lstAllProduce.Location = New System.Drawing.Point(3, 17)
        Me.lstAllProduce.Name = "lstAllProduce"
        Me.lstAllProduce.Size = New System.Drawing.Size(202, 372)
        Me.lstAllProduce.TabIndex = 68
        Me.ToolTip1.SetToolTip(Me.lstAllProduce, "双击工序可与右侧部门进行绑定")
        '
        'txtName
        '
        Me.txtName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtName.Location = New System.Drawing.Point(48, 33)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(116, 21)
        Me.txtName.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(17, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "部门"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(312, 480)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(80, 24)
        Me.btnSave.TabIndex = 2
        Me.btnSave.Text = "保存(&S)"
        '
        'btnColse
        '
        Me.btnColse.Location = New System.Drawing.Point(424, 480)
        Me.btnColse.Name = "btnColse"
        Me.btnColse.Size = New System.Drawing.Size(80, 24)
        Me.btnColse.TabIndex = 3
        Me.btnColse.Text = "关闭(&C)"
        '
        'ctmDept
        '
        Me.ctmDept.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuDel, Me.mnuModify})
        '
        'mnuDel
        '
        Me.mnuDel.Index = 0
        Me.mnuDel.Text = "删除"
        '
        'mnuModify
        '
        Me.mnuModify.Index = 1
        Me.mnuModify.Text = "修改"
        '
        'frmDefNDept
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(544, 509)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnColse)
        Me.Controls.Add(Me.btnSave)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmDefNDept"
        Me.Text = "部门定义"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
