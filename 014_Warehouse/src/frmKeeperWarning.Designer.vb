<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKeeperWarning
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Dgv_Result As System.Windows.Forms.DataGridView
    Friend WithEvents RbtHasNoPlan As System.Windows.Forms.RadioButton
    Friend WithEvents RbtUnKeeper As System.Windows.Forms.RadioButton
    Friend WithEvents RbtNeedKeeper As System.Windows.Forms.RadioButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.RbtHasNoPlan = New System.Windows.Forms.RadioButton
        Me.RbtUnKeeper = New System.Windows.Forms.RadioButton
        Me.RbtNeedKeeper = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Dgv_Result = New System.Windows.Forms.DataGridView
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.Dgv_Result, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'GroupBox1
        Me.GroupBox1.Controls.Add(Me.RbtHasNoPlan)
        Me.GroupBox1.Controls.Add(Me.RbtUnKeeper)
        Me.GroupBox1.Controls.Add(Me.RbtNeedKeeper)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(930, 56)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "分类"
        'RbtHasNoPlan
        Me.RbtHasNoPlan.AutoSize = True
        Me.RbtHasNoPlan.Location = New System.Drawing.Point(334, 24)
        Me.RbtHasNoPlan.Name = "RbtHasNoPlan"
        Me.RbtHasNoPlan.Size = New System.Drawing.Size(131, 16)
        Me.RbtHasNoPlan.TabIndex = 2
        Me.RbtHasNoPlan.Text = "没有保养计划的设备"
        Me.RbtHasNoPlan.UseVisualStyleBackColor = True
        'RbtUnKeeper
        Me.RbtUnKeeper.AutoSize = True
        Me.RbtUnKeeper.Location = New System.Drawing.Point(183, 24)
        Me.RbtUnKeeper.Name = "RbtUnKeeper"
        Me.RbtUnKeeper.Size = New System.Drawing.Size(119, 16)
        Me.RbtUnKeeper.TabIndex = 1
        Me.RbtUnKeeper.Text = "到期未保养的设备"
        Me.RbtUnKeeper.UseVisualStyleBackColor = True
        'RbtNeedKeeper
        Me.RbtNeedKeeper.AutoSize = True
        Me.RbtNeedKeeper.Location = New System.Drawing.Point(20, 24)
        Me.RbtNeedKeeper.Name = "RbtNeedKeeper"
        Me.RbtNeedKeeper.Size = New System.Drawing.Size(131, 16)
        Me.RbtNeedKeeper.TabIndex = 0
        Me.RbtNeedKeeper.TabStop = True
        Me.RbtNeedKeeper.Text = "近期需要保养的设备"
        Me.RbtNeedKeeper.UseVisualStyleBackColor = True
        'GroupBox2
        Me.GroupBox2.Controls.Add(Me.Dgv_Result)
        Me.GroupBox2.Location = New System.Drawing.Point(4, 62)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(930, 499)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "详情"
        'Dgv_Result
        Me.Dgv_Result.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.Dgv_Result.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Dgv_Result.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Dgv_Result.Location = New System.Drawing.Point(3, 17)
        Me.Dgv_Result.Name = "Dgv_Result"
        Me.Dgv_Result.ReadOnly = True
        Me.Dgv_Result.RowTemplate.Height = 23
        Me.Dgv_Result.Size = New System.Drawing.Size(924, 479)
        Me.Dgv_Result.TabIndex = 0
        'frmKeeperWarning
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(937, 569)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmKeeperWarning"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "保养提醒"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.Dgv_Result, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
