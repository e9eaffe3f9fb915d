<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPreOutinfo
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ctmMsg As System.Windows.Forms.ContextMenu
    Friend WithEvents dgv_Result As System.Windows.Forms.DataGridView
    Friend WithEvents ctmMsg1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnF5 As System.Windows.Forms.Button
    Friend WithEvents Delete As System.Windows.Forms.MenuItem

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ctmMsg = New System.Windows.Forms.ContextMenu
        Me.Delete = New System.Windows.Forms.MenuItem
        Me.dgv_Result = New System.Windows.Forms.DataGridView
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ctmMsg1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.btnF5 = New System.Windows.Forms.Button
        CType(Me.dgv_Result, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ctmMsg1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ctmMsg
        '
        Me.ctmMsg.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Delete})
        '
        'Delete
        '
        Me.Delete.Index = 0
        Me.Delete.Text = "删 除"
        '
        'dgv_Result
        '
        Me.dgv_Result.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgv_Result.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_Result.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5})
        Me.dgv_Result.ContextMenuStrip = Me.ctmMsg1
        Me.dgv_Result.Location = New System.Drawing.Point(8, 12)
        Me.dgv_Result.Name = "dgv_Result"
        Me.dgv_Result.ReadOnly = True
        Me.dgv_Result.RowHeadersVisible = False
        Me.dgv_Result.RowTemplate.Height = 23
        Me.dgv_Result.Size = New System.Drawing.Size(508, 329)
        Me.dgv_Result.TabIndex = 7
        '
        'Column1
        '
        Me.Column1.HeaderText = "编号"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Visible = False
        '
        'Column2
        '
        Me.Column2.HeaderText = "部门"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        '
        'Column3
        '
        Me.Column3.HeaderText = "申请人"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        '
        'Column4
        '
        Me.Column4.HeaderText = "预出库时间"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        '
        'Column5
        '
        Me.Column5.HeaderText = "操作人"
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        '
        'ctmMsg1
        '
        Me.ctmMsg1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDelete})
        Me.ctmMsg1.Name = "ctmMsg1"
        Me.ctmMsg1.ShowImageMargin = False
        Me.ctmMsg1.Size = New System.Drawing.Size(70, 26)
        '
        'mnuDelete
        '
        Me.mnuDelete.Name = "mnuDelete"
        Me.mnuDelete.Size = New System.Drawing.Size(69, 22)
        Me.mnuDelete.Text = "删除"
        '
        'btnF5
        '
        Me.btnF5.Location = New System.Drawing.Point(407, 347)
        Me.btnF5.Name = "btnF5"
        Me.btnF5.Size = New System.Drawing.Size(75, 23)
        Me.btnF5.TabIndex = 8
        Me.btnF5.Text = "刷新"
        Me.btnF5.UseVisualStyleBackColor = True
        '
        'frmPreOutinfo
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(525, 378)
        Me.Controls.Add(Me.btnF5)
        Me.Controls.Add(Me.dgv_Result)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmPreOutinfo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "预出库信息"
        CType(Me.dgv_Result, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ctmMsg1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    
End Class
