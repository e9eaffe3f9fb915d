<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWasteSearch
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

    Friend WithEvents grpLeft As System.Windows.Forms.GroupBox
    Friend WithEvents msgResult As AxMSFlexGridLib.AxMSFlexGrid
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents grpTime As System.Windows.Forms.GroupBox
    Friend WithEvents DtpEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpStartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents msgDetail As AxMSFlexGridLib.AxMSFlexGrid
    Friend WithEvents DetailGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents cbokind As System.Windows.Forms.ComboBox
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents msgUpLoad As AxMSFlexGridLib.AxMSFlexGrid
    Friend WithEvents delDelete As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents delUpload As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmWasteSearch))
        Me.grpLeft = New System.Windows.Forms.GroupBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.msgUpLoad = New AxMSFlexGridLib.AxMSFlexGrid
        Me.cmdSearch = New System.Windows.Forms.Button
        Me.cbokind = New System.Windows.Forms.ComboBox
        Me.DetailGroupBox = New System.Windows.Forms.GroupBox
        Me.msgDetail = New AxMSFlexGridLib.AxMSFlexGrid
        Me.grpTime = New System.Windows.Forms.GroupBox
        Me.DtpEndDate = New System.Windows.Forms.DateTimePicker
        Me.dtpStartDate = New System.Windows.Forms.DateTimePicker
        Me.msgResult = New AxMSFlexGridLib.AxMSFlexGrid
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.delDelete = New System.Windows.Forms.ContextMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.delUpload = New System.Windows.Forms.ContextMenu
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.grpLeft.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.msgUpLoad, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DetailGroupBox.SuspendLayout()
        CType(Me.msgDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpTime.SuspendLayout()
        CType(Me.msgResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpLeft
        '
        Me.grpLeft.Controls.Add(Me.GroupBox1)
        Me.grpLeft.Controls.Add(Me.cmdSearch)
        Me.grpLeft.Controls.Add(Me.cbokind)
        Me.grpLeft.Controls.Add(Me.DetailGroupBox)
        Me.grpLeft.Controls.Add(Me.grpTime)
        Me.grpLeft.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpLeft.Location = New System.Drawing.Point(4, 0)
        Me.grpLeft.Name = "grpLeft"
        Me.grpLeft.Size = New System.Drawing.Size(164, 536)
        Me.grpLeft.TabIndex = 9
        Me.grpLeft.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.msgUpLoad)
        Me.GroupBox1.Location = New System.Drawing.Point(0, 136)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(163, 232)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "上报记录"
        '
        'msgUpLoad
        '
        Me.msgUpLoad.ContainingControl = Me
        Me.msgUpLoad.Dock = System.Windows.Forms.DockStyle.Fill
        Me.msgUpLoad.Location = New System.Drawing.Point(3, 17)
        Me.msgUpLoad.Name = "msgUpLoad"
        Me.msgUpLoad.OcxState = CType(resources.GetObject("msgUpLoad.OcxState"), System.Windows.Forms.AxHost.State)
        Me.msgUpLoad.Size = New System.Drawing.Size(157, 212)
        Me.msgUpLoad.TabIndex = 8
        '
        'cmdSearch
        '
        Me.cmdSearch.Location = New System.Drawing.Point(67, 112)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.TabIndex = 11
        Me.cmdSearch.Text = "统 计"
        '
        'cbokind
        '
        Me.cbokind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbokind.Items.AddRange(New Object() {"原材料申报信息", "义齿成品出货信息", "义齿废钢申报信息", "义齿企业人员信息"})
        Me.cbokind.Location = New System.Drawing.Point(16, 88)
        Me.cbokind.Name = "cbokind"
        Me.cbokind.Size = New System.Drawing.Size(128, 20)
        Me.cbokind.TabIndex = 10
        '
        'DetailGroupBox
        '
        Me.DetailGroupBox.Controls.Add(Me.msgDetail)
        Me.DetailGroupBox.Location = New System.Drawing.Point(0, 376)
        Me.DetailGroupBox.Name = "DetailGroupBox"
        Me.DetailGroupBox.Size = New System.Drawing.Size(163, 160)
        Me.DetailGroupBox.TabIndex = 9
        Me.DetailGroupBox.TabStop = False
        Me.DetailGroupBox.Text = "明细"
        Me.DetailGroupBox.Visible = False
        '
        'msgDetail
        '
        Me.msgDetail.ContainingControl = Me
        Me.msgDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.msgDetail.Location = New System.Drawing.Point(3, 17)
        Me.msgDetail.Name = "msgDetail"
        Me.msgDetail.OcxState = CType(resources.GetObject("msgDetail.OcxState"), System.Windows.Forms.AxHost.State)
        Me.msgDetail.Size = New System.Drawing.Size(157, 140)
        Me.msgDetail.TabIndex = 8
        '
        'grpTime
        '
        Me.grpTime.Controls.Add(Me.DtpEndDate)
        Me.grpTime.Controls.Add(Me.dtpStartDate)
        Me.grpTime.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpTime.Location = New System.Drawing.Point(1, 8)
        Me.grpTime.Name = "grpTime"
        Me.grpTime.Size = New System.Drawing.Size(163, 80)
        Me.grpTime.TabIndex = 7
        Me.grpTime.TabStop = False
        Me.grpTime.Text = "汇报日期"
        '
        'DtpEndDate
        '
        Me.DtpEndDate.CustomFormat = "yyyy年MM月"
        Me.DtpEndDate.Location = New System.Drawing.Point(34, 48)
        Me.DtpEndDate.Name = "DtpEndDate"
        Me.DtpEndDate.Size = New System.Drawing.Size(109, 21)
        Me.DtpEndDate.TabIndex = 6
        '
        'dtpStartDate
        '
        Me.dtpStartDate.CustomFormat = "yyyy年MM月"
        Me.dtpStartDate.Location = New System.Drawing.Point(34, 20)
        Me.dtpStartDate.Name = "dtpStartDate"
        Me.dtpStartDate.Size = New System.Drawing.Size(109, 21)
        Me.dtpStartDate.TabIndex = 5
        '
        'msgResult
        '
        Me.msgResult.Location = New System.Drawing.Point(168, 5)
        Me.msgResult.Name = "msgResult"
        Me.msgResult.OcxState = CType(resources.GetObject("msgResult.OcxState"), System.Windows.Forms.AxHost.State)
        Me.msgResult.Size = New System.Drawing.Size(728, 507)
        Me.msgResult.TabIndex = 8
        '
        'cmdClose
        '
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdClose.Location = New System.Drawing.Point(776, 520)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(77, 27)
        Me.cmdClose.TabIndex = 10
        Me.cmdClose.Text = "关闭(&C)"
        '
        'cmdSave
        '
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSave.Location = New System.Drawing.Point(688, 520)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(77, 27)
        Me.cmdSave.TabIndex = 11
        Me.cmdSave.Text = "另存为…(&S)"
        '
        'delDelete
        '
        Me.delDelete.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.Text = "排 除"
        '
        'delUpload
        '
        Me.delUpload.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem2})
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 0
        Me.MenuItem2.Text = "删除"
        '
        'frmWasteSearch
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(920, 552)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.grpLeft)
        Me.Controls.Add(Me.msgResult)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmWasteSearch"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.grpLeft.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.msgUpLoad, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DetailGroupBox.ResumeLayout(False)
        CType(Me.msgDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpTime.ResumeLayout(False)
        CType(Me.msgResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
