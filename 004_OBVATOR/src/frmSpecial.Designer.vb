<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSpecial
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
        Me.components = New System.ComponentModel.Container
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("产品名称")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("产品小类", New System.Windows.Forms.TreeNode() {TreeNode3})
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("产品大类", New System.Windows.Forms.TreeNode() {TreeNode4})
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.tvProduct = New System.Windows.Forms.TreeView
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.cboTimeKind = New System.Windows.Forms.ComboBox
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnOutput = New System.Windows.Forms.Button
        Me.btnSearch = New System.Windows.Forms.Button
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker
        Me.dtpStart = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.dgvDetail = New System.Windows.Forms.DataGridView
        Me.fac = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ProName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Count = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.工序1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.时间1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.工序2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.时间2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.lblCount = New System.Windows.Forms.Label
        Me.txtCurrentPage = New System.Windows.Forms.TextBox
        Me.btnPrevious = New System.Windows.Forms.Button
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnEnd = New System.Windows.Forms.Button
        Me.btnFirst = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.dgwOrder = New System.Windows.Forms.DataGridView
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.dgvDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.dgwOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.tvProduct)
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(256, 524)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "查询条件"
        '
        'tvProduct
        '
        Me.tvProduct.CheckBoxes = True
        Me.tvProduct.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvProduct.Location = New System.Drawing.Point(3, 17)
        Me.tvProduct.Name = "tvProduct"
        TreeNode3.Name = "节点2"
        TreeNode3.Text = "产品名称"
        TreeNode4.Name = "节点1"
        TreeNode4.Text = "产品小类"
        TreeNode5.Name = "节点0"
        TreeNode5.Text = "产品大类"
        Me.tvProduct.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode5})
        Me.tvProduct.Size = New System.Drawing.Size(250, 352)
        Me.tvProduct.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cboTimeKind)
        Me.Panel1.Controls.Add(Me.btnPrint)
        Me.Panel1.Controls.Add(Me.btnOutput)
        Me.Panel1.Controls.Add(Me.btnSearch)
        Me.Panel1.Controls.Add(Me.dtpEnd)
        Me.Panel1.Controls.Add(Me.dtpStart)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(3, 369)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(250, 152)
        Me.Panel1.TabIndex = 0
        '
        'cboTimeKind
        '
        Me.cboTimeKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTimeKind.Items.AddRange(New Object() {"收模时间", "预交货时间", "制作完成时间", "实际发货时间", "扫描时间"})
        Me.cboTimeKind.Location = New System.Drawing.Point(28, 4)
        Me.cboTimeKind.Name = "cboTimeKind"
        Me.cboTimeKind.Size = New System.Drawing.Size(119, 20)
        Me.cboTimeKind.TabIndex = 103
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(125, 109)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(121, 37)
        Me.btnPrint.TabIndex = 4
        Me.btnPrint.Text = "打印"
        Me.btnPrint.UseVisualStyleBackColor = True
        Me.btnPrint.Visible = False
        '
        'btnOutput
        '
        Me.btnOutput.Location = New System.Drawing.Point(3, 109)
        Me.btnOutput.Name = "btnOutput"
        Me.btnOutput.Size = New System.Drawing.Size(243, 37)
        Me.btnOutput.TabIndex = 3
        Me.btnOutput.Text = "导出"
        Me.btnOutput.UseVisualStyleBackColor = True
        '
        'btnSearch
        '
        Me.btnSearch.Location = New System.Drawing.Point(3, 65)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(243, 45)
        Me.btnSearch.TabIndex = 2
        Me.btnSearch.Text = "查询"
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'dtpEnd
        '
        Me.dtpEnd.Location = New System.Drawing.Point(135, 34)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.Size = New System.Drawing.Size(110, 21)
        Me.dtpEnd.TabIndex = 1
        '
        'dtpStart
        '
        Me.dtpStart.Location = New System.Drawing.Point(3, 34)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(110, 21)
        Me.dtpStart.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "时间"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(116, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(17, 12)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "—"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.dgvDetail)
        Me.GroupBox2.Controls.Add(Me.ProgressBar1)
        Me.GroupBox2.Controls.Add(Me.Panel2)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(256, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(401, 524)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "订单列表"
        '
        'dgvDetail
        '
        Me.dgvDetail.AllowUserToResizeRows = False
        Me.dgvDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDetail.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.fac, Me.ProName, Me.Count, Me.工序1, Me.时间1, Me.工序2, Me.时间2})
        Me.dgvDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDetail.Location = New System.Drawing.Point(3, 47)
        Me.dgvDetail.Name = "dgvDetail"
        Me.dgvDetail.ReadOnly = True
        Me.dgvDetail.RowHeadersVisible = False
        Me.dgvDetail.RowTemplate.Height = 23
        Me.dgvDetail.Size = New System.Drawing.Size(395, 451)
        Me.dgvDetail.TabIndex = 0
        '
        'fac
        '
        Me.fac.HeaderText = "订单号"
        Me.fac.Name = "fac"
        Me.fac.ReadOnly = True
        Me.fac.Width = 66
        '
        'ProName
        '
        Me.ProName.HeaderText = "产品名称"
        Me.ProName.Name = "ProName"
        Me.ProName.ReadOnly = True
        Me.ProName.Width = 78
        '
        'Count
        '
        Me.Count.HeaderText = "数量"
        Me.Count.Name = "Count"
        Me.Count.ReadOnly = True
        Me.Count.Width = 54
        '
        '工序1
        '
        Me.工序1.HeaderText = "工序1"
        Me.工序1.Name = "工序1"
        Me.工序1.ReadOnly = True
        Me.工序1.Width = 60
        '
        '时间1
        '
        Me.时间1.HeaderText = "扫描时间"
        Me.时间1.Name = "时间1"
        Me.时间1.ReadOnly = True
        Me.时间1.Width = 78
        '
        '工序2
        '
        Me.工序2.HeaderText = "工序2"
        Me.工序2.Name = "工序2"
        Me.工序2.ReadOnly = True
        Me.工序2.Width = 60
        '
        '时间2
        '
        Me.时间2.HeaderText = "扫描时间"
        Me.时间2.Name = "时间2"
        Me.时间2.ReadOnly = True
        Me.时间2.Width = 78
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ProgressBar1.Location = New System.Drawing.Point(3, 498)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(395, 23)
        Me.ProgressBar1.TabIndex = 1
        Me.ProgressBar1.Visible = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lblCount)
        Me.Panel2.Controls.Add(Me.txtCurrentPage)
        Me.Panel2.Controls.Add(Me.btnPrevious)
        Me.Panel2.Controls.Add(Me.btnNext)
        Me.Panel2.Controls.Add(Me.btnEnd)
        Me.Panel2.Controls.Add(Me.btnFirst)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(3, 17)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(395, 30)
        Me.Panel2.TabIndex = 2
        '
        'lblCount
        '
        Me.lblCount.AutoSize = True
        Me.lblCount.Location = New System.Drawing.Point(153, 9)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(17, 12)
        Me.lblCount.TabIndex = 5
        Me.lblCount.Text = "/?"
        '
        'txtCurrentPage
        '
        Me.txtCurrentPage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCurrentPage.Location = New System.Drawing.Point(96, 4)
        Me.txtCurrentPage.Name = "txtCurrentPage"
        Me.txtCurrentPage.ReadOnly = True
        Me.txtCurrentPage.Size = New System.Drawing.Size(52, 21)
        Me.txtCurrentPage.TabIndex = 4
        '
        'btnPrevious
        '
        Me.btnPrevious.Location = New System.Drawing.Point(57, 4)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(26, 23)
        Me.btnPrevious.TabIndex = 3
        Me.btnPrevious.Text = "<<"
        Me.ToolTip1.SetToolTip(Me.btnPrevious, "上一页")
        Me.btnPrevious.UseVisualStyleBackColor = True
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(180, 4)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(26, 23)
        Me.btnNext.TabIndex = 2
        Me.btnNext.Text = ">>"
        Me.ToolTip1.SetToolTip(Me.btnNext, "下一页")
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'btnEnd
        '
        Me.btnEnd.Location = New System.Drawing.Point(222, 4)
        Me.btnEnd.Name = "btnEnd"
        Me.btnEnd.Size = New System.Drawing.Size(26, 23)
        Me.btnEnd.TabIndex = 1
        Me.btnEnd.Text = ">|"
        Me.ToolTip1.SetToolTip(Me.btnEnd, "最后一页")
        Me.btnEnd.UseVisualStyleBackColor = True
        '
        'btnFirst
        '
        Me.btnFirst.Location = New System.Drawing.Point(14, 4)
        Me.btnFirst.Name = "btnFirst"
        Me.btnFirst.Size = New System.Drawing.Size(26, 23)
        Me.btnFirst.TabIndex = 0
        Me.btnFirst.Text = "|<"
        Me.ToolTip1.SetToolTip(Me.btnFirst, "第一页")
        Me.btnFirst.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.dgwOrder)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Right
        Me.GroupBox3.Location = New System.Drawing.Point(657, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(346, 524)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "订单流程"
        '
        'dgwOrder
        '
        Me.dgwOrder.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgwOrder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgwOrder.Location = New System.Drawing.Point(3, 17)
        Me.dgwOrder.Name = "dgwOrder"
        Me.dgwOrder.ReadOnly = True
        Me.dgwOrder.RowHeadersVisible = False
        Me.dgwOrder.RowTemplate.Height = 23
        Me.dgwOrder.Size = New System.Drawing.Size(340, 504)
        Me.dgwOrder.TabIndex = 0
        '
        'frmSpecial
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1003, 524)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmSpecial"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "示例客户特殊要求"
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.dgvDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.dgwOrder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents tvProduct As System.Windows.Forms.TreeView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents dtpEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents dgwOrder As System.Windows.Forms.DataGridView
    Friend WithEvents dgvDetail As System.Windows.Forms.DataGridView
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnOutput As System.Windows.Forms.Button
    Friend WithEvents fac As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Count As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 工序1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 时间1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 工序2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 时间2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents cboTimeKind As System.Windows.Forms.ComboBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents txtCurrentPage As System.Windows.Forms.TextBox
    Friend WithEvents btnPrevious As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnEnd As System.Windows.Forms.Button
    Friend WithEvents btnFirst As System.Windows.Forms.Button
End Class
