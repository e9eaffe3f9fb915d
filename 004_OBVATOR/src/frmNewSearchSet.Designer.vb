Partial Class frmNewSearchSet
    Inherits System.Windows.Forms.Form

#Region " Windows 窗体设计器生成的代码 "

    'Form 重写 Dispose，以清理组件列表。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    'Windows 窗体设计器需要以下过程
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    Friend WithEvents butSaveSetting As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lsvOrderHeadInfo As System.Windows.Forms.ListView
    Friend WithEvents butDown_Order As System.Windows.Forms.Button
    Friend WithEvents butUp_Order As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents butDown_OrderExport As System.Windows.Forms.Button
    Friend WithEvents butUp_OrderExport As System.Windows.Forms.Button
    Friend WithEvents butSaveExportSettings As System.Windows.Forms.Button
    Friend WithEvents lsvOrderExportHeadInfo As System.Windows.Forms.ListView
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.butSaveSetting = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lsvOrderHeadInfo = New System.Windows.Forms.ListView
        Me.butDown_Order = New System.Windows.Forms.Button
        Me.butUp_Order = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.butSaveExportSettings = New System.Windows.Forms.Button
        Me.lsvOrderExportHeadInfo = New System.Windows.Forms.ListView
        Me.butDown_OrderExport = New System.Windows.Forms.Button
        Me.butUp_OrderExport = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'butSaveSetting
        '
        Me.butSaveSetting.Location = New System.Drawing.Point(88, 560)
        Me.butSaveSetting.Name = "butSaveSetting"
        Me.butSaveSetting.TabIndex = 12
        Me.butSaveSetting.Text = "保存"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lsvOrderHeadInfo)
        Me.GroupBox1.Controls.Add(Me.butDown_Order)
        Me.GroupBox1.Controls.Add(Me.butUp_Order)
        Me.GroupBox1.Controls.Add(Me.butSaveSetting)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(168, 592)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "查询设置"
        '
        'lsvOrderHeadInfo
        '
        Me.lsvOrderHeadInfo.CheckBoxes = True
        Me.lsvOrderHeadInfo.Location = New System.Drawing.Point(8, 16)
        Me.lsvOrderHeadInfo.Name = "lsvOrderHeadInfo"
        Me.lsvOrderHeadInfo.Size = New System.Drawing.Size(120, 536)
        Me.lsvOrderHeadInfo.TabIndex = 14
        Me.lsvOrderHeadInfo.View = System.Windows.Forms.View.List
        '
        'butDown_Order
        '
        Me.butDown_Order.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butDown_Order.Location = New System.Drawing.Point(136, 208)
        Me.butDown_Order.Name = "butDown_Order"
        Me.butDown_Order.Size = New System.Drawing.Size(23, 23)
        Me.butDown_Order.TabIndex = 13
        Me.butDown_Order.Text = "∨"
        '
        'butUp_Order
        '
        Me.butUp_Order.Location = New System.Drawing.Point(136, 176)
        Me.butUp_Order.Name = "butUp_Order"
        Me.butUp_Order.Size = New System.Drawing.Size(23, 23)
        Me.butUp_Order.TabIndex = 12
        Me.butUp_Order.Text = "∧"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.butSaveExportSettings)
        Me.GroupBox2.Controls.Add(Me.lsvOrderExportHeadInfo)
        Me.GroupBox2.Controls.Add(Me.butDown_OrderExport)
        Me.GroupBox2.Controls.Add(Me.butUp_OrderExport)
        Me.GroupBox2.Location = New System.Drawing.Point(216, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(168, 592)
        Me.GroupBox2.TabIndex = 14
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "导出设置"
        '
        'butSaveExportSettings
        '
        Me.butSaveExportSettings.Location = New System.Drawing.Point(88, 560)
        Me.butSaveExportSettings.Name = "butSaveExportSettings"
        Me.butSaveExportSettings.TabIndex = 15
        Me.butSaveExportSettings.Text = "保存"
        '
        'lsvOrderExportHeadInfo
        '
        Me.lsvOrderExportHeadInfo.CheckBoxes = True
        Me.lsvOrderExportHeadInfo.Location = New System.Drawing.Point(8, 16)
        Me.lsvOrderExportHeadInfo.Name = "lsvOrderExportHeadInfo"
        Me.lsvOrderExportHeadInfo.Size = New System.Drawing.Size(120, 536)
        Me.lsvOrderExportHeadInfo.TabIndex = 14
        Me.lsvOrderExportHeadInfo.View = System.Windows.Forms.View.List
        '
        'butDown_OrderExport
        '
        Me.butDown_OrderExport.Location = New System.Drawing.Point(136, 208)
        Me.butDown_OrderExport.Name = "butDown_OrderExport"
        Me.butDown_OrderExport.Size = New System.Drawing.Size(23, 23)
        Me.butDown_OrderExport.TabIndex = 13
        Me.butDown_OrderExport.Text = "∨"
        '
        'butUp_OrderExport
        '
        Me.butUp_OrderExport.Location = New System.Drawing.Point(136, 176)
        Me.butUp_OrderExport.Name = "butUp_OrderExport"
        Me.butUp_OrderExport.Size = New System.Drawing.Size(23, 23)
        Me.butUp_OrderExport.TabIndex = 12
        Me.butUp_OrderExport.Text = "∧"
        '
        'frmNewSearchSet
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(408, 606)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "Form2"
        Me.Text = "设置"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
