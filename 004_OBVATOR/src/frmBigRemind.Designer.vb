Partial Class frmBigRemind
	Inherits System.Windows.Forms.Form

	'窗体重写 dispose 以清理组件列表。
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub
	Friend WithEvents TCRemind As System.Windows.Forms.TabControl
	Friend WithEvents TPRemind As System.Windows.Forms.TabPage
	Friend WithEvents TPSet As System.Windows.Forms.TabPage
	'Windows 窗体设计器所必需的
	Private components As System.ComponentModel.IContainer

	'注意: 以下过程是 Windows 窗体设计器所必需的
	'可以使用 Windows 窗体设计器修改它。
	'不要使用代码编辑器修改它。
	Friend WithEvents cmdClose As System.Windows.Forms.Button
	Friend WithEvents cmdSave As System.Windows.Forms.Button
	Friend WithEvents TPView As System.Windows.Forms.TabPage
	Friend WithEvents msgAllRemind As AxMSFlexGridLib.AxMSFlexGrid
	Friend WithEvents msgStr As AxMSFlexGridLib.AxMSFlexGrid
	Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
	Friend WithEvents lblItem06 As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents ctmDeal As System.Windows.Forms.ContextMenu
	Friend WithEvents cmdAdd As System.Windows.Forms.Button
	Friend WithEvents mnuDeal As System.Windows.Forms.MenuItem
	Friend WithEvents mnuDel As System.Windows.Forms.MenuItem
	Friend WithEvents lblRemind As System.Windows.Forms.Label
	Friend WithEvents txtContent As System.Windows.Forms.TextBox
	Friend WithEvents lstRemind As System.Windows.Forms.ListBox
	Friend WithEvents cboPayKind As System.Windows.Forms.ComboBox
	Friend WithEvents txtRemindContent As System.Windows.Forms.TextBox
	Friend WithEvents chkEmployB As System.Windows.Forms.CheckBox
	Friend WithEvents chkPatientB As System.Windows.Forms.CheckBox
	Friend WithEvents txtPBDays As System.Windows.Forms.TextBox
	Friend WithEvents txtEBDays As System.Windows.Forms.TextBox
	Friend WithEvents txtDetailContent As System.Windows.Forms.TextBox
	Friend WithEvents chkAutoRemind As System.Windows.Forms.CheckBox
	Friend WithEvents ctmSetDel As System.Windows.Forms.ContextMenu
	Friend WithEvents mnuSetDel As System.Windows.Forms.MenuItem
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmBigRemind))
		Me.TCRemind = New System.Windows.Forms.TabControl
		Me.TPRemind = New System.Windows.Forms.TabPage
		Me.txtContent = New System.Windows.Forms.TextBox
		Me.lstRemind = New System.Windows.Forms.ListBox
		Me.ctmDeal = New System.Windows.Forms.ContextMenu
		Me.mnuDeal = New System.Windows.Forms.MenuItem
		Me.mnuDel = New System.Windows.Forms.MenuItem
		Me.lblRemind = New System.Windows.Forms.Label
		Me.TPSet = New System.Windows.Forms.TabPage
		Me.cboPayKind = New System.Windows.Forms.ComboBox
		Me.txtRemindContent = New System.Windows.Forms.TextBox
		Me.dtpStart = New System.Windows.Forms.DateTimePicker
		Me.lblItem06 = New System.Windows.Forms.Label
		Me.msgStr = New AxMSFlexGridLib.AxMSFlexGrid
		Me.chkEmployB = New System.Windows.Forms.CheckBox
		Me.chkPatientB = New System.Windows.Forms.CheckBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.txtPBDays = New System.Windows.Forms.TextBox
		Me.Label4 = New System.Windows.Forms.Label
		Me.cmdAdd = New System.Windows.Forms.Button
		Me.txtEBDays = New System.Windows.Forms.TextBox
		Me.Label5 = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
		Me.chkAutoRemind = New System.Windows.Forms.CheckBox
		Me.TPView = New System.Windows.Forms.TabPage
		Me.msgAllRemind = New AxMSFlexGridLib.AxMSFlexGrid
		Me.txtDetailContent = New System.Windows.Forms.TextBox
		Me.cmdSave = New System.Windows.Forms.Button
		Me.cmdClose = New System.Windows.Forms.Button
		Me.ctmSetDel = New System.Windows.Forms.ContextMenu
		Me.mnuSetDel = New System.Windows.Forms.MenuItem
		Me.TCRemind.SuspendLayout()
		Me.TPRemind.SuspendLayout()
		Me.TPSet.SuspendLayout()
		CType(Me.msgStr, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TPView.SuspendLayout()
		CType(Me.msgAllRemind, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'TCRemind
		'
		Me.TCRemind.Controls.Add(Me.TPRemind)
		Me.TCRemind.Controls.Add(Me.TPSet)
		Me.TCRemind.Controls.Add(Me.TPView)
		Me.TCRemind.Location = New System.Drawing.Point(5, 7)
		Me.TCRemind.Name = "TCRemind"
		Me.TCRemind.SelectedIndex = 0
		Me.TCRemind.Size = New System.Drawing.Size(625, 408)
		Me.TCRemind.TabIndex = 0
		'
		'TPRemind
		'
		Me.TPRemind.Controls.Add(Me.txtContent)
		Me.TPRemind.Controls.Add(Me.lstRemind)
		Me.TPRemind.Controls.Add(Me.lblRemind)
		Me.TPRemind.Location = New System.Drawing.Point(4, 21)
		Me.TPRemind.Name = "TPRemind"
		Me.TPRemind.Size = New System.Drawing.Size(617, 383)
		Me.TPRemind.TabIndex = 0
		Me.TPRemind.Text = "大事提醒"
		'
		'txtContent
		'
		Me.txtContent.Location = New System.Drawing.Point(8, 285)
		Me.txtContent.Multiline = True
		Me.txtContent.Name = "txtContent"
		Me.txtContent.Size = New System.Drawing.Size(602, 96)
		Me.txtContent.TabIndex = 0
		Me.txtContent.Text = ""
		'
		'lstRemind
		'
		Me.lstRemind.ContextMenu = Me.ctmDeal
		Me.lstRemind.ItemHeight = 12
		Me.lstRemind.Location = New System.Drawing.Point(8, 28)
		Me.lstRemind.Name = "lstRemind"
		Me.lstRemind.Size = New System.Drawing.Size(601, 256)
		Me.lstRemind.TabIndex = 1
		'
		'ctmDeal
		'
		Me.ctmDeal.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuDeal, Me.mnuDel})
		'
		'mnuDeal
		'
		Me.mnuDeal.Index = 0
		Me.mnuDeal.Text = "处理"
		'
		'mnuDel
		'
		Me.mnuDel.Index = 1
		Me.mnuDel.Text = "删除"
		'
		'lblRemind
		'
		Me.lblRemind.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblRemind.ForeColor = System.Drawing.Color.Red
		Me.lblRemind.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.lblRemind.Location = New System.Drawing.Point(10, 2)
		Me.lblRemind.Name = "lblRemind"
		Me.lblRemind.Size = New System.Drawing.Size(456, 25)
		Me.lblRemind.TabIndex = 2
		Me.lblRemind.Text = "今天是××年 ×月 ×日，系统提醒您："
		'
		'TPSet
		'
		Me.TPSet.Controls.Add(Me.cboPayKind)
		Me.TPSet.Controls.Add(Me.txtRemindContent)
		Me.TPSet.Controls.Add(Me.dtpStart)
		Me.TPSet.Controls.Add(Me.lblItem06)
		Me.TPSet.Controls.Add(Me.msgStr)
		Me.TPSet.Controls.Add(Me.chkEmployB)
		Me.TPSet.Controls.Add(Me.chkPatientB)
		Me.TPSet.Controls.Add(Me.Label1)
		Me.TPSet.Controls.Add(Me.Label2)
		Me.TPSet.Controls.Add(Me.Label3)
		Me.TPSet.Controls.Add(Me.txtPBDays)
		Me.TPSet.Controls.Add(Me.Label4)
		Me.TPSet.Controls.Add(Me.cmdAdd)
		Me.TPSet.Controls.Add(Me.txtEBDays)
		Me.TPSet.Controls.Add(Me.Label5)
		Me.TPSet.Controls.Add(Me.Label6)
		Me.TPSet.Controls.Add(Me.chkAutoRemind)
		Me.TPSet.Location = New System.Drawing.Point(4, 21)
		Me.TPSet.Name = "TPSet"
		Me.TPSet.Size = New System.Drawing.Size(617, 383)
		Me.TPSet.TabIndex = 1
		Me.TPSet.Text = "事件设置"
		'
		'cboPayKind
		'
		Me.cboPayKind.Location = New System.Drawing.Point(180, 50)
		Me.cboPayKind.Name = "cboPayKind"
		Me.cboPayKind.Size = New System.Drawing.Size(89, 20)
		Me.cboPayKind.TabIndex = 21
		Me.cboPayKind.Visible = False
		'
		'txtRemindContent
		'
		Me.txtRemindContent.Location = New System.Drawing.Point(241, 90)
		Me.txtRemindContent.Name = "txtRemindContent"
		Me.txtRemindContent.Size = New System.Drawing.Size(158, 21)
		Me.txtRemindContent.TabIndex = 20
		Me.txtRemindContent.Text = ""
		'
		'dtpStart
		'
		Me.dtpStart.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
		Me.dtpStart.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.dtpStart.Location = New System.Drawing.Point(77, 88)
		Me.dtpStart.Name = "dtpStart"
		Me.dtpStart.Size = New System.Drawing.Size(91, 21)
		Me.dtpStart.TabIndex = 18
		'
		'lblItem06
		'
		Me.lblItem06.AutoSize = True
		Me.lblItem06.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
		Me.lblItem06.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.lblItem06.Location = New System.Drawing.Point(8, 90)
		Me.lblItem06.Name = "lblItem06"
		Me.lblItem06.Size = New System.Drawing.Size(59, 17)
		Me.lblItem06.TabIndex = 19
		Me.lblItem06.Text = "提醒日期"
		Me.lblItem06.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'msgStr
		'
		Me.msgStr.ContainingControl = Me
		Me.msgStr.Location = New System.Drawing.Point(8, 117)
		Me.msgStr.Name = "msgStr"
		Me.msgStr.OcxState = CType(resources.GetObject("msgStr.OcxState"), System.Windows.Forms.AxHost.State)
		Me.msgStr.Cols = 3
		Me.msgStr.set_TextMatrix(0, 1, "提醒日期")
		Me.msgStr.set_TextMatrix(0, 2, "提醒内容")
		Me.msgStr.Size = New System.Drawing.Size(605, 264)
		Me.msgStr.TabIndex = 1
		'
		'chkEmployB
		'
		Me.chkEmployB.Location = New System.Drawing.Point(8, 18)
		Me.chkEmployB.Name = "chkEmployB"
		Me.chkEmployB.Size = New System.Drawing.Size(101, 19)
		Me.chkEmployB.TabIndex = 0
		Me.chkEmployB.Text = "员工生日提醒"
		'
		'chkPatientB
		'
		Me.chkPatientB.Location = New System.Drawing.Point(8, 53)
		Me.chkPatientB.Name = "chkPatientB"
		Me.chkPatientB.Size = New System.Drawing.Size(100, 19)
		Me.chkPatientB.TabIndex = 0
		Me.chkPatientB.Text = "患者生日提醒"
		Me.chkPatientB.Visible = False
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
		Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.Label1.Location = New System.Drawing.Point(176, 90)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(59, 17)
		Me.Label1.TabIndex = 19
		Me.Label1.Text = "提醒内容"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
		Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.Label2.Location = New System.Drawing.Point(118, 52)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(59, 17)
		Me.Label2.TabIndex = 19
		Me.Label2.Text = "患者等级"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.Label2.Visible = False
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
		Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.Label3.Location = New System.Drawing.Point(277, 51)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(32, 17)
		Me.Label3.TabIndex = 19
		Me.Label3.Text = "提前"
		Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.Label3.Visible = False
		'
		'txtPBDays
		'
		Me.txtPBDays.Location = New System.Drawing.Point(313, 51)
		Me.txtPBDays.Name = "txtPBDays"
		Me.txtPBDays.Size = New System.Drawing.Size(26, 21)
		Me.txtPBDays.TabIndex = 20
		Me.txtPBDays.Text = ""
		Me.txtPBDays.Visible = False
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
		Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.Label4.Location = New System.Drawing.Point(346, 53)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(45, 17)
		Me.Label4.TabIndex = 19
		Me.Label4.Text = "天提醒"
		Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.Label4.Visible = False
		'
		'cmdAdd
		'
		Me.cmdAdd.Font = New System.Drawing.Font("Arial", 9.0!)
		Me.cmdAdd.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.cmdAdd.Location = New System.Drawing.Point(426, 88)
		Me.cmdAdd.Name = "cmdAdd"
		Me.cmdAdd.Size = New System.Drawing.Size(72, 24)
		Me.cmdAdd.TabIndex = 112
		Me.cmdAdd.Text = "添加(&A)"
		'
		'txtEBDays
		'
		Me.txtEBDays.Location = New System.Drawing.Point(157, 17)
		Me.txtEBDays.Name = "txtEBDays"
		Me.txtEBDays.Size = New System.Drawing.Size(26, 21)
		Me.txtEBDays.TabIndex = 20
		Me.txtEBDays.Text = "0"
		'
		'Label5
		'
		Me.Label5.AutoSize = True
		Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
		Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.Label5.Location = New System.Drawing.Point(119, 15)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(32, 17)
		Me.Label5.TabIndex = 19
		Me.Label5.Text = "提前"
		Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Label6
		'
		Me.Label6.AutoSize = True
		Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
		Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.Label6.Location = New System.Drawing.Point(188, 17)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(45, 17)
		Me.Label6.TabIndex = 19
		Me.Label6.Text = "天提醒"
		Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'chkAutoRemind
		'
		Me.chkAutoRemind.Location = New System.Drawing.Point(263, 15)
		Me.chkAutoRemind.Name = "chkAutoRemind"
		Me.chkAutoRemind.Size = New System.Drawing.Size(101, 19)
		Me.chkAutoRemind.TabIndex = 0
		Me.chkAutoRemind.Text = "自动打开提醒"
		'
		'TPView
		'
		Me.TPView.Controls.Add(Me.msgAllRemind)
		Me.TPView.Controls.Add(Me.txtDetailContent)
		Me.TPView.Location = New System.Drawing.Point(4, 21)
		Me.TPView.Name = "TPView"
		Me.TPView.Size = New System.Drawing.Size(617, 383)
		Me.TPView.TabIndex = 2
		Me.TPView.Text = "所有提醒"
		'
		'msgAllRemind
		'
		Me.msgAllRemind.ContainingControl = Me
		Me.msgAllRemind.Location = New System.Drawing.Point(3, 76)
		Me.msgAllRemind.Name = "msgAllRemind"
		Me.msgAllRemind.OcxState = CType(resources.GetObject("msgAllRemind.OcxState"), System.Windows.Forms.AxHost.State)
		Me.msgAllRemind.Cols = 6
		Me.msgAllRemind.set_TextMatrix(0, 1, "提醒日期")
		Me.msgAllRemind.set_TextMatrix(0, 2, "提醒内容")
		Me.msgAllRemind.set_TextMatrix(0, 3, "操作员")
		Me.msgAllRemind.set_TextMatrix(0, 4, "处理时间")
		Me.msgAllRemind.set_TextMatrix(0, 5, "处理人")
		Me.msgAllRemind.Size = New System.Drawing.Size(610, 304)
		Me.msgAllRemind.TabIndex = 2
		'
		'txtDetailContent
		'
		Me.txtDetailContent.Location = New System.Drawing.Point(3, 8)
		Me.txtDetailContent.Multiline = True
		Me.txtDetailContent.Name = "txtDetailContent"
		Me.txtDetailContent.Size = New System.Drawing.Size(606, 66)
		Me.txtDetailContent.TabIndex = 1
		Me.txtDetailContent.Text = ""
		'
		'cmdSave
		'
		Me.cmdSave.Font = New System.Drawing.Font("Arial", 9.0!)
		Me.cmdSave.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.cmdSave.Location = New System.Drawing.Point(440, 424)
		Me.cmdSave.Name = "cmdSave"
		Me.cmdSave.Size = New System.Drawing.Size(78, 26)
		Me.cmdSave.TabIndex = 112
		Me.cmdSave.Text = "保存(&S)"
		'
		'cmdClose
		'
		Me.cmdClose.Font = New System.Drawing.Font("Arial", 9.0!)
		Me.cmdClose.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.cmdClose.Location = New System.Drawing.Point(533, 424)
		Me.cmdClose.Name = "cmdClose"
		Me.cmdClose.Size = New System.Drawing.Size(78, 26)
		Me.cmdClose.TabIndex = 113
		Me.cmdClose.Text = "关闭(&C)"
		'
		'ctmSetDel
		'
		Me.ctmSetDel.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSetDel})
		'
		'mnuSetDel
		'
		Me.mnuSetDel.Index = 0
		Me.mnuSetDel.Text = "删除"
		'
		'frmBigRemind
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
		Me.ClientSize = New System.Drawing.Size(634, 455)
		Me.Controls.Add(Me.cmdSave)
		Me.Controls.Add(Me.cmdClose)
		Me.Controls.Add(Me.TCRemind)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.Name = "frmBigRemind"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "大事提醒"
		Me.TCRemind.ResumeLayout(False)
		Me.TPRemind.ResumeLayout(False)
		Me.TPSet.ResumeLayout(False)
		CType(Me.msgStr, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TPView.ResumeLayout(False)
		CType(Me.msgAllRemind, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
End Class
