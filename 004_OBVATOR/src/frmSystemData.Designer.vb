<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSystemData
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
        Me.dgvContent = New System.Windows.Forms.DataGridView
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Kind = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Content = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Delete = New System.Windows.Forms.DataGridViewButtonColumn
        Me.groupBox1 = New System.Windows.Forms.GroupBox
        Me.lstDataKind = New System.Windows.Forms.ListBox
        CType(Me.dgvContent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.groupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvContent
        '
        Me.dgvContent.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvContent.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvContent.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ID, Me.Kind, Me.Content, Me.Delete})
        Me.dgvContent.Location = New System.Drawing.Point(200, 0)
        Me.dgvContent.Name = "dgvContent"
        Me.dgvContent.RowTemplate.Height = 23
        Me.dgvContent.Size = New System.Drawing.Size(532, 378)
        Me.dgvContent.TabIndex = 2
        '
        'ID
        '
        Me.ID.HeaderText = "ID"
        Me.ID.Name = "ID"
        Me.ID.Visible = False
        '
        'Kind
        '
        Me.Kind.FillWeight = 80.0!
        Me.Kind.HeaderText = "数据类别"
        Me.Kind.Name = "Kind"
        Me.Kind.ReadOnly = True
        '
        'Content
        '
        Me.Content.HeaderText = "数据内容"
        Me.Content.Name = "Content"
        '
        'Delete
        '
        Me.Delete.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Delete.FillWeight = 60.0!
        Me.Delete.HeaderText = "删除"
        Me.Delete.Name = "Delete"
        Me.Delete.Width = 80
        '
        'groupBox1
        '
        Me.groupBox1.Controls.Add(Me.lstDataKind)
        Me.groupBox1.Dock = System.Windows.Forms.DockStyle.Left
        Me.groupBox1.Location = New System.Drawing.Point(0, 0)
        Me.groupBox1.Name = "groupBox1"
        Me.groupBox1.Size = New System.Drawing.Size(200, 378)
        Me.groupBox1.TabIndex = 3
        Me.groupBox1.TabStop = False
        Me.groupBox1.Text = "数据类别"
        '
        'lstDataKind
        '
        Me.lstDataKind.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstDataKind.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstDataKind.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lstDataKind.FormattingEnabled = True
        Me.lstDataKind.ItemHeight = 19
        Me.lstDataKind.Items.AddRange(New Object() {"活跃等级", "客户类型", "代理单位"})
        Me.lstDataKind.Location = New System.Drawing.Point(3, 17)
        Me.lstDataKind.Name = "lstDataKind"
        Me.lstDataKind.Size = New System.Drawing.Size(194, 358)
        Me.lstDataKind.TabIndex = 0
        '
        'frmSystemData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(732, 378)
        Me.Controls.Add(Me.groupBox1)
        Me.Controls.Add(Me.dgvContent)
        Me.Name = "frmSystemData"
        Me.Text = "数据字典"
        CType(Me.dgvContent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.groupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents dgvContent As System.Windows.Forms.DataGridView
    Private WithEvents groupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lstDataKind As System.Windows.Forms.ListBox
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Kind As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Content As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Delete As System.Windows.Forms.DataGridViewButtonColumn
End Class
