<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSendSelector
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
        Me.components = New System.ComponentModel.Container
        Me.dgvSelector = New System.Windows.Forms.DataGridView
        Me.btnConfirm = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.lblTips = New System.Windows.Forms.Label
        Me.btnAuto = New System.Windows.Forms.Button
        Me.chkAuto = New System.Windows.Forms.CheckBox
        Me.tmrAutoChoose = New System.Windows.Forms.Timer(Me.components)
        Me.SendNum = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CustomName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SendKind = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DeliveryNum = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.STime = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ETime = New System.Windows.Forms.DataGridViewTextBoxColumn
        CType(Me.dgvSelector, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvSelector
        '
        Me.dgvSelector.AllowUserToAddRows = False
        Me.dgvSelector.AllowUserToDeleteRows = False
        Me.dgvSelector.AllowUserToOrderColumns = True
        Me.dgvSelector.AllowUserToResizeRows = False
        Me.dgvSelector.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvSelector.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvSelector.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSelector.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.SendNum, Me.CustomName, Me.SendKind, Me.DeliveryNum, Me.STime, Me.ETime})
        Me.dgvSelector.Location = New System.Drawing.Point(12, 33)
        Me.dgvSelector.MultiSelect = False
        Me.dgvSelector.Name = "dgvSelector"
        Me.dgvSelector.ReadOnly = True
        Me.dgvSelector.RowTemplate.Height = 23
        Me.dgvSelector.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvSelector.Size = New System.Drawing.Size(737, 108)
        Me.dgvSelector.TabIndex = 0
        '
        'btnConfirm
        '
        Me.btnConfirm.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnConfirm.Location = New System.Drawing.Point(48, 150)
        Me.btnConfirm.Name = "btnConfirm"
        Me.btnConfirm.Size = New System.Drawing.Size(120, 23)
        Me.btnConfirm.TabIndex = 1
        Me.btnConfirm.Text = "确定(&O)"
        Me.btnConfirm.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(570, 150)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(120, 23)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "取消(&C)"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lblTips
        '
        Me.lblTips.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblTips.AutoSize = True
        Me.lblTips.ForeColor = System.Drawing.Color.Red
        Me.lblTips.Location = New System.Drawing.Point(185, 9)
        Me.lblTips.Name = "lblTips"
        Me.lblTips.Size = New System.Drawing.Size(353, 12)
        Me.lblTips.TabIndex = 3
        Me.lblTips.Text = "提示：该订单满足多个订单的发送对象，请选择要使用的发货单。"
        '
        'btnAuto
        '
        Me.btnAuto.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnAuto.Location = New System.Drawing.Point(204, 150)
        Me.btnAuto.Name = "btnAuto"
        Me.btnAuto.Size = New System.Drawing.Size(120, 23)
        Me.btnAuto.TabIndex = 4
        Me.btnAuto.Text = "自动选择(&A)"
        Me.btnAuto.UseVisualStyleBackColor = True
        '
        'chkAuto
        '
        Me.chkAuto.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.chkAuto.AutoSize = True
        Me.chkAuto.Location = New System.Drawing.Point(330, 154)
        Me.chkAuto.Name = "chkAuto"
        Me.chkAuto.Size = New System.Drawing.Size(162, 16)
        Me.chkAuto.TabIndex = 5
        Me.chkAuto.Text = "不提示，全部自动选择(&M)"
        Me.chkAuto.UseVisualStyleBackColor = True
        '
        'tmrAutoChoose
        '
        Me.tmrAutoChoose.Interval = 1000
        '
        'SendNum
        '
        Me.SendNum.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.SendNum.DataPropertyName = "SendNum"
        Me.SendNum.HeaderText = "发货单号"
        Me.SendNum.Name = "SendNum"
        Me.SendNum.ReadOnly = True
        '
        'CustomName
        '
        Me.CustomName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.CustomName.DataPropertyName = "CustomName"
        Me.CustomName.HeaderText = "发送至"
        Me.CustomName.Name = "CustomName"
        Me.CustomName.ReadOnly = True
        '
        'SendKind
        '
        Me.SendKind.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.SendKind.DataPropertyName = "SendKindString"
        Me.SendKind.HeaderText = "类别"
        Me.SendKind.Name = "SendKind"
        Me.SendKind.ReadOnly = True
        '
        'DeliveryNum
        '
        Me.DeliveryNum.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DeliveryNum.DataPropertyName = "DeliveryNum"
        Me.DeliveryNum.HeaderText = "快递单号"
        Me.DeliveryNum.Name = "DeliveryNum"
        Me.DeliveryNum.ReadOnly = True
        '
        'STime
        '
        Me.STime.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.STime.DataPropertyName = "STime"
        Me.STime.HeaderText = "装箱时间"
        Me.STime.Name = "STime"
        Me.STime.ReadOnly = True
        '
        'ETime
        '
        Me.ETime.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ETime.DataPropertyName = "ETime"
        Me.ETime.HeaderText = "发货时间"
        Me.ETime.Name = "ETime"
        Me.ETime.ReadOnly = True
        '
        'frmSendSelector
        '
        Me.AcceptButton = Me.btnConfirm
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(761, 182)
        Me.Controls.Add(Me.chkAuto)
        Me.Controls.Add(Me.btnAuto)
        Me.Controls.Add(Me.lblTips)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnConfirm)
        Me.Controls.Add(Me.dgvSelector)
        Me.Name = "frmSendSelector"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "选择"
        CType(Me.dgvSelector, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgvSelector As System.Windows.Forms.DataGridView
    Friend WithEvents btnConfirm As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblTips As System.Windows.Forms.Label
    Friend WithEvents btnAuto As System.Windows.Forms.Button
    Friend WithEvents chkAuto As System.Windows.Forms.CheckBox
    Friend WithEvents tmrAutoChoose As System.Windows.Forms.Timer
    Friend WithEvents SendNum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CustomName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SendKind As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DeliveryNum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents STime As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ETime As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
