<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddSaler
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso Not components Is Nothing Then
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.dtvDetail = New System.Windows.Forms.DataGridView()
        Me.部门 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.状态 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.txtOthername = New System.Windows.Forms.TextBox()
        Me.txtDept = New System.Windows.Forms.TextBox()
        Me.txtTel = New System.Windows.Forms.TextBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dtvDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.dtvDetail)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(348, 431)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "部门列表"
        '
        'dtvDetail
        '
        Me.dtvDetail.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dtvDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtvDetail.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.部门, Me.状态})
        Me.dtvDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtvDetail.Location = New System.Drawing.Point(3, 17)
        Me.dtvDetail.Name = "dtvDetail"
        Me.dtvDetail.RowTemplate.Height = 23
        Me.dtvDetail.Size = New System.Drawing.Size(342, 411)
        Me.dtvDetail.TabIndex = 0
        '
        '部门
        '
        Me.部门.HeaderText = "部门名称"
        Me.部门.Name = "部门"
        Me.部门.ReadOnly = True
        '
        '状态
        '
        Me.状态.HeaderText = "状态"
        Me.状态.Name = "状态"
        Me.状态.ReadOnly = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(368, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "工号"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(368, 77)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "姓名"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(368, 133)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "部门"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(368, 189)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 12)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "手机"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(385, 233)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(240, 35)
        Me.btnSave.TabIndex = 2
        Me.btnSave.Text = "保存(&S)"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Red
        Me.Label5.Location = New System.Drawing.Point(368, 274)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(257, 142)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "提示：                    1，选择非业务部门，点击保存后会变为业务部门。     2，输入不存在的部门，会创建新的业务部门。           3，工号可以不输入，系" & _
            "统会自动为您创建一个工号。"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(403, 17)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(222, 21)
        Me.txtName.TabIndex = 4
        '
        'txtOthername
        '
        Me.txtOthername.Location = New System.Drawing.Point(403, 73)
        Me.txtOthername.Name = "txtOthername"
        Me.txtOthername.Size = New System.Drawing.Size(222, 21)
        Me.txtOthername.TabIndex = 4
        '
        'txtDept
        '
        Me.txtDept.Location = New System.Drawing.Point(403, 129)
        Me.txtDept.Name = "txtDept"
        Me.txtDept.Size = New System.Drawing.Size(222, 21)
        Me.txtDept.TabIndex = 4
        '
        'txtTel
        '
        Me.txtTel.Location = New System.Drawing.Point(403, 185)
        Me.txtTel.Name = "txtTel"
        Me.txtTel.Size = New System.Drawing.Size(222, 21)
        Me.txtTel.TabIndex = 4
        '
        'frmAddSaler
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(637, 431)
        Me.Controls.Add(Me.txtTel)
        Me.Controls.Add(Me.txtDept)
        Me.Controls.Add(Me.txtOthername)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox1)
        Me.MaximizeBox = False
        Me.Name = "frmAddSaler"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "添加业务员"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.dtvDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents dtvDetail As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtOthername As System.Windows.Forms.TextBox
    Friend WithEvents txtDept As System.Windows.Forms.TextBox
    Friend WithEvents txtTel As System.Windows.Forms.TextBox
    Friend WithEvents 部门 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 状态 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
