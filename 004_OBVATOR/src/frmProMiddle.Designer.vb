<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProMiddle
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.pnlMInfo = New System.Windows.Forms.Panel
        Me.picMInfo = New System.Windows.Forms.PictureBox
        Me.leftTop = New System.Windows.Forms.Panel
        Me.txtComeDept = New System.Windows.Forms.TextBox
        Me.txtName = New System.Windows.Forms.TextBox
        Me.radCome = New System.Windows.Forms.RadioButton
        Me.txtMNo = New System.Windows.Forms.TextBox
        Me.radGet = New System.Windows.Forms.RadioButton
        Me.txtCoder = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtGetDept = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.dgvMList = New System.Windows.Forms.DataGridView
        Me.num = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.MID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.GroupBox1.SuspendLayout()
        Me.pnlMInfo.SuspendLayout()
        CType(Me.picMInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.leftTop.SuspendLayout()
        CType(Me.dgvMList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.pnlMInfo)
        Me.GroupBox1.Controls.Add(Me.leftTop)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(331, 545)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "交接扫描"
        '
        'pnlMInfo
        '
        Me.pnlMInfo.AutoScroll = True
        Me.pnlMInfo.BackColor = System.Drawing.Color.White
        Me.pnlMInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMInfo.Controls.Add(Me.picMInfo)
        Me.pnlMInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMInfo.Location = New System.Drawing.Point(3, 289)
        Me.pnlMInfo.Name = "pnlMInfo"
        Me.pnlMInfo.Size = New System.Drawing.Size(325, 253)
        Me.pnlMInfo.TabIndex = 7
        '
        'picMInfo
        '
        Me.picMInfo.BackColor = System.Drawing.Color.White
        Me.picMInfo.Location = New System.Drawing.Point(0, 0)
        Me.picMInfo.Name = "picMInfo"
        Me.picMInfo.Size = New System.Drawing.Size(321, 251)
        Me.picMInfo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picMInfo.TabIndex = 0
        Me.picMInfo.TabStop = False
        '
        'leftTop
        '
        Me.leftTop.Controls.Add(Me.txtComeDept)
        Me.leftTop.Controls.Add(Me.txtName)
        Me.leftTop.Controls.Add(Me.radCome)
        Me.leftTop.Controls.Add(Me.txtMNo)
        Me.leftTop.Controls.Add(Me.radGet)
        Me.leftTop.Controls.Add(Me.txtCoder)
        Me.leftTop.Controls.Add(Me.Label1)
        Me.leftTop.Controls.Add(Me.Label3)
        Me.leftTop.Controls.Add(Me.txtGetDept)
        Me.leftTop.Controls.Add(Me.Label2)
        Me.leftTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.leftTop.Location = New System.Drawing.Point(3, 17)
        Me.leftTop.Name = "leftTop"
        Me.leftTop.Size = New System.Drawing.Size(325, 272)
        Me.leftTop.TabIndex = 6
        '
        'txtComeDept
        '
        Me.txtComeDept.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtComeDept.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtComeDept.Font = New System.Drawing.Font("宋体", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtComeDept.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtComeDept.Location = New System.Drawing.Point(0, 3)
        Me.txtComeDept.Name = "txtComeDept"
        Me.txtComeDept.ReadOnly = True
        Me.txtComeDept.Size = New System.Drawing.Size(322, 47)
        Me.txtComeDept.TabIndex = 3
        Me.txtComeDept.TabStop = False
        Me.txtComeDept.Text = "来源部门"
        '
        'txtName
        '
        Me.txtName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtName.Location = New System.Drawing.Point(47, 186)
        Me.txtName.Name = "txtName"
        Me.txtName.ReadOnly = True
        Me.txtName.Size = New System.Drawing.Size(245, 21)
        Me.txtName.TabIndex = 5
        Me.txtName.TabStop = False
        '
        'radCome
        '
        Me.radCome.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.radCome.Font = New System.Drawing.Font("宋体", 42.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.radCome.Location = New System.Drawing.Point(2, 109)
        Me.radCome.Name = "radCome"
        Me.radCome.Size = New System.Drawing.Size(152, 64)
        Me.radCome.TabIndex = 0
        Me.radCome.Text = "交"
        Me.radCome.UseVisualStyleBackColor = False
        '
        'txtMNo
        '
        Me.txtMNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMNo.Location = New System.Drawing.Point(47, 244)
        Me.txtMNo.Name = "txtMNo"
        Me.txtMNo.Size = New System.Drawing.Size(245, 21)
        Me.txtMNo.TabIndex = 4
        '
        'radGet
        '
        Me.radGet.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.radGet.Font = New System.Drawing.Font("宋体", 42.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.radGet.Location = New System.Drawing.Point(160, 109)
        Me.radGet.Name = "radGet"
        Me.radGet.Size = New System.Drawing.Size(162, 64)
        Me.radGet.TabIndex = 1
        Me.radGet.Text = "接"
        Me.radGet.UseVisualStyleBackColor = False
        '
        'txtCoder
        '
        Me.txtCoder.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCoder.Location = New System.Drawing.Point(47, 215)
        Me.txtCoder.Name = "txtCoder"
        Me.txtCoder.Size = New System.Drawing.Size(245, 21)
        Me.txtCoder.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(19, 219)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 12)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "工号"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(19, 248)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "单号"
        '
        'txtGetDept
        '
        Me.txtGetDept.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtGetDept.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGetDept.Font = New System.Drawing.Font("宋体", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtGetDept.Location = New System.Drawing.Point(0, 56)
        Me.txtGetDept.Name = "txtGetDept"
        Me.txtGetDept.ReadOnly = True
        Me.txtGetDept.Size = New System.Drawing.Size(322, 47)
        Me.txtGetDept.TabIndex = 3
        Me.txtGetDept.TabStop = False
        Me.txtGetDept.Text = "当前部门"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(19, 190)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "姓名"
        '
        'dgvMList
        '
        Me.dgvMList.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvMList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.num, Me.MID, Me.Column2, Me.Column3, Me.Column7, Me.Column6, Me.Column4, Me.Column5})
        Me.dgvMList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvMList.Location = New System.Drawing.Point(331, 0)
        Me.dgvMList.Name = "dgvMList"
        Me.dgvMList.RowHeadersVisible = False
        Me.dgvMList.RowTemplate.Height = 23
        Me.dgvMList.Size = New System.Drawing.Size(689, 545)
        Me.dgvMList.TabIndex = 1
        Me.dgvMList.TabStop = False
        '
        'num
        '
        Me.num.FillWeight = 30.0!
        Me.num.HeaderText = "序号"
        Me.num.Name = "num"
        '
        'MID
        '
        Me.MID.DataPropertyName = "MID"
        Me.MID.HeaderText = "MID"
        Me.MID.Name = "MID"
        Me.MID.Visible = False
        '
        'Column2
        '
        Me.Column2.DataPropertyName = "FactureNo"
        Me.Column2.FillWeight = 90.90353!
        Me.Column2.HeaderText = "订单号"
        Me.Column2.Name = "Column2"
        '
        'Column3
        '
        Me.Column3.DataPropertyName = "AcceptDate"
        Me.Column3.FillWeight = 90.90353!
        Me.Column3.HeaderText = "收模时间"
        Me.Column3.Name = "Column3"
        '
        'Column7
        '
        Me.Column7.DataPropertyName = "ComeName"
        Me.Column7.FillWeight = 60.0!
        Me.Column7.HeaderText = "送货人"
        Me.Column7.Name = "Column7"
        '
        'Column6
        '
        Me.Column6.DataPropertyName = "ComeDept"
        Me.Column6.FillWeight = 90.90353!
        Me.Column6.HeaderText = "来源部门"
        Me.Column6.Name = "Column6"
        '
        'Column4
        '
        Me.Column4.DataPropertyName = "FDate"
        Me.Column4.FillWeight = 90.90353!
        Me.Column4.HeaderText = "上部门完成时间"
        Me.Column4.Name = "Column4"
        '
        'Column5
        '
        Me.Column5.DataPropertyName = "PlanDate"
        Me.Column5.FillWeight = 90.90353!
        Me.Column5.HeaderText = "计划出货时间"
        Me.Column5.Name = "Column5"
        '
        'frmProMiddle
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1020, 545)
        Me.Controls.Add(Me.dgvMList)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmProMiddle"
        Me.Text = "部门交接"
        Me.GroupBox1.ResumeLayout(False)
        Me.pnlMInfo.ResumeLayout(False)
        Me.pnlMInfo.PerformLayout()
        CType(Me.picMInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.leftTop.ResumeLayout(False)
        Me.leftTop.PerformLayout()
        CType(Me.dgvMList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents dgvMList As System.Windows.Forms.DataGridView
    Friend WithEvents radGet As System.Windows.Forms.RadioButton
    Friend WithEvents radCome As System.Windows.Forms.RadioButton
    Friend WithEvents txtComeDept As System.Windows.Forms.TextBox
    Friend WithEvents txtGetDept As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtMNo As System.Windows.Forms.TextBox
    Friend WithEvents txtCoder As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents leftTop As System.Windows.Forms.Panel
    Friend WithEvents pnlMInfo As System.Windows.Forms.Panel
    Friend WithEvents picMInfo As System.Windows.Forms.PictureBox
    Friend WithEvents num As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
