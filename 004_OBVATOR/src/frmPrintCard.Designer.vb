<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrintCard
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
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.cboDateKind = New System.Windows.Forms.ComboBox
        Me.dtpStart = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker
        Me.cmdSearch = New System.Windows.Forms.Button
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboCardKind = New System.Windows.Forms.ComboBox
        Me.chkPreView = New System.Windows.Forms.CheckBox
        Me.btnPrint = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.dgvList = New System.Windows.Forms.DataGridView
        Me.pdocDefCard = New System.Drawing.Printing.PrintDocument
        Me.PrintPreTest = New System.Windows.Forms.PrintPreviewDialog
        Me.pnlTop.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        CType(Me.dgvList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.cboDateKind)
        Me.pnlTop.Controls.Add(Me.dtpStart)
        Me.pnlTop.Controls.Add(Me.Label1)
        Me.pnlTop.Controls.Add(Me.dtpEnd)
        Me.pnlTop.Controls.Add(Me.cmdSearch)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(760, 38)
        '
        'cboDateKind
        '
        Me.cboDateKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDateKind.Items.AddRange(New Object() {"接单日期", "交货日期", "发货日期"})
        Me.cboDateKind.Location = New System.Drawing.Point(12, 8)
        Me.cboDateKind.Size = New System.Drawing.Size(80, 20)
        '
        'dtpStart
        '
        Me.dtpStart.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpStart.Location = New System.Drawing.Point(100, 8)
        Me.dtpStart.Size = New System.Drawing.Size(110, 21)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(216, 12)
        Me.Label1.Text = "至"
        '
        'dtpEnd
        '
        Me.dtpEnd.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpEnd.Location = New System.Drawing.Point(236, 8)
        Me.dtpEnd.Size = New System.Drawing.Size(110, 21)
        '
        'cmdSearch
        '
        Me.cmdSearch.Location = New System.Drawing.Point(360, 5)
        Me.cmdSearch.Size = New System.Drawing.Size(75, 27)
        Me.cmdSearch.Text = "查询(&Q)"
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.Label2)
        Me.pnlBottom.Controls.Add(Me.cboCardKind)
        Me.pnlBottom.Controls.Add(Me.chkPreView)
        Me.pnlBottom.Controls.Add(Me.btnPrint)
        Me.pnlBottom.Controls.Add(Me.cmdClose)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(760, 40)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 14)
        Me.Label2.Text = "卡片格式"
        '
        'cboCardKind
        '
        Me.cboCardKind.Location = New System.Drawing.Point(70, 10)
        Me.cboCardKind.Size = New System.Drawing.Size(132, 20)
        '
        'chkPreView
        '
        Me.chkPreView.AutoSize = True
        Me.chkPreView.Location = New System.Drawing.Point(216, 12)
        Me.chkPreView.Text = "打印前预览"
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(500, 6)
        Me.btnPrint.Size = New System.Drawing.Size(75, 27)
        Me.btnPrint.Text = "打印(&P)"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(585, 6)
        Me.cmdClose.Size = New System.Drawing.Size(75, 27)
        Me.cmdClose.Text = "关闭(&C)"
        '
        'dgvList
        '
        Me.dgvList.AllowUserToAddRows = False
        Me.dgvList.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvList.Name = "dgvList"
        Me.dgvList.RowHeadersVisible = False
        '
        'PrintPreTest
        '
        Me.PrintPreTest.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreTest.Document = Me.pdocDefCard
        Me.PrintPreTest.Name = "PrintPreTest"
        Me.PrintPreTest.Visible = False
        '
        'frmPrintCard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(760, 400)
        Me.Controls.Add(Me.dgvList)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.pnlBottom)
        Me.Name = "frmPrintCard"
        Me.Text = "卡片打印"
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlBottom.PerformLayout()
        CType(Me.dgvList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents cboDateKind As System.Windows.Forms.ComboBox
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dtpEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboCardKind As System.Windows.Forms.ComboBox
    Friend WithEvents chkPreView As System.Windows.Forms.CheckBox
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents dgvList As System.Windows.Forms.DataGridView
    Friend WithEvents pdocDefCard As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreTest As System.Windows.Forms.PrintPreviewDialog
End Class
