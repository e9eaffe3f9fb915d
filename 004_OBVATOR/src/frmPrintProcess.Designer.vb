<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrintProcess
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
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("产品1")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("产品2")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("产品3")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("产品类别1", New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3})
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("产品5")
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("产品6")
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("产品7")
        Dim TreeNode8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("产品8")
        Dim TreeNode9 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("产品类别2", New System.Windows.Forms.TreeNode() {TreeNode5, TreeNode6, TreeNode7, TreeNode8})
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.tvProduct = New System.Windows.Forms.TreeView()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboDateKind = New System.Windows.Forms.ComboBox()
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker()
        Me.dtpStart = New System.Windows.Forms.DateTimePicker()
        Me.dtpOneDay = New System.Windows.Forms.DateTimePicker()
        Me.radSomeDays = New System.Windows.Forms.RadioButton()
        Me.radOneDay = New System.Windows.Forms.RadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.dgwList = New System.Windows.Forms.DataGridView()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.btnSetting = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.dgwList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Panel3)
        Me.GroupBox1.Controls.Add(Me.Panel2)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(200, 562)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "查询条件"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.tvProduct)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(3, 252)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(194, 307)
        Me.Panel3.TabIndex = 1
        '
        'tvProduct
        '
        Me.tvProduct.CheckBoxes = True
        Me.tvProduct.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvProduct.ItemHeight = 17
        Me.tvProduct.Location = New System.Drawing.Point(0, 0)
        Me.tvProduct.Name = "tvProduct"
        TreeNode1.Name = "节点1"
        TreeNode1.Text = "产品1"
        TreeNode2.Name = "节点2"
        TreeNode2.Text = "产品2"
        TreeNode3.Name = "节点3"
        TreeNode3.Text = "产品3"
        TreeNode4.Name = "节点0"
        TreeNode4.Text = "产品类别1"
        TreeNode5.Name = "节点5"
        TreeNode5.Text = "产品5"
        TreeNode6.Name = "节点6"
        TreeNode6.Text = "产品6"
        TreeNode7.Name = "节点7"
        TreeNode7.Text = "产品7"
        TreeNode8.Name = "节点8"
        TreeNode8.Text = "产品8"
        TreeNode9.Name = "节点4"
        TreeNode9.Text = "产品类别2"
        Me.tvProduct.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode4, TreeNode9})
        Me.tvProduct.Size = New System.Drawing.Size(194, 307)
        Me.tvProduct.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnSearch)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.cboDateKind)
        Me.Panel2.Controls.Add(Me.dtpEnd)
        Me.Panel2.Controls.Add(Me.dtpStart)
        Me.Panel2.Controls.Add(Me.dtpOneDay)
        Me.Panel2.Controls.Add(Me.radSomeDays)
        Me.Panel2.Controls.Add(Me.radOneDay)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(3, 17)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(194, 235)
        Me.Panel2.TabIndex = 0
        '
        'btnSearch
        '
        Me.btnSearch.Location = New System.Drawing.Point(54, 187)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(75, 30)
        Me.btnSearch.TabIndex = 4
        Me.btnSearch.Text = "查询(&D)"
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "时间标准"
        '
        'cboDateKind
        '
        Me.cboDateKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDateKind.FormattingEnabled = True
        Me.cboDateKind.Items.AddRange(New Object() {"扫描时间", "收模时间", "预交货时间", "制作完成时间", "实际发货时间"})
        Me.cboDateKind.Location = New System.Drawing.Point(68, 13)
        Me.cboDateKind.Name = "cboDateKind"
        Me.cboDateKind.Size = New System.Drawing.Size(114, 20)
        Me.cboDateKind.TabIndex = 2
        '
        'dtpEnd
        '
        Me.dtpEnd.CustomFormat = "yyyy-MM-dd HH:mm"
        Me.dtpEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEnd.Location = New System.Drawing.Point(38, 143)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.Size = New System.Drawing.Size(144, 21)
        Me.dtpEnd.TabIndex = 1
        '
        'dtpStart
        '
        Me.dtpStart.CustomFormat = "yyyy-MM-dd HH:mm"
        Me.dtpStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStart.Location = New System.Drawing.Point(38, 116)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(144, 21)
        Me.dtpStart.TabIndex = 1
        '
        'dtpOneDay
        '
        Me.dtpOneDay.CustomFormat = "yyyy-MM-dd HH:mm"
        Me.dtpOneDay.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpOneDay.Location = New System.Drawing.Point(38, 64)
        Me.dtpOneDay.Name = "dtpOneDay"
        Me.dtpOneDay.Size = New System.Drawing.Size(144, 21)
        Me.dtpOneDay.TabIndex = 1
        '
        'radSomeDays
        '
        Me.radSomeDays.AutoSize = True
        Me.radSomeDays.Location = New System.Drawing.Point(9, 94)
        Me.radSomeDays.Name = "radSomeDays"
        Me.radSomeDays.Size = New System.Drawing.Size(71, 16)
        Me.radSomeDays.TabIndex = 0
        Me.radSomeDays.TabStop = True
        Me.radSomeDays.Text = "一段时间"
        Me.radSomeDays.UseVisualStyleBackColor = True
        '
        'radOneDay
        '
        Me.radOneDay.AutoSize = True
        Me.radOneDay.Location = New System.Drawing.Point(9, 42)
        Me.radOneDay.Name = "radOneDay"
        Me.radOneDay.Size = New System.Drawing.Size(71, 16)
        Me.radOneDay.TabIndex = 0
        Me.radOneDay.TabStop = True
        Me.radOneDay.Text = "查询一天"
        Me.radOneDay.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Panel5)
        Me.Panel1.Controls.Add(Me.Panel4)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(200, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(744, 562)
        Me.Panel1.TabIndex = 1
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.dgwList)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(744, 500)
        Me.Panel5.TabIndex = 1
        '
        'dgwList
        '
        Me.dgwList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgwList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgwList.Location = New System.Drawing.Point(0, 0)
        Me.dgwList.Name = "dgwList"
        Me.dgwList.ReadOnly = True
        Me.dgwList.RowTemplate.Height = 23
        Me.dgwList.Size = New System.Drawing.Size(744, 500)
        Me.dgwList.TabIndex = 0
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Button2)
        Me.Panel4.Controls.Add(Me.btnExport)
        Me.Panel4.Controls.Add(Me.btnSetting)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(0, 500)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(744, 62)
        Me.Panel4.TabIndex = 0
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.Location = New System.Drawing.Point(555, 16)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 30)
        Me.Button2.TabIndex = 0
        Me.Button2.Text = "打印(&P)"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'btnExport
        '
        Me.btnExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExport.Location = New System.Drawing.Point(576, 16)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(75, 30)
        Me.btnExport.TabIndex = 0
        Me.btnExport.Text = "导出(&E)"
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'btnSetting
        '
        Me.btnSetting.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSetting.Location = New System.Drawing.Point(469, 16)
        Me.btnSetting.Name = "btnSetting"
        Me.btnSetting.Size = New System.Drawing.Size(75, 30)
        Me.btnSetting.TabIndex = 0
        Me.btnSetting.Text = "设置(&S)"
        Me.btnSetting.UseVisualStyleBackColor = True
        '
        'frmPrintProcess
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(944, 562)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmPrintProcess"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "流程打印"
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        CType(Me.dgwList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cboDateKind As System.Windows.Forms.ComboBox
    Friend WithEvents dtpEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpOneDay As System.Windows.Forms.DateTimePicker
    Friend WithEvents radSomeDays As System.Windows.Forms.RadioButton
    Friend WithEvents radOneDay As System.Windows.Forms.RadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents dgwList As System.Windows.Forms.DataGridView
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents btnSetting As System.Windows.Forms.Button
    Friend WithEvents tvProduct As System.Windows.Forms.TreeView
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
