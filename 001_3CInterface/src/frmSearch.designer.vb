<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSearch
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSearch))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chkPreView = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboCardKind = New System.Windows.Forms.ComboBox()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.chkAutoPrint = New System.Windows.Forms.CheckBox()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.btnProduct = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.dgwList = New System.Windows.Forms.DataGridView()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.dtpStart = New System.Windows.Forms.DateTimePicker()
        Me.radOne = New System.Windows.Forms.RadioButton()
        Me.radSomeDays = New System.Windows.Forms.RadioButton()
        Me.dtpOneDay = New System.Windows.Forms.DateTimePicker()
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rdbChenDu = New System.Windows.Forms.RadioButton()
        Me.rdbFuXin = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lstOrder = New System.Windows.Forms.ListBox()
        Me.ctmOrderList = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuRemove = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtOrderNo = New System.Windows.Forms.TextBox()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.cboDateKind = New System.Windows.Forms.ComboBox()
        Me.pdocDefCard = New System.Drawing.Printing.PrintDocument()
        Me.PrintPreTest = New System.Windows.Forms.PrintPreviewDialog()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.dgwList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.ctmOrderList.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.chkPreView)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.cboCardKind)
        Me.Panel1.Controls.Add(Me.btnPrint)
        Me.Panel1.Controls.Add(Me.chkAutoPrint)
        Me.Panel1.Controls.Add(Me.btnExport)
        Me.Panel1.Controls.Add(Me.btnProduct)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 508)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1028, 79)
        Me.Panel1.TabIndex = 0
        '
        'chkPreView
        '
        Me.chkPreView.AutoSize = True
        Me.chkPreView.Location = New System.Drawing.Point(430, 43)
        Me.chkPreView.Name = "chkPreView"
        Me.chkPreView.Size = New System.Drawing.Size(84, 16)
        Me.chkPreView.TabIndex = 7
        Me.chkPreView.Text = "打印前预览"
        Me.chkPreView.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(171, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(101, 12)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "制卡使用的格式："
        '
        'cboCardKind
        '
        Me.cboCardKind.FormattingEnabled = True
        Me.cboCardKind.Location = New System.Drawing.Point(278, 19)
        Me.cboCardKind.Name = "cboCardKind"
        Me.cboCardKind.Size = New System.Drawing.Size(132, 20)
        Me.cboCardKind.TabIndex = 5
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.Location = New System.Drawing.Point(917, 13)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(75, 30)
        Me.btnPrint.TabIndex = 4
        Me.btnPrint.Text = "打印(&P)"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'chkAutoPrint
        '
        Me.chkAutoPrint.AutoSize = True
        Me.chkAutoPrint.Location = New System.Drawing.Point(430, 21)
        Me.chkAutoPrint.Name = "chkAutoPrint"
        Me.chkAutoPrint.Size = New System.Drawing.Size(132, 16)
        Me.chkAutoPrint.TabIndex = 3
        Me.chkAutoPrint.Text = "导出完毕后自动打印"
        Me.chkAutoPrint.UseVisualStyleBackColor = True
        '
        'btnExport
        '
        Me.btnExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExport.Location = New System.Drawing.Point(784, 13)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(110, 30)
        Me.btnExport.TabIndex = 2
        Me.btnExport.Text = "导出到Excel(&E)"
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'btnProduct
        '
        Me.btnProduct.Location = New System.Drawing.Point(45, 13)
        Me.btnProduct.Name = "btnProduct"
        Me.btnProduct.Size = New System.Drawing.Size(85, 30)
        Me.btnProduct.TabIndex = 0
        Me.btnProduct.Text = "产品设置(&P)"
        Me.btnProduct.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Panel4)
        Me.Panel2.Controls.Add(Me.Panel3)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1028, 508)
        Me.Panel2.TabIndex = 1
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.dgwList)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(225, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(803, 508)
        Me.Panel4.TabIndex = 1
        '
        'dgwList
        '
        Me.dgwList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgwList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgwList.Location = New System.Drawing.Point(0, 0)
        Me.dgwList.Name = "dgwList"
        Me.dgwList.ReadOnly = True
        Me.dgwList.RowTemplate.Height = 23
        Me.dgwList.Size = New System.Drawing.Size(803, 508)
        Me.dgwList.TabIndex = 0
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.GroupBox3)
        Me.Panel3.Controls.Add(Me.GroupBox2)
        Me.Panel3.Controls.Add(Me.GroupBox1)
        Me.Panel3.Controls.Add(Me.btnSearch)
        Me.Panel3.Controls.Add(Me.cboDateKind)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(225, 508)
        Me.Panel3.TabIndex = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.dtpStart)
        Me.GroupBox3.Controls.Add(Me.radOne)
        Me.GroupBox3.Controls.Add(Me.radSomeDays)
        Me.GroupBox3.Controls.Add(Me.dtpOneDay)
        Me.GroupBox3.Controls.Add(Me.dtpEnd)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 29)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(200, 145)
        Me.GroupBox3.TabIndex = 11
        Me.GroupBox3.TabStop = False
        '
        'dtpStart
        '
        Me.dtpStart.CustomFormat = "yyyy年MM月dd日 00:00"
        Me.dtpStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStart.Location = New System.Drawing.Point(40, 85)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(154, 21)
        Me.dtpStart.TabIndex = 2
        '
        'radOne
        '
        Me.radOne.AutoSize = True
        Me.radOne.Location = New System.Drawing.Point(4, 16)
        Me.radOne.Name = "radOne"
        Me.radOne.Size = New System.Drawing.Size(71, 16)
        Me.radOne.TabIndex = 0
        Me.radOne.Text = "查询一天"
        Me.radOne.UseVisualStyleBackColor = True
        '
        'radSomeDays
        '
        Me.radSomeDays.AutoSize = True
        Me.radSomeDays.Location = New System.Drawing.Point(4, 63)
        Me.radSomeDays.Name = "radSomeDays"
        Me.radSomeDays.Size = New System.Drawing.Size(71, 16)
        Me.radSomeDays.TabIndex = 1
        Me.radSomeDays.Text = "一段时间"
        Me.radSomeDays.UseVisualStyleBackColor = True
        '
        'dtpOneDay
        '
        Me.dtpOneDay.CustomFormat = "yyyy年MM月dd日"
        Me.dtpOneDay.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpOneDay.Location = New System.Drawing.Point(40, 38)
        Me.dtpOneDay.Name = "dtpOneDay"
        Me.dtpOneDay.Size = New System.Drawing.Size(154, 21)
        Me.dtpOneDay.TabIndex = 2
        '
        'dtpEnd
        '
        Me.dtpEnd.CustomFormat = "yyyy年MM月dd日 23:59"
        Me.dtpEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEnd.Location = New System.Drawing.Point(40, 112)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.Size = New System.Drawing.Size(154, 21)
        Me.dtpEnd.TabIndex = 2
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rdbChenDu)
        Me.GroupBox2.Controls.Add(Me.rdbFuXin)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 176)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(200, 41)
        Me.GroupBox2.TabIndex = 10
        Me.GroupBox2.TabStop = False
        '
        'rdbChenDu
        '
        Me.rdbChenDu.AutoSize = True
        Me.rdbChenDu.Location = New System.Drawing.Point(104, 14)
        Me.rdbChenDu.Name = "rdbChenDu"
        Me.rdbChenDu.Size = New System.Drawing.Size(71, 16)
        Me.rdbChenDu.TabIndex = 9
        Me.rdbChenDu.Text = "登特密码"
        Me.rdbChenDu.UseVisualStyleBackColor = True
        '
        'rdbFuXin
        '
        Me.rdbFuXin.AutoSize = True
        Me.rdbFuXin.Checked = True
        Me.rdbFuXin.Location = New System.Drawing.Point(27, 14)
        Me.rdbFuXin.Name = "rdbFuXin"
        Me.rdbFuXin.Size = New System.Drawing.Size(71, 16)
        Me.rdbFuXin.TabIndex = 8
        Me.rdbFuXin.TabStop = True
        Me.rdbFuXin.Text = "复兴密码"
        Me.rdbFuXin.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lstOrder)
        Me.GroupBox1.Controls.Add(Me.txtOrderNo)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 283)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(200, 219)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "订单号查询"
        '
        'lstOrder
        '
        Me.lstOrder.ContextMenuStrip = Me.ctmOrderList
        Me.lstOrder.FormattingEnabled = True
        Me.lstOrder.ItemHeight = 12
        Me.lstOrder.Location = New System.Drawing.Point(36, 46)
        Me.lstOrder.Name = "lstOrder"
        Me.lstOrder.Size = New System.Drawing.Size(143, 160)
        Me.lstOrder.TabIndex = 7
        '
        'ctmOrderList
        '
        Me.ctmOrderList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRemove, Me.mnuClear})
        Me.ctmOrderList.Name = "ctmOrderList"
        Me.ctmOrderList.Size = New System.Drawing.Size(101, 48)
        '
        'mnuRemove
        '
        Me.mnuRemove.Name = "mnuRemove"
        Me.mnuRemove.Size = New System.Drawing.Size(152, 22)
        Me.mnuRemove.Text = "移除"
        '
        'mnuClear
        '
        Me.mnuClear.Name = "mnuClear"
        Me.mnuClear.Size = New System.Drawing.Size(152, 22)
        Me.mnuClear.Text = "清空"
        '
        'txtOrderNo
        '
        Me.txtOrderNo.Location = New System.Drawing.Point(36, 20)
        Me.txtOrderNo.Name = "txtOrderNo"
        Me.txtOrderNo.Size = New System.Drawing.Size(143, 21)
        Me.txtOrderNo.TabIndex = 6
        '
        'btnSearch
        '
        Me.btnSearch.Location = New System.Drawing.Point(75, 226)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(75, 30)
        Me.btnSearch.TabIndex = 4
        Me.btnSearch.Text = "查询(&C)"
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'cboDateKind
        '
        Me.cboDateKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDateKind.FormattingEnabled = True
        Me.cboDateKind.Items.AddRange(New Object() {"收模时间", "预交货时间", "发货时间"})
        Me.cboDateKind.Location = New System.Drawing.Point(51, 9)
        Me.cboDateKind.Name = "cboDateKind"
        Me.cboDateKind.Size = New System.Drawing.Size(138, 20)
        Me.cboDateKind.TabIndex = 3
        '
        'pdocDefCard
        '
        '
        'PrintPreTest
        '
        Me.PrintPreTest.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreTest.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreTest.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreTest.Enabled = True
        Me.PrintPreTest.Icon = CType(resources.GetObject("PrintPreTest.Icon"), System.Drawing.Icon)
        Me.PrintPreTest.Name = "PrintPreTest"
        Me.PrintPreTest.Visible = False
        '
        'frmSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1028, 587)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSearch"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "3C认证查询       示例软件--www.samplesoft.example"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        CType(Me.dgwList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ctmOrderList.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents btnProduct As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents dgwList As System.Windows.Forms.DataGridView
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents cboDateKind As System.Windows.Forms.ComboBox
    Friend WithEvents dtpEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpOneDay As System.Windows.Forms.DateTimePicker
    Friend WithEvents radSomeDays As System.Windows.Forms.RadioButton
    Friend WithEvents radOne As System.Windows.Forms.RadioButton
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents chkAutoPrint As System.Windows.Forms.CheckBox
    Friend WithEvents pdocDefCard As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreTest As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboCardKind As System.Windows.Forms.ComboBox
    Friend WithEvents chkPreView As System.Windows.Forms.CheckBox
    Friend WithEvents txtOrderNo As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lstOrder As System.Windows.Forms.ListBox
    Friend WithEvents ctmOrderList As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuRemove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents rdbChenDu As System.Windows.Forms.RadioButton
    Friend WithEvents rdbFuXin As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
End Class
