<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDeptCondition
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.gpbLeft = New System.Windows.Forms.GroupBox
        Me.dgvProduce = New System.Windows.Forms.DataGridView
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.tvDept = New System.Windows.Forms.TreeView
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboProductionLine = New System.Windows.Forms.ComboBox
        Me.rdbNotArrive = New System.Windows.Forms.RadioButton
        Me.rdbDoing = New System.Windows.Forms.RadioButton
        Me.dgvDetail = New System.Windows.Forms.DataGridView
        Me.gpbBottom = New System.Windows.Forms.GroupBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnOutput = New System.Windows.Forms.Button
        Me.tmrInit = New System.Windows.Forms.Timer(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmnuCPro = New System.Windows.Forms.ToolStripMenuItem
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tpDetail = New System.Windows.Forms.TabPage
        Me.bpKind = New System.Windows.Forms.TabPage
        Me.dgvTotalCount = New System.Windows.Forms.DataGridView
        Me.gpbLeft.SuspendLayout()
        CType(Me.dgvProduce, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.dgvDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpbBottom.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tpDetail.SuspendLayout()
        Me.bpKind.SuspendLayout()
        CType(Me.dgvTotalCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gpbLeft
        '
        Me.gpbLeft.Controls.Add(Me.dgvProduce)
        Me.gpbLeft.Controls.Add(Me.Panel1)
        Me.gpbLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.gpbLeft.Location = New System.Drawing.Point(0, 0)
        Me.gpbLeft.Name = "gpbLeft"
        Me.gpbLeft.Size = New System.Drawing.Size(273, 672)
        Me.gpbLeft.TabIndex = 0
        Me.gpbLeft.TabStop = False
        Me.gpbLeft.Text = "生产进度监控"
        '
        'dgvProduce
        '
        Me.dgvProduce.AllowUserToResizeRows = False
        Me.dgvProduce.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvProduce.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvProduce.Location = New System.Drawing.Point(3, 195)
        Me.dgvProduce.Name = "dgvProduce"
        Me.dgvProduce.ReadOnly = True
        Me.dgvProduce.RowHeadersVisible = False
        Me.dgvProduce.RowTemplate.Height = 23
        Me.dgvProduce.Size = New System.Drawing.Size(267, 474)
        Me.dgvProduce.TabIndex = 4
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.tvDept)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.cboProductionLine)
        Me.Panel1.Controls.Add(Me.rdbNotArrive)
        Me.Panel1.Controls.Add(Me.rdbDoing)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(3, 17)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(267, 178)
        Me.Panel1.TabIndex = 5
        '
        'tvDept
        '
        Me.tvDept.CheckBoxes = True
        Me.tvDept.Location = New System.Drawing.Point(8, 30)
        Me.tvDept.Name = "tvDept"
        Me.tvDept.Size = New System.Drawing.Size(252, 110)
        Me.tvDept.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Enabled = False
        Me.Label1.Location = New System.Drawing.Point(3, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "生产线"
        '
        'cboProductionLine
        '
        Me.cboProductionLine.Enabled = False
        Me.cboProductionLine.FormattingEnabled = True
        Me.cboProductionLine.Location = New System.Drawing.Point(50, 4)
        Me.cboProductionLine.Name = "cboProductionLine"
        Me.cboProductionLine.Size = New System.Drawing.Size(208, 20)
        Me.cboProductionLine.TabIndex = 0
        '
        'rdbNotArrive
        '
        Me.rdbNotArrive.AutoSize = True
        Me.rdbNotArrive.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.rdbNotArrive.Location = New System.Drawing.Point(4, 146)
        Me.rdbNotArrive.Name = "rdbNotArrive"
        Me.rdbNotArrive.Size = New System.Drawing.Size(107, 23)
        Me.rdbNotArrive.TabIndex = 3
        Me.rdbNotArrive.Text = "尚未到达"
        Me.rdbNotArrive.UseVisualStyleBackColor = True
        '
        'rdbDoing
        '
        Me.rdbDoing.AutoSize = True
        Me.rdbDoing.Checked = True
        Me.rdbDoing.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.rdbDoing.Location = New System.Drawing.Point(122, 146)
        Me.rdbDoing.Name = "rdbDoing"
        Me.rdbDoing.Size = New System.Drawing.Size(127, 23)
        Me.rdbDoing.TabIndex = 3
        Me.rdbDoing.TabStop = True
        Me.rdbDoing.Text = "正在加工中"
        Me.rdbDoing.UseVisualStyleBackColor = True
        '
        'dgvDetail
        '
        Me.dgvDetail.AllowUserToResizeRows = False
        Me.dgvDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDetail.ContextMenuStrip = Me.ContextMenuStrip1
        Me.dgvDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDetail.Location = New System.Drawing.Point(3, 3)
        Me.dgvDetail.Name = "dgvDetail"
        Me.dgvDetail.ReadOnly = True
        Me.dgvDetail.RowHeadersVisible = False
        Me.dgvDetail.RowTemplate.Height = 23
        Me.dgvDetail.Size = New System.Drawing.Size(737, 586)
        Me.dgvDetail.TabIndex = 1
        '
        'gpbBottom
        '
        Me.gpbBottom.Controls.Add(Me.btnClose)
        Me.gpbBottom.Controls.Add(Me.btnOutput)
        Me.gpbBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.gpbBottom.Location = New System.Drawing.Point(273, 617)
        Me.gpbBottom.Name = "gpbBottom"
        Me.gpbBottom.Size = New System.Drawing.Size(751, 55)
        Me.gpbBottom.TabIndex = 2
        Me.gpbBottom.TabStop = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(655, 20)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 27)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "关闭(&C)"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnOutput
        '
        Me.btnOutput.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOutput.Location = New System.Drawing.Point(544, 20)
        Me.btnOutput.Name = "btnOutput"
        Me.btnOutput.Size = New System.Drawing.Size(75, 27)
        Me.btnOutput.TabIndex = 0
        Me.btnOutput.Text = "另存为(&O)"
        Me.btnOutput.UseVisualStyleBackColor = True
        '
        'tmrInit
        '
        Me.tmrInit.Interval = 900000
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmnuCPro})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(119, 26)
        '
        'tsmnuCPro
        '
        Me.tsmnuCPro.Name = "tsmnuCPro"
        Me.tsmnuCPro.Size = New System.Drawing.Size(152, 22)
        Me.tsmnuCPro.Text = "制作过程"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpDetail)
        Me.TabControl1.Controls.Add(Me.bpKind)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(273, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(751, 617)
        Me.TabControl1.TabIndex = 3
        '
        'tpDetail
        '
        Me.tpDetail.Controls.Add(Me.dgvDetail)
        Me.tpDetail.Location = New System.Drawing.Point(4, 21)
        Me.tpDetail.Name = "tpDetail"
        Me.tpDetail.Padding = New System.Windows.Forms.Padding(3)
        Me.tpDetail.Size = New System.Drawing.Size(743, 592)
        Me.tpDetail.TabIndex = 0
        Me.tpDetail.Text = "明细"
        Me.tpDetail.UseVisualStyleBackColor = True
        '
        'bpKind
        '
        Me.bpKind.Controls.Add(Me.dgvTotalCount)
        Me.bpKind.Location = New System.Drawing.Point(4, 21)
        Me.bpKind.Name = "bpKind"
        Me.bpKind.Padding = New System.Windows.Forms.Padding(3)
        Me.bpKind.Size = New System.Drawing.Size(743, 592)
        Me.bpKind.TabIndex = 1
        Me.bpKind.Text = "产品归类"
        Me.bpKind.UseVisualStyleBackColor = True
        '
        'dgvTotalCount
        '
        Me.dgvTotalCount.AllowUserToResizeRows = False
        Me.dgvTotalCount.ColumnHeadersHeight = 60
        Me.dgvTotalCount.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvTotalCount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvTotalCount.Location = New System.Drawing.Point(3, 3)
        Me.dgvTotalCount.Name = "dgvTotalCount"
        Me.dgvTotalCount.ReadOnly = True
        Me.dgvTotalCount.RowHeadersVisible = False
        Me.dgvTotalCount.RowTemplate.Height = 23
        Me.dgvTotalCount.Size = New System.Drawing.Size(737, 586)
        Me.dgvTotalCount.TabIndex = 3
        '
        'frmDeptCondition
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1024, 672)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.gpbBottom)
        Me.Controls.Add(Me.gpbLeft)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmDeptCondition"
        Me.Text = "frmDeptCondition"
        Me.gpbLeft.ResumeLayout(False)
        CType(Me.dgvProduce, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.dgvDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpbBottom.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.tpDetail.ResumeLayout(False)
        Me.bpKind.ResumeLayout(False)
        CType(Me.dgvTotalCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gpbLeft As System.Windows.Forms.GroupBox
    Friend WithEvents dgvDetail As System.Windows.Forms.DataGridView
    Friend WithEvents cboProductionLine As System.Windows.Forms.ComboBox
    Friend WithEvents dgvProduce As System.Windows.Forms.DataGridView
    Friend WithEvents rdbNotArrive As System.Windows.Forms.RadioButton
    Friend WithEvents rdbDoing As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents gpbBottom As System.Windows.Forms.GroupBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnOutput As System.Windows.Forms.Button
    Friend WithEvents tvDept As System.Windows.Forms.TreeView
    Friend WithEvents tmrInit As System.Windows.Forms.Timer
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmnuCPro As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tpDetail As System.Windows.Forms.TabPage
    Friend WithEvents bpKind As System.Windows.Forms.TabPage
    Friend WithEvents dgvTotalCount As System.Windows.Forms.DataGridView
End Class
