<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSearchIncomeQC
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.dtpStart = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtFactureNo = New System.Windows.Forms.TextBox
        Me.cmdSearch = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.dgvList = New System.Windows.Forms.DataGridView
        Me.grbDetail = New System.Windows.Forms.GroupBox
        Me.dgvDetail = New System.Windows.Forms.DataGridView
        Me.grbDetail.SuspendLayout()
        CType(Me.dgvList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 17)
        Me.Label1.Text = "质检日期"
        Me.Label1.Name = "Label1"
        '
        'dtpStart
        '
        Me.dtpStart.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpStart.Location = New System.Drawing.Point(70, 13)
        Me.dtpStart.Size = New System.Drawing.Size(100, 21)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(176, 17)
        Me.Label2.Text = "至"
        Me.Label2.Name = "Label2"
        '
        'dtpEnd
        '
        Me.dtpEnd.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpEnd.Location = New System.Drawing.Point(194, 13)
        Me.dtpEnd.Size = New System.Drawing.Size(100, 21)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(310, 17)
        Me.Label3.Text = "单号"
        Me.Label3.Name = "Label3"
        '
        'txtFactureNo
        '
        Me.txtFactureNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFactureNo.Location = New System.Drawing.Point(340, 13)
        Me.txtFactureNo.Size = New System.Drawing.Size(120, 21)
        Me.txtFactureNo.Name = "txtFactureNo"
        Me.txtFactureNo.TabIndex = 2
        '
        'cmdSearch
        '
        Me.cmdSearch.Location = New System.Drawing.Point(476, 9)
        Me.cmdSearch.Size = New System.Drawing.Size(80, 28)
        Me.cmdSearch.Text = "查询(&Q)"
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.TabIndex = 3
        Me.cmdSearch.UseVisualStyleBackColor = True
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(564, 9)
        Me.cmdClose.Size = New System.Drawing.Size(80, 28)
        Me.cmdClose.Text = "关闭(&C)"
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.TabIndex = 4
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'dgvList
        '
        Me.dgvList.AllowUserToAddRows = False
        Me.dgvList.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvList.Location = New System.Drawing.Point(12, 45)
        Me.dgvList.Size = New System.Drawing.Size(676, 250)
        Me.dgvList.ReadOnly = True
        Me.dgvList.RowHeadersVisible = False
        Me.dgvList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvList.Name = "dgvList"
        Me.dgvList.TabIndex = 5
        '
        'grbDetail
        '
        Me.grbDetail.Controls.Add(Me.dgvDetail)
        Me.grbDetail.Location = New System.Drawing.Point(12, 301)
        Me.grbDetail.Size = New System.Drawing.Size(676, 160)
        Me.grbDetail.TabStop = False
        Me.grbDetail.Text = "质检内容"
        Me.grbDetail.Name = "grbDetail"
        Me.grbDetail.TabIndex = 6
        '
        'dgvDetail
        '
        Me.dgvDetail.AllowUserToAddRows = False
        Me.dgvDetail.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvDetail.Location = New System.Drawing.Point(8, 18)
        Me.dgvDetail.Size = New System.Drawing.Size(660, 134)
        Me.dgvDetail.ReadOnly = True
        Me.dgvDetail.RowHeadersVisible = False
        Me.dgvDetail.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvDetail.Name = "dgvDetail"
        Me.dgvDetail.TabIndex = 0
        '
        'FrmSearchIncomeQC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(700, 470)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dtpStart)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.dtpEnd)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtFactureNo)
        Me.Controls.Add(Me.cmdSearch)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.dgvList)
        Me.Controls.Add(Me.grbDetail)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "FrmSearchIncomeQC"
        Me.Text = "入厂质检查询"
        Me.grbDetail.ResumeLayout(False)
        CType(Me.dgvList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbDetail.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtFactureNo As System.Windows.Forms.TextBox
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents dgvList As System.Windows.Forms.DataGridView
    Friend WithEvents grbDetail As System.Windows.Forms.GroupBox
    Friend WithEvents dgvDetail As System.Windows.Forms.DataGridView
End Class
