<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNewCheckQCGather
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
		Me.components = New System.ComponentModel.Container()
		Me.cboKind = New System.Windows.Forms.ComboBox()
		Me.GroupBox1 = New System.Windows.Forms.GroupBox()
		Me.GroupBox3 = New System.Windows.Forms.GroupBox()
		Me.Panel2 = New System.Windows.Forms.Panel()
		Me.rdbOutput = New System.Windows.Forms.RadioButton()
		Me.rdbProcess = New System.Windows.Forms.RadioButton()
		Me.txtFNo = New System.Windows.Forms.TextBox()
		Me.cboPBigKind = New System.Windows.Forms.ComboBox()
		Me.lstProcedure = New System.Windows.Forms.ListBox()
		Me.cboPKind = New System.Windows.Forms.ComboBox()
		Me.dtpend = New System.Windows.Forms.DateTimePicker()
		Me.dtpStart = New System.Windows.Forms.DateTimePicker()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.cmdSearch = New System.Windows.Forms.Button()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.FnoListBox = New System.Windows.Forms.ListBox()
		Me.Panel1 = New System.Windows.Forms.Panel()
		Me.dtpDate = New System.Windows.Forms.DateTimePicker()
		Me.NumTextBox = New System.Windows.Forms.TextBox()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.Panel3 = New System.Windows.Forms.Panel()
		Me.btnExcel = New System.Windows.Forms.Button()
		Me.btnPrint = New System.Windows.Forms.Button()
		Me.GroupBox2 = New System.Windows.Forms.GroupBox()
		Me.dgwSet = New System.Windows.Forms.DataGridView()
		Me.cmnDelete = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.tsmiDelete = New System.Windows.Forms.ToolStripMenuItem()
		Me.GroupBox4 = New System.Windows.Forms.GroupBox()
		Me.btnClose = New System.Windows.Forms.Button()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.GroupBox1.SuspendLayout()
		Me.GroupBox3.SuspendLayout()
		Me.Panel2.SuspendLayout()
		Me.Panel1.SuspendLayout()
		Me.Panel3.SuspendLayout()
		Me.GroupBox2.SuspendLayout()
		CType(Me.dgwSet, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.cmnDelete.SuspendLayout()
		Me.GroupBox4.SuspendLayout()
		Me.SuspendLayout()
		'
		'cboKind
		'
		Me.cboKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboKind.ItemHeight = 12
		Me.cboKind.Items.AddRange(New Object() {"单张报表", "汇总报表"})
		Me.cboKind.Location = New System.Drawing.Point(9, 3)
		Me.cboKind.Name = "cboKind"
		Me.cboKind.Size = New System.Drawing.Size(157, 20)
		Me.cboKind.TabIndex = 11
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.GroupBox3)
		Me.GroupBox1.Controls.Add(Me.Panel3)
		Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Left
		Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(178, 558)
		Me.GroupBox1.TabIndex = 13
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "质检查询"
		'
		'GroupBox3
		'
		Me.GroupBox3.Controls.Add(Me.Panel2)
		Me.GroupBox3.Controls.Add(Me.FnoListBox)
		Me.GroupBox3.Controls.Add(Me.Panel1)
		Me.GroupBox3.Location = New System.Drawing.Point(3, 45)
		Me.GroupBox3.Name = "GroupBox3"
		Me.GroupBox3.Size = New System.Drawing.Size(172, 510)
		Me.GroupBox3.TabIndex = 17
		Me.GroupBox3.TabStop = False
		'
		'Panel2
		'
		Me.Panel2.Controls.Add(Me.rdbOutput)
		Me.Panel2.Controls.Add(Me.rdbProcess)
		Me.Panel2.Controls.Add(Me.txtFNo)
		Me.Panel2.Controls.Add(Me.cboPBigKind)
		Me.Panel2.Controls.Add(Me.lstProcedure)
		Me.Panel2.Controls.Add(Me.cboPKind)
		Me.Panel2.Controls.Add(Me.dtpend)
		Me.Panel2.Controls.Add(Me.dtpStart)
		Me.Panel2.Controls.Add(Me.Label5)
		Me.Panel2.Controls.Add(Me.cmdSearch)
		Me.Panel2.Controls.Add(Me.Label4)
		Me.Panel2.Controls.Add(Me.Label3)
		Me.Panel2.Controls.Add(Me.Label2)
		Me.Panel2.Location = New System.Drawing.Point(3, 20)
		Me.Panel2.Name = "Panel2"
		Me.Panel2.Size = New System.Drawing.Size(166, 487)
		Me.Panel2.TabIndex = 16
		'
		'rdbOutput
		'
		Me.rdbOutput.AutoSize = True
		Me.rdbOutput.Location = New System.Drawing.Point(90, 159)
		Me.rdbOutput.Name = "rdbOutput"
		Me.rdbOutput.Size = New System.Drawing.Size(71, 16)
		Me.rdbOutput.TabIndex = 63
		Me.rdbOutput.Text = "出厂质检"
		Me.rdbOutput.UseVisualStyleBackColor = True
		'
		'rdbProcess
		'
		Me.rdbProcess.AutoSize = True
		Me.rdbProcess.Location = New System.Drawing.Point(13, 159)
		Me.rdbProcess.Name = "rdbProcess"
		Me.rdbProcess.Size = New System.Drawing.Size(71, 16)
		Me.rdbProcess.TabIndex = 62
		Me.rdbProcess.Text = "过程质检"
		Me.rdbProcess.UseVisualStyleBackColor = True
		'
		'txtFNo
		'
		Me.txtFNo.Location = New System.Drawing.Point(43, 124)
		Me.txtFNo.Name = "txtFNo"
		Me.txtFNo.Size = New System.Drawing.Size(116, 21)
		Me.txtFNo.TabIndex = 55
		'
		'cboPBigKind
		'
		Me.cboPBigKind.Location = New System.Drawing.Point(43, 60)
		Me.cboPBigKind.Name = "cboPBigKind"
		Me.cboPBigKind.Size = New System.Drawing.Size(116, 20)
		Me.cboPBigKind.TabIndex = 51
		'
		'lstProcedure
		'
		Me.lstProcedure.FormattingEnabled = True
		Me.lstProcedure.ItemHeight = 12
		Me.lstProcedure.Location = New System.Drawing.Point(10, 222)
		Me.lstProcedure.Name = "lstProcedure"
		Me.lstProcedure.Size = New System.Drawing.Size(153, 256)
		Me.lstProcedure.TabIndex = 61
		'
		'cboPKind
		'
		Me.cboPKind.Location = New System.Drawing.Point(43, 91)
		Me.cboPKind.Name = "cboPKind"
		Me.cboPKind.Size = New System.Drawing.Size(116, 20)
		Me.cboPKind.TabIndex = 50
		'
		'dtpend
		'
		Me.dtpend.Location = New System.Drawing.Point(43, 30)
		Me.dtpend.Name = "dtpend"
		Me.dtpend.Size = New System.Drawing.Size(116, 21)
		Me.dtpend.TabIndex = 48
		'
		'dtpStart
		'
		Me.dtpStart.Location = New System.Drawing.Point(43, 6)
		Me.dtpStart.Name = "dtpStart"
		Me.dtpStart.Size = New System.Drawing.Size(116, 21)
		Me.dtpStart.TabIndex = 47
		'
		'Label5
		'
		Me.Label5.Location = New System.Drawing.Point(1, 127)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(44, 13)
		Me.Label5.TabIndex = 56
		Me.Label5.Text = "订单号"
		'
		'cmdSearch
		'
		Me.cmdSearch.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.cmdSearch.Location = New System.Drawing.Point(37, 185)
		Me.cmdSearch.Name = "cmdSearch"
		Me.cmdSearch.Size = New System.Drawing.Size(97, 28)
		Me.cmdSearch.TabIndex = 54
		Me.cmdSearch.Text = "查 找(&F)"
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.Location = New System.Drawing.Point(1, 63)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(29, 12)
		Me.Label4.TabIndex = 53
		Me.Label4.Text = "种类"
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.Location = New System.Drawing.Point(1, 95)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(29, 12)
		Me.Label3.TabIndex = 52
		Me.Label3.Text = "大类"
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(5, 24)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(17, 12)
		Me.Label2.TabIndex = 49
		Me.Label2.Text = "至"
		'
		'FnoListBox
		'
		Me.FnoListBox.Dock = System.Windows.Forms.DockStyle.Fill
		Me.FnoListBox.ItemHeight = 12
		Me.FnoListBox.Location = New System.Drawing.Point(3, 78)
		Me.FnoListBox.Name = "FnoListBox"
		Me.FnoListBox.Size = New System.Drawing.Size(166, 429)
		Me.FnoListBox.TabIndex = 15
		'
		'Panel1
		'
		Me.Panel1.Controls.Add(Me.dtpDate)
		Me.Panel1.Controls.Add(Me.NumTextBox)
		Me.Panel1.Controls.Add(Me.Label1)
		Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
		Me.Panel1.Location = New System.Drawing.Point(3, 17)
		Me.Panel1.Name = "Panel1"
		Me.Panel1.Size = New System.Drawing.Size(166, 61)
		Me.Panel1.TabIndex = 14
		'
		'dtpDate
		'
		Me.dtpDate.Checked = False
		Me.dtpDate.CustomFormat = "yyyy-MM-dd HH:mm"
		Me.dtpDate.Location = New System.Drawing.Point(7, 4)
		Me.dtpDate.Name = "dtpDate"
		Me.dtpDate.Size = New System.Drawing.Size(152, 21)
		Me.dtpDate.TabIndex = 15
		'
		'NumTextBox
		'
		Me.NumTextBox.Location = New System.Drawing.Point(37, 31)
		Me.NumTextBox.Name = "NumTextBox"
		Me.NumTextBox.Size = New System.Drawing.Size(126, 21)
		Me.NumTextBox.TabIndex = 13
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(3, 37)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(29, 12)
		Me.Label1.TabIndex = 14
		Me.Label1.Text = "单号"
		'
		'Panel3
		'
		Me.Panel3.Controls.Add(Me.cboKind)
		Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
		Me.Panel3.Location = New System.Drawing.Point(3, 17)
		Me.Panel3.Name = "Panel3"
		Me.Panel3.Size = New System.Drawing.Size(172, 28)
		Me.Panel3.TabIndex = 16
		'
		'btnExcel
		'
		Me.btnExcel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnExcel.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnExcel.Location = New System.Drawing.Point(603, 22)
		Me.btnExcel.Name = "btnExcel"
		Me.btnExcel.Size = New System.Drawing.Size(82, 30)
		Me.btnExcel.TabIndex = 60
		Me.btnExcel.Text = "导出(&D)"
		'
		'btnPrint
		'
		Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnPrint.Location = New System.Drawing.Point(502, 22)
		Me.btnPrint.Name = "btnPrint"
		Me.btnPrint.Size = New System.Drawing.Size(82, 30)
		Me.btnPrint.TabIndex = 57
		Me.btnPrint.Tag = ""
		Me.btnPrint.Text = "打印(&P)"
		Me.ToolTip1.SetToolTip(Me.btnPrint, "出厂质检打印")
		Me.btnPrint.Visible = False
		'
		'GroupBox2
		'
		Me.GroupBox2.Controls.Add(Me.dgwSet)
		Me.GroupBox2.Controls.Add(Me.GroupBox4)
		Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
		Me.GroupBox2.Location = New System.Drawing.Point(178, 0)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Size = New System.Drawing.Size(838, 558)
		Me.GroupBox2.TabIndex = 14
		Me.GroupBox2.TabStop = False
		Me.GroupBox2.Text = " "
		'
		'dgwSet
		'
		Me.dgwSet.ContextMenuStrip = Me.cmnDelete
		Me.dgwSet.Dock = System.Windows.Forms.DockStyle.Fill
		Me.dgwSet.Location = New System.Drawing.Point(3, 17)
		Me.dgwSet.Name = "dgwSet"
		Me.dgwSet.ReadOnly = True
		Me.dgwSet.RowTemplate.Height = 23
		Me.dgwSet.Size = New System.Drawing.Size(832, 471)
		Me.dgwSet.TabIndex = 0
		'
		'cmnDelete
		'
		Me.cmnDelete.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiDelete})
		Me.cmnDelete.Name = "cmnDelete"
		Me.cmnDelete.Size = New System.Drawing.Size(101, 26)
		'
		'tsmiDelete
		'
		Me.tsmiDelete.Name = "tsmiDelete"
		Me.tsmiDelete.Size = New System.Drawing.Size(100, 22)
		Me.tsmiDelete.Text = "删除"
		Me.tsmiDelete.Visible = False
		'
		'GroupBox4
		'
		Me.GroupBox4.Controls.Add(Me.btnClose)
		Me.GroupBox4.Controls.Add(Me.btnExcel)
		Me.GroupBox4.Controls.Add(Me.btnPrint)
		Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.GroupBox4.Location = New System.Drawing.Point(3, 488)
		Me.GroupBox4.Name = "GroupBox4"
		Me.GroupBox4.Size = New System.Drawing.Size(832, 67)
		Me.GroupBox4.TabIndex = 1
		Me.GroupBox4.TabStop = False
		'
		'btnClose
		'
		Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnClose.Location = New System.Drawing.Point(704, 22)
		Me.btnClose.Name = "btnClose"
		Me.btnClose.Size = New System.Drawing.Size(82, 30)
		Me.btnClose.TabIndex = 62
		Me.btnClose.Text = "关闭(&C)"
		'
		'frmNewCheckQCGather
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(1016, 558)
		Me.Controls.Add(Me.GroupBox2)
		Me.Controls.Add(Me.GroupBox1)
		Me.Name = "frmNewCheckQCGather"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "质检查询"
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox3.ResumeLayout(False)
		Me.Panel2.ResumeLayout(False)
		Me.Panel2.PerformLayout()
		Me.Panel1.ResumeLayout(False)
		Me.Panel1.PerformLayout()
		Me.Panel3.ResumeLayout(False)
		Me.GroupBox2.ResumeLayout(False)
		CType(Me.dgwSet, System.ComponentModel.ISupportInitialize).EndInit()
		Me.cmnDelete.ResumeLayout(False)
		Me.GroupBox4.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
    Friend WithEvents cboKind As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents NumTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents FnoListBox As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtFNo As System.Windows.Forms.TextBox
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboPBigKind As System.Windows.Forms.ComboBox
    Friend WithEvents cboPKind As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpend As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnExcel As System.Windows.Forms.Button
    Friend WithEvents dgwSet As System.Windows.Forms.DataGridView
    Friend WithEvents cmnDelete As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lstProcedure As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents rdbOutput As System.Windows.Forms.RadioButton
    Friend WithEvents rdbProcess As System.Windows.Forms.RadioButton
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
End Class
