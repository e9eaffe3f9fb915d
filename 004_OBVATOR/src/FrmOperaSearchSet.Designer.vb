<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOperaSearchSet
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
        Me.grbOperator = New System.Windows.Forms.GroupBox
        Me.tvOperator = New System.Windows.Forms.TreeView
        Me.grbKind = New System.Windows.Forms.GroupBox
        Me.lstKind = New System.Windows.Forms.ListBox
        Me.dgvResult = New System.Windows.Forms.DataGridView
        Me.操作员 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.产品大类 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.EID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.grbOperator.SuspendLayout()
        Me.grbKind.SuspendLayout()
        CType(Me.dgvResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grbOperator
        '
        Me.grbOperator.Controls.Add(Me.tvOperator)
        Me.grbOperator.Dock = System.Windows.Forms.DockStyle.Left
        Me.grbOperator.Location = New System.Drawing.Point(0, 0)
        Me.grbOperator.Name = "grbOperator"
        Me.grbOperator.Size = New System.Drawing.Size(200, 539)
        Me.grbOperator.TabIndex = 0
        Me.grbOperator.TabStop = False
        Me.grbOperator.Text = "操作员列表"
        '
        'tvOperator
        '
        Me.tvOperator.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tvOperator.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvOperator.Location = New System.Drawing.Point(3, 17)
        Me.tvOperator.Name = "tvOperator"
        Me.tvOperator.Size = New System.Drawing.Size(194, 519)
        Me.tvOperator.TabIndex = 0
        '
        'grbKind
        '
        Me.grbKind.Controls.Add(Me.lstKind)
        Me.grbKind.Controls.Add(Me.Panel1)
        Me.grbKind.Dock = System.Windows.Forms.DockStyle.Right
        Me.grbKind.Location = New System.Drawing.Point(620, 0)
        Me.grbKind.Name = "grbKind"
        Me.grbKind.Size = New System.Drawing.Size(182, 539)
        Me.grbKind.TabIndex = 1
        Me.grbKind.TabStop = False
        Me.grbKind.Text = "产品大类列表"
        '
        'lstKind
        '
        Me.lstKind.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstKind.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstKind.FormattingEnabled = True
        Me.lstKind.ItemHeight = 12
        Me.lstKind.Location = New System.Drawing.Point(3, 17)
        Me.lstKind.Name = "lstKind"
        Me.lstKind.Size = New System.Drawing.Size(176, 456)
        Me.lstKind.TabIndex = 0
        '
        'dgvResult
        '
        Me.dgvResult.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvResult.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvResult.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.操作员, Me.产品大类, Me.EID})
        Me.dgvResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvResult.Location = New System.Drawing.Point(200, 0)
        Me.dgvResult.Name = "dgvResult"
        Me.dgvResult.ReadOnly = True
        Me.dgvResult.RowTemplate.Height = 23
        Me.dgvResult.Size = New System.Drawing.Size(420, 539)
        Me.dgvResult.TabIndex = 2
        '
        '操作员
        '
        Me.操作员.HeaderText = "操作员"
        Me.操作员.Name = "操作员"
        Me.操作员.ReadOnly = True
        '
        '产品大类
        '
        Me.产品大类.HeaderText = "可查询产品大类"
        Me.产品大类.Name = "产品大类"
        Me.产品大类.ReadOnly = True
        '
        'EID
        '
        Me.EID.HeaderText = "EID"
        Me.EID.Name = "EID"
        Me.EID.ReadOnly = True
        Me.EID.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Panel1.Location = New System.Drawing.Point(3, 473)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(176, 63)
        Me.Panel1.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(7, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(166, 54)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "注意：此设置会影响到订单统计、产品设置、医院信息界面的产品"
        '
        'frmOperaSearchSet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(802, 539)
        Me.Controls.Add(Me.dgvResult)
        Me.Controls.Add(Me.grbKind)
        Me.Controls.Add(Me.grbOperator)
        Me.MaximizeBox = False
        Me.Name = "frmOperaSearchSet"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "产品查询限制"
        Me.grbOperator.ResumeLayout(False)
        Me.grbKind.ResumeLayout(False)
        CType(Me.dgvResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grbOperator As System.Windows.Forms.GroupBox
    Friend WithEvents grbKind As System.Windows.Forms.GroupBox
    Friend WithEvents dgvResult As System.Windows.Forms.DataGridView
    Friend WithEvents lstKind As System.Windows.Forms.ListBox
    Friend WithEvents tvOperator As System.Windows.Forms.TreeView
    Friend WithEvents 操作员 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 产品大类 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
