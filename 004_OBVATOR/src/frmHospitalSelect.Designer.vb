<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHospitalSelect
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("医院1")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("医院2")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("市1", New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2})
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("医院3")
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("市2", New System.Windows.Forms.TreeNode() {TreeNode4})
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("省", New System.Windows.Forms.TreeNode() {TreeNode3, TreeNode5})
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("医院4")
        Dim TreeNode8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("市3", New System.Windows.Forms.TreeNode() {TreeNode7})
        Dim TreeNode9 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("省1", New System.Windows.Forms.TreeNode() {TreeNode8})
        Me.tvSelectNode = New System.Windows.Forms.TreeView()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnSure = New System.Windows.Forms.Button()
        Me.trvHosList = New System.Windows.Forms.TreeView()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.cboSalesMan = New System.Windows.Forms.ComboBox()
        Me.txtHosSearch = New System.Windows.Forms.TextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.pnlAdjustPrice = New System.Windows.Forms.Panel()
        Me.pnlTime = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker()
        Me.dtpStart = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlAdjustPrice.SuspendLayout()
        Me.pnlTime.SuspendLayout()
        Me.SuspendLayout()
        '
        'tvSelectNode
        '
        Me.tvSelectNode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tvSelectNode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvSelectNode.Location = New System.Drawing.Point(3, 17)
        Me.tvSelectNode.Name = "tvSelectNode"
        Me.tvSelectNode.Size = New System.Drawing.Size(384, 423)
        Me.tvSelectNode.TabIndex = 4
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(101, 6)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(91, 33)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "取消(&C)"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnSure
        '
        Me.btnSure.Location = New System.Drawing.Point(220, 6)
        Me.btnSure.Name = "btnSure"
        Me.btnSure.Size = New System.Drawing.Size(91, 33)
        Me.btnSure.TabIndex = 5
        Me.btnSure.Text = "确定(&S)"
        Me.btnSure.UseVisualStyleBackColor = True
        '
        'trvHosList
        '
        Me.trvHosList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.trvHosList.CheckBoxes = True
        Me.trvHosList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trvHosList.HideSelection = False
        Me.trvHosList.Location = New System.Drawing.Point(3, 17)
        Me.trvHosList.Name = "trvHosList"
        TreeNode1.Name = "节点2"
        TreeNode1.Text = "医院1"
        TreeNode2.Name = "节点4"
        TreeNode2.Text = "医院2"
        TreeNode3.Name = "节点1"
        TreeNode3.Text = "市1"
        TreeNode4.Name = "节点5"
        TreeNode4.Text = "医院3"
        TreeNode5.Name = "节点4"
        TreeNode5.Text = "市2"
        TreeNode6.Name = "节点0"
        TreeNode6.Text = "省"
        TreeNode7.Name = "节点1"
        TreeNode7.Text = "医院4"
        TreeNode8.Name = "节点0"
        TreeNode8.Text = "市3"
        TreeNode9.Name = "节点3"
        TreeNode9.Text = "省1"
        Me.trvHosList.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode6, TreeNode9})
        Me.trvHosList.Size = New System.Drawing.Size(354, 391)
        Me.trvHosList.TabIndex = 7
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 43)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox3)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.GroupBox2)
        Me.SplitContainer1.Size = New System.Drawing.Size(754, 485)
        Me.SplitContainer1.SplitterDistance = 360
        Me.SplitContainer1.TabIndex = 8
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.trvHosList)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(360, 411)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "待选"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Panel3)
        Me.GroupBox3.Controls.Add(Me.Panel2)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox3.Location = New System.Drawing.Point(0, 411)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(360, 74)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "筛选条件"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.cboSalesMan)
        Me.Panel3.Controls.Add(Me.txtHosSearch)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(74, 17)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(283, 54)
        Me.Panel3.TabIndex = 4
        '
        'cboSalesMan
        '
        Me.cboSalesMan.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.cboSalesMan.FormattingEnabled = True
        Me.cboSalesMan.Location = New System.Drawing.Point(0, 34)
        Me.cboSalesMan.Name = "cboSalesMan"
        Me.cboSalesMan.Size = New System.Drawing.Size(283, 20)
        Me.cboSalesMan.TabIndex = 2
        '
        'txtHosSearch
        '
        Me.txtHosSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtHosSearch.Location = New System.Drawing.Point(0, 0)
        Me.txtHosSearch.Name = "txtHosSearch"
        Me.txtHosSearch.Size = New System.Drawing.Size(283, 21)
        Me.txtHosSearch.TabIndex = 1
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(3, 17)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(71, 54)
        Me.Panel2.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "地区、医院"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(24, 34)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "业务员"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.tvSelectNode)
        Me.GroupBox2.Controls.Add(Me.Panel1)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(390, 485)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "已选"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnSure)
        Me.Panel1.Controls.Add(Me.btnClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(3, 440)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(384, 42)
        Me.Panel1.TabIndex = 7
        '
        'pnlAdjustPrice
        '
        Me.pnlAdjustPrice.Controls.Add(Me.pnlTime)
        Me.pnlAdjustPrice.Controls.Add(Me.Label4)
        Me.pnlAdjustPrice.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlAdjustPrice.Location = New System.Drawing.Point(0, 0)
        Me.pnlAdjustPrice.Name = "pnlAdjustPrice"
        Me.pnlAdjustPrice.Size = New System.Drawing.Size(754, 43)
        Me.pnlAdjustPrice.TabIndex = 9
        Me.pnlAdjustPrice.Visible = False
        '
        'pnlTime
        '
        Me.pnlTime.Controls.Add(Me.Label5)
        Me.pnlTime.Controls.Add(Me.Label3)
        Me.pnlTime.Controls.Add(Me.dtpEnd)
        Me.pnlTime.Controls.Add(Me.dtpStart)
        Me.pnlTime.Location = New System.Drawing.Point(311, 6)
        Me.pnlTime.Name = "pnlTime"
        Me.pnlTime.Size = New System.Drawing.Size(367, 34)
        Me.pnlTime.TabIndex = 21
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(194, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(17, 12)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "到"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 12)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "收模时间从"
        '
        'dtpEnd
        '
        Me.dtpEnd.Location = New System.Drawing.Point(217, 4)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.Size = New System.Drawing.Size(114, 21)
        Me.dtpEnd.TabIndex = 0
        '
        'dtpStart
        '
        Me.dtpStart.Location = New System.Drawing.Point(74, 4)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(114, 21)
        Me.dtpStart.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(216, 15)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(89, 12)
        Me.Label4.TabIndex = 20
        Me.Label4.Text = "复制当前价格到"
        '
        'frmHospitalSelect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(754, 528)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.pnlAdjustPrice)
        Me.Name = "frmHospitalSelect"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "医院选择"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.pnlAdjustPrice.ResumeLayout(False)
        Me.pnlAdjustPrice.PerformLayout()
        Me.pnlTime.ResumeLayout(False)
        Me.pnlTime.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tvSelectNode As System.Windows.Forms.TreeView
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnSure As System.Windows.Forms.Button
    Friend WithEvents trvHosList As System.Windows.Forms.TreeView
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents cboSalesMan As System.Windows.Forms.ComboBox
    Friend WithEvents txtHosSearch As System.Windows.Forms.TextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pnlAdjustPrice As System.Windows.Forms.Panel
    Friend WithEvents pnlTime As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dtpEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label

End Class
