<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKinds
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.tvFirstKind = New System.Windows.Forms.TreeView
        Me.cmsDelete = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.dtsmiDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.txtFirstKind = New System.Windows.Forms.TextBox
        Me.dgvDetail = New System.Windows.Forms.DataGridView
        Me.lblUpdate = New System.Windows.Forms.Label
        Me.一级大类 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.产品大类 = New DataGridViewEx.DataGridViewComboEditBoxColumn
        Me.SendKindID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.GroupBox1.SuspendLayout()
        Me.cmsDelete.SuspendLayout()
        CType(Me.dgvDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.tvFirstKind)
        Me.GroupBox1.Controls.Add(Me.txtFirstKind)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 15)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(200, 241)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "一级大类"
        '
        'tvFirstKind
        '
        Me.tvFirstKind.ContextMenuStrip = Me.cmsDelete
        Me.tvFirstKind.LabelEdit = True
        Me.tvFirstKind.Location = New System.Drawing.Point(10, 50)
        Me.tvFirstKind.Name = "tvFirstKind"
        Me.tvFirstKind.Size = New System.Drawing.Size(179, 185)
        Me.tvFirstKind.TabIndex = 1
        '
        'cmsDelete
        '
        Me.cmsDelete.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.dtsmiDelete})
        Me.cmsDelete.Name = "cmsDelete"
        Me.cmsDelete.Size = New System.Drawing.Size(153, 48)
        '
        'dtsmiDelete
        '
        Me.dtsmiDelete.Name = "dtsmiDelete"
        Me.dtsmiDelete.Size = New System.Drawing.Size(112, 22)
        Me.dtsmiDelete.Text = "删除(&D)"
        '
        'txtFirstKind
        '
        Me.txtFirstKind.Location = New System.Drawing.Point(10, 20)
        Me.txtFirstKind.Name = "txtFirstKind"
        Me.txtFirstKind.Size = New System.Drawing.Size(179, 21)
        Me.txtFirstKind.TabIndex = 0
        '
        'dgvDetail
        '
        Me.dgvDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDetail.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.一级大类, Me.产品大类, Me.SendKindID})
        Me.dgvDetail.ContextMenuStrip = Me.cmsDelete
        Me.dgvDetail.Location = New System.Drawing.Point(228, 22)
        Me.dgvDetail.Name = "dgvDetail"
        Me.dgvDetail.RowTemplate.Height = 23
        Me.dgvDetail.Size = New System.Drawing.Size(306, 229)
        Me.dgvDetail.TabIndex = 2
        '
        'lblUpdate
        '
        Me.lblUpdate.AutoSize = True
        Me.lblUpdate.ForeColor = System.Drawing.Color.Blue
        Me.lblUpdate.Location = New System.Drawing.Point(405, 275)
        Me.lblUpdate.Name = "lblUpdate"
        Me.lblUpdate.Size = New System.Drawing.Size(113, 12)
        Me.lblUpdate.TabIndex = 3
        Me.lblUpdate.Text = "更新产品里的大类ID"
        Me.lblUpdate.Visible = False
        '
        '一级大类
        '
        Me.一级大类.HeaderText = "一级大类"
        Me.一级大类.Name = "一级大类"
        Me.一级大类.ReadOnly = True
        Me.一级大类.Width = 130
        '
        '产品大类
        '
        Me.产品大类.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.产品大类.HeaderText = "产品大类"
        Me.产品大类.Name = "产品大类"
        Me.产品大类.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.产品大类.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.产品大类.Width = 130
        '
        'SendKindID
        '
        Me.SendKindID.HeaderText = "SendKindID"
        Me.SendKindID.Name = "SendKindID"
        Me.SendKindID.Visible = False
        '
        'frmKinds
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(552, 304)
        Me.Controls.Add(Me.lblUpdate)
        Me.Controls.Add(Me.dgvDetail)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmKinds"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "产品大类"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.cmsDelete.ResumeLayout(False)
        CType(Me.dgvDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtFirstKind As System.Windows.Forms.TextBox
    Friend WithEvents dgvDetail As System.Windows.Forms.DataGridView
    Friend WithEvents tvFirstKind As System.Windows.Forms.TreeView
    Friend WithEvents cmsDelete As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents dtsmiDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblUpdate As System.Windows.Forms.Label
    Friend WithEvents 一级大类 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 产品大类 As DataGridViewEx.DataGridViewComboEditBoxColumn
    Friend WithEvents SendKindID As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
