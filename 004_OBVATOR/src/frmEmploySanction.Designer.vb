<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmploySanction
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
        Me.tabControl1 = New System.Windows.Forms.TabControl
        Me.tabPage1 = New System.Windows.Forms.TabPage
        Me.dtpOrder = New System.Windows.Forms.DateTimePicker
        Me.cboNotifier = New System.Windows.Forms.ComboBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtID = New System.Windows.Forms.TextBox
        Me.label14 = New System.Windows.Forms.Label
        Me.txtRemark = New System.Windows.Forms.TextBox
        Me.txtMoney = New System.Windows.Forms.TextBox
        Me.txtOperator = New System.Windows.Forms.TextBox
        Me.cboReason = New System.Windows.Forms.ComboBox
        Me.cboEmploy = New System.Windows.Forms.ComboBox
        Me.cboDept = New System.Windows.Forms.ComboBox
        Me.btnSave = New System.Windows.Forms.Button
        Me.label7 = New System.Windows.Forms.Label
        Me.label9 = New System.Windows.Forms.Label
        Me.label13 = New System.Windows.Forms.Label
        Me.label8 = New System.Windows.Forms.Label
        Me.label10 = New System.Windows.Forms.Label
        Me.label11 = New System.Windows.Forms.Label
        Me.label12 = New System.Windows.Forms.Label
        Me.label15 = New System.Windows.Forms.Label
        Me.tabPage2 = New System.Windows.Forms.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rdbOrder = New System.Windows.Forms.RadioButton
        Me.rdbOperate = New System.Windows.Forms.RadioButton
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker
        Me.label6 = New System.Windows.Forms.Label
        Me.dtpStart = New System.Windows.Forms.DateTimePicker
        Me.cboNotifier1 = New System.Windows.Forms.ComboBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtOperator1 = New System.Windows.Forms.TextBox
        Me.cboReason1 = New System.Windows.Forms.ComboBox
        Me.cboEmploy1 = New System.Windows.Forms.ComboBox
        Me.cboDept1 = New System.Windows.Forms.ComboBox
        Me.btnOutput = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnSearch = New System.Windows.Forms.Button
        Me.label5 = New System.Windows.Forms.Label
        Me.label3 = New System.Windows.Forms.Label
        Me.label2 = New System.Windows.Forms.Label
        Me.label1 = New System.Windows.Forms.Label
        Me.dgvDetail = New System.Windows.Forms.DataGridView
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.tabControl1.SuspendLayout()
        Me.tabPage1.SuspendLayout()
        Me.tabPage2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgvDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabControl1
        '
        Me.tabControl1.Controls.Add(Me.tabPage1)
        Me.tabControl1.Controls.Add(Me.tabPage2)
        Me.tabControl1.Dock = System.Windows.Forms.DockStyle.Left
        Me.tabControl1.Location = New System.Drawing.Point(0, 0)
        Me.tabControl1.Name = "tabControl1"
        Me.tabControl1.SelectedIndex = 0
        Me.tabControl1.Size = New System.Drawing.Size(239, 514)
        Me.tabControl1.TabIndex = 1
        '
        'tabPage1
        '
        Me.tabPage1.Controls.Add(Me.dtpOrder)
        Me.tabPage1.Controls.Add(Me.cboNotifier)
        Me.tabPage1.Controls.Add(Me.Label17)
        Me.tabPage1.Controls.Add(Me.txtID)
        Me.tabPage1.Controls.Add(Me.label14)
        Me.tabPage1.Controls.Add(Me.txtRemark)
        Me.tabPage1.Controls.Add(Me.txtMoney)
        Me.tabPage1.Controls.Add(Me.txtOperator)
        Me.tabPage1.Controls.Add(Me.cboReason)
        Me.tabPage1.Controls.Add(Me.cboEmploy)
        Me.tabPage1.Controls.Add(Me.cboDept)
        Me.tabPage1.Controls.Add(Me.btnSave)
        Me.tabPage1.Controls.Add(Me.label7)
        Me.tabPage1.Controls.Add(Me.label9)
        Me.tabPage1.Controls.Add(Me.label13)
        Me.tabPage1.Controls.Add(Me.label8)
        Me.tabPage1.Controls.Add(Me.label10)
        Me.tabPage1.Controls.Add(Me.label11)
        Me.tabPage1.Controls.Add(Me.label12)
        Me.tabPage1.Controls.Add(Me.label15)
        Me.tabPage1.Location = New System.Drawing.Point(4, 22)
        Me.tabPage1.Name = "tabPage1"
        Me.tabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPage1.Size = New System.Drawing.Size(231, 488)
        Me.tabPage1.TabIndex = 0
        Me.tabPage1.Text = "信息录入"
        Me.tabPage1.UseVisualStyleBackColor = True
        '
        'dtpOrder
        '
        Me.dtpOrder.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpOrder.Location = New System.Drawing.Point(56, 277)
        Me.dtpOrder.Name = "dtpOrder"
        Me.dtpOrder.Size = New System.Drawing.Size(160, 21)
        Me.dtpOrder.TabIndex = 22
        '
        'cboNotifier
        '
        Me.cboNotifier.FormattingEnabled = True
        Me.cboNotifier.Location = New System.Drawing.Point(56, 99)
        Me.cboNotifier.Name = "cboNotifier"
        Me.cboNotifier.Size = New System.Drawing.Size(160, 20)
        Me.cboNotifier.TabIndex = 21
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(15, 102)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(41, 12)
        Me.Label17.TabIndex = 20
        Me.Label17.Text = "申报人"
        '
        'txtID
        '
        Me.txtID.Location = New System.Drawing.Point(41, 419)
        Me.txtID.Name = "txtID"
        Me.txtID.Size = New System.Drawing.Size(67, 21)
        Me.txtID.TabIndex = 19
        Me.txtID.Visible = False
        '
        'label14
        '
        Me.label14.ForeColor = System.Drawing.Color.Red
        Me.label14.Location = New System.Drawing.Point(54, 197)
        Me.label14.Name = "label14"
        Me.label14.Size = New System.Drawing.Size(158, 16)
        Me.label14.TabIndex = 18
        Me.label14.Text = "负数：处罚，反之为奖励。"
        '
        'txtRemark
        '
        Me.txtRemark.Location = New System.Drawing.Point(56, 227)
        Me.txtRemark.Multiline = True
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.Size = New System.Drawing.Size(160, 42)
        Me.txtRemark.TabIndex = 17
        '
        'txtMoney
        '
        Me.txtMoney.Location = New System.Drawing.Point(56, 175)
        Me.txtMoney.Name = "txtMoney"
        Me.txtMoney.Size = New System.Drawing.Size(160, 21)
        Me.txtMoney.TabIndex = 17
        Me.txtMoney.Text = "0"
        '
        'txtOperator
        '
        Me.txtOperator.Location = New System.Drawing.Point(56, 316)
        Me.txtOperator.Name = "txtOperator"
        Me.txtOperator.ReadOnly = True
        Me.txtOperator.Size = New System.Drawing.Size(160, 21)
        Me.txtOperator.TabIndex = 16
        '
        'cboReason
        '
        Me.cboReason.FormattingEnabled = True
        Me.cboReason.Location = New System.Drawing.Point(56, 137)
        Me.cboReason.Name = "cboReason"
        Me.cboReason.Size = New System.Drawing.Size(160, 20)
        Me.cboReason.TabIndex = 13
        '
        'cboEmploy
        '
        Me.cboEmploy.FormattingEnabled = True
        Me.cboEmploy.Location = New System.Drawing.Point(56, 61)
        Me.cboEmploy.Name = "cboEmploy"
        Me.cboEmploy.Size = New System.Drawing.Size(160, 20)
        Me.cboEmploy.TabIndex = 14
        '
        'cboDept
        '
        Me.cboDept.FormattingEnabled = True
        Me.cboDept.Location = New System.Drawing.Point(56, 23)
        Me.cboDept.Name = "cboDept"
        Me.cboDept.Size = New System.Drawing.Size(160, 20)
        Me.cboDept.TabIndex = 15
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(23, 374)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(202, 39)
        Me.btnSave.TabIndex = 12
        Me.btnSave.Text = "保存(&S)"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'label7
        '
        Me.label7.AutoSize = True
        Me.label7.Location = New System.Drawing.Point(15, 319)
        Me.label7.Name = "label7"
        Me.label7.Size = New System.Drawing.Size(41, 12)
        Me.label7.TabIndex = 6
        Me.label7.Text = "操作员"
        '
        'label9
        '
        Me.label9.AutoSize = True
        Me.label9.Location = New System.Drawing.Point(3, 281)
        Me.label9.Name = "label9"
        Me.label9.Size = New System.Drawing.Size(53, 12)
        Me.label9.TabIndex = 8
        Me.label9.Text = "开单时间"
        '
        'label13
        '
        Me.label13.AutoSize = True
        Me.label13.Location = New System.Drawing.Point(27, 230)
        Me.label13.Name = "label13"
        Me.label13.Size = New System.Drawing.Size(29, 12)
        Me.label13.TabIndex = 9
        Me.label13.Text = "备注"
        '
        'label8
        '
        Me.label8.AutoSize = True
        Me.label8.Location = New System.Drawing.Point(27, 178)
        Me.label8.Name = "label8"
        Me.label8.Size = New System.Drawing.Size(29, 12)
        Me.label8.TabIndex = 9
        Me.label8.Text = "金额"
        '
        'label10
        '
        Me.label10.AutoSize = True
        Me.label10.Location = New System.Drawing.Point(27, 140)
        Me.label10.Name = "label10"
        Me.label10.Size = New System.Drawing.Size(29, 12)
        Me.label10.TabIndex = 9
        Me.label10.Text = "事由"
        '
        'label11
        '
        Me.label11.AutoSize = True
        Me.label11.Location = New System.Drawing.Point(27, 64)
        Me.label11.Name = "label11"
        Me.label11.Size = New System.Drawing.Size(29, 12)
        Me.label11.TabIndex = 10
        Me.label11.Text = "员工"
        '
        'label12
        '
        Me.label12.AutoSize = True
        Me.label12.Location = New System.Drawing.Point(27, 26)
        Me.label12.Name = "label12"
        Me.label12.Size = New System.Drawing.Size(29, 12)
        Me.label12.TabIndex = 11
        Me.label12.Text = "部门"
        '
        'label15
        '
        Me.label15.AutoSize = True
        Me.label15.Location = New System.Drawing.Point(214, 179)
        Me.label15.Name = "label15"
        Me.label15.Size = New System.Drawing.Size(17, 12)
        Me.label15.TabIndex = 9
        Me.label15.Text = "元"
        '
        'tabPage2
        '
        Me.tabPage2.Controls.Add(Me.GroupBox1)
        Me.tabPage2.Controls.Add(Me.cboNotifier1)
        Me.tabPage2.Controls.Add(Me.Label16)
        Me.tabPage2.Controls.Add(Me.txtOperator1)
        Me.tabPage2.Controls.Add(Me.cboReason1)
        Me.tabPage2.Controls.Add(Me.cboEmploy1)
        Me.tabPage2.Controls.Add(Me.cboDept1)
        Me.tabPage2.Controls.Add(Me.btnOutput)
        Me.tabPage2.Controls.Add(Me.btnPrint)
        Me.tabPage2.Controls.Add(Me.btnSearch)
        Me.tabPage2.Controls.Add(Me.label5)
        Me.tabPage2.Controls.Add(Me.label3)
        Me.tabPage2.Controls.Add(Me.label2)
        Me.tabPage2.Controls.Add(Me.label1)
        Me.tabPage2.Location = New System.Drawing.Point(4, 22)
        Me.tabPage2.Name = "tabPage2"
        Me.tabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPage2.Size = New System.Drawing.Size(231, 488)
        Me.tabPage2.TabIndex = 1
        Me.tabPage2.Text = "结果查询"
        Me.tabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rdbOrder)
        Me.GroupBox1.Controls.Add(Me.rdbOperate)
        Me.GroupBox1.Controls.Add(Me.dtpEnd)
        Me.GroupBox1.Controls.Add(Me.label6)
        Me.GroupBox1.Controls.Add(Me.dtpStart)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(202, 71)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "时间"
        '
        'rdbOrder
        '
        Me.rdbOrder.AutoSize = True
        Me.rdbOrder.Location = New System.Drawing.Point(101, 19)
        Me.rdbOrder.Name = "rdbOrder"
        Me.rdbOrder.Size = New System.Drawing.Size(47, 16)
        Me.rdbOrder.TabIndex = 7
        Me.rdbOrder.TabStop = True
        Me.rdbOrder.Text = "开单"
        Me.rdbOrder.UseVisualStyleBackColor = True
        '
        'rdbOperate
        '
        Me.rdbOperate.AutoSize = True
        Me.rdbOperate.Checked = True
        Me.rdbOperate.Location = New System.Drawing.Point(13, 19)
        Me.rdbOperate.Name = "rdbOperate"
        Me.rdbOperate.Size = New System.Drawing.Size(47, 16)
        Me.rdbOperate.TabIndex = 6
        Me.rdbOperate.TabStop = True
        Me.rdbOperate.Text = "操作"
        Me.rdbOperate.UseVisualStyleBackColor = True
        '
        'dtpEnd
        '
        Me.dtpEnd.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpEnd.Location = New System.Drawing.Point(108, 41)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.Size = New System.Drawing.Size(87, 21)
        Me.dtpEnd.TabIndex = 5
        '
        'label6
        '
        Me.label6.AutoSize = True
        Me.label6.Location = New System.Drawing.Point(98, 46)
        Me.label6.Name = "label6"
        Me.label6.Size = New System.Drawing.Size(11, 12)
        Me.label6.TabIndex = 0
        Me.label6.Text = "-"
        '
        'dtpStart
        '
        Me.dtpStart.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpStart.Location = New System.Drawing.Point(12, 41)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(87, 21)
        Me.dtpStart.TabIndex = 5
        '
        'cboNotifier1
        '
        Me.cboNotifier1.FormattingEnabled = True
        Me.cboNotifier1.Location = New System.Drawing.Point(42, 217)
        Me.cboNotifier1.Name = "cboNotifier1"
        Me.cboNotifier1.Size = New System.Drawing.Size(183, 20)
        Me.cboNotifier1.TabIndex = 7
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(3, 220)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(41, 12)
        Me.Label16.TabIndex = 6
        Me.Label16.Text = "申报人"
        '
        'txtOperator1
        '
        Me.txtOperator1.Location = New System.Drawing.Point(42, 256)
        Me.txtOperator1.Name = "txtOperator1"
        Me.txtOperator1.Size = New System.Drawing.Size(183, 21)
        Me.txtOperator1.TabIndex = 4
        '
        'cboReason1
        '
        Me.cboReason1.FormattingEnabled = True
        Me.cboReason1.Location = New System.Drawing.Point(42, 176)
        Me.cboReason1.Name = "cboReason1"
        Me.cboReason1.Size = New System.Drawing.Size(183, 20)
        Me.cboReason1.TabIndex = 3
        '
        'cboEmploy1
        '
        Me.cboEmploy1.FormattingEnabled = True
        Me.cboEmploy1.Location = New System.Drawing.Point(42, 135)
        Me.cboEmploy1.Name = "cboEmploy1"
        Me.cboEmploy1.Size = New System.Drawing.Size(183, 20)
        Me.cboEmploy1.TabIndex = 3
        '
        'cboDept1
        '
        Me.cboDept1.FormattingEnabled = True
        Me.cboDept1.Location = New System.Drawing.Point(42, 94)
        Me.cboDept1.Name = "cboDept1"
        Me.cboDept1.Size = New System.Drawing.Size(183, 20)
        Me.cboDept1.TabIndex = 3
        '
        'btnOutput
        '
        Me.btnOutput.Location = New System.Drawing.Point(121, 342)
        Me.btnOutput.Name = "btnOutput"
        Me.btnOutput.Size = New System.Drawing.Size(97, 35)
        Me.btnOutput.TabIndex = 2
        Me.btnOutput.Text = "导出(&O)"
        Me.btnOutput.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(16, 342)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(99, 35)
        Me.btnPrint.TabIndex = 2
        Me.btnPrint.Text = "打印(&P)"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btnSearch
        '
        Me.btnSearch.Location = New System.Drawing.Point(16, 297)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(202, 39)
        Me.btnSearch.TabIndex = 1
        Me.btnSearch.Text = "查询(&S)"
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'label5
        '
        Me.label5.AutoSize = True
        Me.label5.Location = New System.Drawing.Point(1, 261)
        Me.label5.Name = "label5"
        Me.label5.Size = New System.Drawing.Size(41, 12)
        Me.label5.TabIndex = 0
        Me.label5.Text = "操作员"
        '
        'label3
        '
        Me.label3.AutoSize = True
        Me.label3.Location = New System.Drawing.Point(3, 179)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(29, 12)
        Me.label3.TabIndex = 0
        Me.label3.Text = "事由"
        '
        'label2
        '
        Me.label2.AutoSize = True
        Me.label2.Location = New System.Drawing.Point(3, 138)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(29, 12)
        Me.label2.TabIndex = 0
        Me.label2.Text = "员工"
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(3, 97)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(29, 12)
        Me.label1.TabIndex = 0
        Me.label1.Text = "部门"
        '
        'dgvDetail
        '
        Me.dgvDetail.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDetail.ContextMenuStrip = Me.ContextMenuStrip1
        Me.dgvDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDetail.Location = New System.Drawing.Point(239, 0)
        Me.dgvDetail.Name = "dgvDetail"
        Me.dgvDetail.ReadOnly = True
        Me.dgvDetail.RowTemplate.Height = 23
        Me.dgvDetail.Size = New System.Drawing.Size(636, 514)
        Me.dgvDetail.TabIndex = 2
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiDelete})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(113, 26)
        '
        'tsmiDelete
        '
        Me.tsmiDelete.Name = "tsmiDelete"
        Me.tsmiDelete.Size = New System.Drawing.Size(112, 22)
        Me.tsmiDelete.Text = "删除(&D)"
        '
        'frmEmploySanction
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(875, 514)
        Me.Controls.Add(Me.dgvDetail)
        Me.Controls.Add(Me.tabControl1)
        Me.Name = "frmEmploySanction"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "奖罚记录"
        Me.tabControl1.ResumeLayout(False)
        Me.tabPage1.ResumeLayout(False)
        Me.tabPage1.PerformLayout()
        Me.tabPage2.ResumeLayout(False)
        Me.tabPage2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.dgvDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents tabControl1 As System.Windows.Forms.TabControl
    Private WithEvents tabPage1 As System.Windows.Forms.TabPage
    Private WithEvents label14 As System.Windows.Forms.Label
    Private WithEvents txtRemark As System.Windows.Forms.TextBox
    Private WithEvents txtMoney As System.Windows.Forms.TextBox
    Private WithEvents txtOperator As System.Windows.Forms.TextBox
    Private WithEvents cboReason As System.Windows.Forms.ComboBox
    Private WithEvents cboEmploy As System.Windows.Forms.ComboBox
    Private WithEvents cboDept As System.Windows.Forms.ComboBox
    Private WithEvents btnSave As System.Windows.Forms.Button
    Private WithEvents label7 As System.Windows.Forms.Label
    Private WithEvents label9 As System.Windows.Forms.Label
    Private WithEvents label13 As System.Windows.Forms.Label
    Private WithEvents label15 As System.Windows.Forms.Label
    Private WithEvents label8 As System.Windows.Forms.Label
    Private WithEvents label10 As System.Windows.Forms.Label
    Private WithEvents label11 As System.Windows.Forms.Label
    Private WithEvents label12 As System.Windows.Forms.Label
    Private WithEvents tabPage2 As System.Windows.Forms.TabPage
    Private WithEvents dtpEnd As System.Windows.Forms.DateTimePicker
    Private WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Private WithEvents txtOperator1 As System.Windows.Forms.TextBox
    Private WithEvents cboReason1 As System.Windows.Forms.ComboBox
    Private WithEvents cboEmploy1 As System.Windows.Forms.ComboBox
    Private WithEvents cboDept1 As System.Windows.Forms.ComboBox
    Private WithEvents btnOutput As System.Windows.Forms.Button
    Private WithEvents btnPrint As System.Windows.Forms.Button
    Private WithEvents btnSearch As System.Windows.Forms.Button
    Private WithEvents label6 As System.Windows.Forms.Label
    Private WithEvents label3 As System.Windows.Forms.Label
    Private WithEvents label2 As System.Windows.Forms.Label
    Private WithEvents label1 As System.Windows.Forms.Label
    Private WithEvents dgvDetail As System.Windows.Forms.DataGridView
    Friend WithEvents txtID As System.Windows.Forms.TextBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Private WithEvents cboNotifier As System.Windows.Forms.ComboBox
    Private WithEvents Label17 As System.Windows.Forms.Label
    Private WithEvents cboNotifier1 As System.Windows.Forms.ComboBox
    Private WithEvents Label16 As System.Windows.Forms.Label
    Private WithEvents dtpOrder As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rdbOrder As System.Windows.Forms.RadioButton
    Friend WithEvents rdbOperate As System.Windows.Forms.RadioButton
    Private WithEvents label5 As System.Windows.Forms.Label
End Class
