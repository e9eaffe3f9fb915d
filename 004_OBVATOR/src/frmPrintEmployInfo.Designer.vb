<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrintEmployInfo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrintEmployInfo))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.tvList = New System.Windows.Forms.TreeView
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnPreView = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.lbDept = New System.Windows.Forms.Label
        Me.picView = New System.Windows.Forms.PictureBox
        Me.pnlA4 = New System.Windows.Forms.Panel
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.nudV = New System.Windows.Forms.NumericUpDown
        Me.nudH = New System.Windows.Forms.NumericUpDown
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.nudCell = New System.Windows.Forms.NumericUpDown
        Me.radPrintM = New System.Windows.Forms.RadioButton
        Me.radA4 = New System.Windows.Forms.RadioButton
        Me.Label8 = New System.Windows.Forms.Label
        Me.cboBarCode = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.nudHeight = New System.Windows.Forms.NumericUpDown
        Me.Label5 = New System.Windows.Forms.Label
        Me.nudWidth = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkName = New System.Windows.Forms.CheckBox
        Me.chkDept = New System.Windows.Forms.CheckBox
        Me.pdocA4 = New System.Drawing.Printing.PrintDocument
        Me.prdview = New System.Windows.Forms.PrintPreviewDialog
        Me.pdocMachine = New System.Drawing.Printing.PrintDocument
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.picView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlA4.SuspendLayout()
        CType(Me.nudV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudCell, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Window
        Me.GroupBox1.Controls.Add(Me.tvList)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(210, 528)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "员工列表"
        '
        'tvList
        '
        Me.tvList.CheckBoxes = True
        Me.tvList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvList.ItemHeight = 20
        Me.tvList.Location = New System.Drawing.Point(3, 17)
        Me.tvList.Name = "tvList"
        Me.tvList.Size = New System.Drawing.Size(204, 508)
        Me.tvList.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.SystemColors.Window
        Me.GroupBox2.Controls.Add(Me.btnClose)
        Me.GroupBox2.Controls.Add(Me.btnPreView)
        Me.GroupBox2.Controls.Add(Me.GroupBox3)
        Me.GroupBox2.Controls.Add(Me.pnlA4)
        Me.GroupBox2.Controls.Add(Me.radPrintM)
        Me.GroupBox2.Controls.Add(Me.radA4)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.cboBarCode)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.nudHeight)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.nudWidth)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.chkName)
        Me.GroupBox2.Controls.Add(Me.chkDept)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(210, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(471, 528)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "打印设置"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(373, 483)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 30)
        Me.btnClose.TabIndex = 15
        Me.btnClose.Text = "关闭(&C)"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnPreView
        '
        Me.btnPreView.Location = New System.Drawing.Point(373, 421)
        Me.btnPreView.Name = "btnPreView"
        Me.btnPreView.Size = New System.Drawing.Size(75, 30)
        Me.btnPreView.TabIndex = 14
        Me.btnPreView.Text = "预览(&R)"
        Me.btnPreView.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lbDept)
        Me.GroupBox3.Controls.Add(Me.picView)
        Me.GroupBox3.Location = New System.Drawing.Point(23, 212)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(320, 310)
        Me.GroupBox3.TabIndex = 13
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "卡片预览"
        '
        'lbDept
        '
        Me.lbDept.AutoSize = True
        Me.lbDept.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lbDept.Location = New System.Drawing.Point(24, 104)
        Me.lbDept.Name = "lbDept"
        Me.lbDept.Size = New System.Drawing.Size(49, 14)
        Me.lbDept.TabIndex = 1
        Me.lbDept.Text = "lbDept"
        '
        'picView
        '
        Me.picView.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picView.Location = New System.Drawing.Point(26, 20)
        Me.picView.Name = "picView"
        Me.picView.Size = New System.Drawing.Size(179, 81)
        Me.picView.TabIndex = 0
        Me.picView.TabStop = False
        '
        'pnlA4
        '
        Me.pnlA4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlA4.Controls.Add(Me.Label14)
        Me.pnlA4.Controls.Add(Me.Label12)
        Me.pnlA4.Controls.Add(Me.Label13)
        Me.pnlA4.Controls.Add(Me.nudV)
        Me.pnlA4.Controls.Add(Me.nudH)
        Me.pnlA4.Controls.Add(Me.Label11)
        Me.pnlA4.Controls.Add(Me.Label9)
        Me.pnlA4.Controls.Add(Me.Label10)
        Me.pnlA4.Controls.Add(Me.nudCell)
        Me.pnlA4.Location = New System.Drawing.Point(192, 127)
        Me.pnlA4.Name = "pnlA4"
        Me.pnlA4.Size = New System.Drawing.Size(273, 56)
        Me.pnlA4.TabIndex = 12
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(12, 7)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(41, 12)
        Me.Label14.TabIndex = 11
        Me.Label14.Text = "每页分"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(250, 34)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(17, 12)
        Me.Label12.TabIndex = 9
        Me.Label12.Text = "mm"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(105, 34)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(17, 12)
        Me.Label13.TabIndex = 10
        Me.Label13.Text = "mm"
        '
        'nudV
        '
        Me.nudV.Location = New System.Drawing.Point(198, 32)
        Me.nudV.Name = "nudV"
        Me.nudV.Size = New System.Drawing.Size(46, 21)
        Me.nudV.TabIndex = 7
        Me.nudV.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'nudH
        '
        Me.nudH.Location = New System.Drawing.Point(59, 32)
        Me.nudH.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.nudH.Name = "nudH"
        Me.nudH.Size = New System.Drawing.Size(46, 21)
        Me.nudH.TabIndex = 8
        Me.nudH.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(139, 34)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(53, 12)
        Me.Label11.TabIndex = 3
        Me.Label11.Text = "垂直间隔"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(3, 34)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(53, 12)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "水平间隔"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(113, 7)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(17, 12)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "列"
        '
        'nudCell
        '
        Me.nudCell.Location = New System.Drawing.Point(59, 5)
        Me.nudCell.Maximum = New Decimal(New Integer() {9, 0, 0, 0})
        Me.nudCell.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudCell.Name = "nudCell"
        Me.nudCell.Size = New System.Drawing.Size(48, 21)
        Me.nudCell.TabIndex = 0
        Me.nudCell.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'radPrintM
        '
        Me.radPrintM.AutoSize = True
        Me.radPrintM.Checked = True
        Me.radPrintM.Location = New System.Drawing.Point(92, 132)
        Me.radPrintM.Name = "radPrintM"
        Me.radPrintM.Size = New System.Drawing.Size(83, 16)
        Me.radPrintM.TabIndex = 11
        Me.radPrintM.TabStop = True
        Me.radPrintM.Text = "使用条码机"
        Me.radPrintM.UseVisualStyleBackColor = True
        '
        'radA4
        '
        Me.radA4.AutoSize = True
        Me.radA4.Location = New System.Drawing.Point(92, 158)
        Me.radA4.Name = "radA4"
        Me.radA4.Size = New System.Drawing.Size(83, 16)
        Me.radA4.TabIndex = 10
        Me.radA4.Text = "使用A4纸张"
        Me.radA4.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(21, 134)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(59, 12)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "打印方式:"
        '
        'cboBarCode
        '
        Me.cboBarCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBarCode.FormattingEnabled = True
        Me.cboBarCode.Items.AddRange(New Object() {"UPC-A", "UPC-E", "UPC 2 Digit Ext.", "UPC 5 Digit Ext.", "EAN-13", "JAN-13", "EAN-8", "ITF-14", "Interleaved 2 of 5", "Standard 2 of 5", "Codabar", "PostNet", "Bookland/ISBN", "Code 11", "Code 39", "Code 39 Extended", "Code 93", "Code 128", "Code 128-A", "Code 128-B", "Code 128-C", "LOGMARS", "MSI", "Telepen", "FIM"})
        Me.cboBarCode.Location = New System.Drawing.Point(96, 98)
        Me.cboBarCode.Name = "cboBarCode"
        Me.cboBarCode.Size = New System.Drawing.Size(118, 20)
        Me.cboBarCode.TabIndex = 8
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(33, 101)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 12)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "条形码:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(320, 67)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(17, 12)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "mm"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(181, 67)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(17, 12)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "mm"
        '
        'nudHeight
        '
        Me.nudHeight.Location = New System.Drawing.Point(268, 65)
        Me.nudHeight.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudHeight.Name = "nudHeight"
        Me.nudHeight.Size = New System.Drawing.Size(46, 21)
        Me.nudHeight.TabIndex = 5
        Me.nudHeight.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(233, 67)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 12)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "高度"
        '
        'nudWidth
        '
        Me.nudWidth.Location = New System.Drawing.Point(129, 65)
        Me.nudWidth.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.nudWidth.Minimum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.nudWidth.Name = "nudWidth"
        Me.nudWidth.Size = New System.Drawing.Size(46, 21)
        Me.nudWidth.TabIndex = 5
        Me.nudWidth.Value = New Decimal(New Integer() {40, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(94, 67)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "宽度"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(21, 67)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 12)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "打印区域:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(21, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 12)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "打印内容:"
        '
        'chkName
        '
        Me.chkName.AutoSize = True
        Me.chkName.Checked = True
        Me.chkName.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkName.Location = New System.Drawing.Point(212, 34)
        Me.chkName.Name = "chkName"
        Me.chkName.Size = New System.Drawing.Size(72, 16)
        Me.chkName.TabIndex = 1
        Me.chkName.Text = "员工姓名"
        Me.chkName.UseVisualStyleBackColor = True
        '
        'chkDept
        '
        Me.chkDept.AutoSize = True
        Me.chkDept.Checked = True
        Me.chkDept.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDept.Location = New System.Drawing.Point(96, 34)
        Me.chkDept.Name = "chkDept"
        Me.chkDept.Size = New System.Drawing.Size(96, 16)
        Me.chkDept.TabIndex = 0
        Me.chkDept.Text = "员工所属部门"
        Me.chkDept.UseVisualStyleBackColor = True
        '
        'prdview
        '
        Me.prdview.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.prdview.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.prdview.ClientSize = New System.Drawing.Size(400, 300)
        Me.prdview.Enabled = True
        Me.prdview.Icon = CType(resources.GetObject("prdview.Icon"), System.Drawing.Icon)
        Me.prdview.Name = "prdview"
        Me.prdview.Visible = False
        '
        'frmPrintEmployInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(681, 528)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmPrintEmployInfo"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "员工卡片"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.picView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlA4.ResumeLayout(False)
        Me.pnlA4.PerformLayout()
        CType(Me.nudV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudCell, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudWidth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents tvList As System.Windows.Forms.TreeView
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents picView As System.Windows.Forms.PictureBox
    Friend WithEvents pnlA4 As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents nudCell As System.Windows.Forms.NumericUpDown
    Friend WithEvents radPrintM As System.Windows.Forms.RadioButton
    Friend WithEvents radA4 As System.Windows.Forms.RadioButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cboBarCode As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents nudHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents nudWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkName As System.Windows.Forms.CheckBox
    Friend WithEvents chkDept As System.Windows.Forms.CheckBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents nudV As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudH As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lbDept As System.Windows.Forms.Label
    Friend WithEvents btnPreView As System.Windows.Forms.Button
    Friend WithEvents pdocA4 As System.Drawing.Printing.PrintDocument
    Friend WithEvents prdview As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents pdocMachine As System.Drawing.Printing.PrintDocument
End Class
