<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDisinfect
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtDName As System.Windows.Forms.TextBox
    Friend WithEvents lblBoxNum As System.Windows.Forms.Label
    Friend WithEvents lblRemark As System.Windows.Forms.Label
    Friend WithEvents msgDetail As AxMSFlexGridLib.AxMSFlexGrid
    Friend WithEvents txtHName As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lstFactureNO As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtDept As System.Windows.Forms.TextBox
    Friend WithEvents txtAssessorID As System.Windows.Forms.TextBox
    Friend WithEvents txtFactureNO As System.Windows.Forms.TextBox
    Friend WithEvents txtAssessorName As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cboOperatKind As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtStartTime As System.Windows.Forms.TextBox
    Friend WithEvents txtEndTime As System.Windows.Forms.TextBox
    Friend WithEvents txtRemainTime As System.Windows.Forms.TextBox
    Friend WithEvents txtPName As System.Windows.Forms.TextBox
    Friend WithEvents cmdStart As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdStop As System.Windows.Forms.Button
    Friend WithEvents cmdClear As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents tmrRecord As System.Windows.Forms.Timer
    Friend WithEvents txtProduce As System.Windows.Forms.TextBox
    Friend WithEvents chkISSave As System.Windows.Forms.CheckBox
    'Windows 窗体设计器需要它。
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的。
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDisinfect))
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtDName = New System.Windows.Forms.TextBox
        Me.lblBoxNum = New System.Windows.Forms.Label
        Me.lblRemark = New System.Windows.Forms.Label
        Me.msgDetail = New AxMSFlexGridLib.AxMSFlexGrid
        Me.txtHName = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtPName = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lstFactureNO = New System.Windows.Forms.ListBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtProduce = New System.Windows.Forms.TextBox
        Me.txtDept = New System.Windows.Forms.TextBox
        Me.txtAssessorID = New System.Windows.Forms.TextBox
        Me.txtFactureNO = New System.Windows.Forms.TextBox
        Me.txtAssessorName = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmdStart = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdStop = New System.Windows.Forms.Button
        Me.cmdClear = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtStartTime = New System.Windows.Forms.TextBox
        Me.cboOperatKind = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtEndTime = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtRemainTime = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.tmrRecord = New System.Windows.Forms.Timer(Me.components)
        Me.chkISSave = New System.Windows.Forms.CheckBox
        Me.GroupBox5.SuspendLayout()
        CType(Me.msgDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label2)
        Me.GroupBox5.Controls.Add(Me.Label11)
        Me.GroupBox5.Controls.Add(Me.txtDName)
        Me.GroupBox5.Controls.Add(Me.lblBoxNum)
        Me.GroupBox5.Controls.Add(Me.lblRemark)
        Me.GroupBox5.Controls.Add(Me.msgDetail)
        Me.GroupBox5.Controls.Add(Me.txtHName)
        Me.GroupBox5.Controls.Add(Me.Label9)
        Me.GroupBox5.Controls.Add(Me.txtPName)
        Me.GroupBox5.Controls.Add(Me.Label10)
        Me.GroupBox5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox5.Location = New System.Drawing.Point(4, 238)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(597, 339)
        Me.GroupBox5.TabIndex = 7
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "订单明细"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(349, 116)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 47
        Me.Label2.Text = "盒号"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(349, 60)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(29, 12)
        Me.Label11.TabIndex = 46
        Me.Label11.Text = "医生"
        '
        'txtDName
        '
        Me.txtDName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDName.Location = New System.Drawing.Point(391, 58)
        Me.txtDName.Name = "txtDName"
        Me.txtDName.ReadOnly = True
        Me.txtDName.Size = New System.Drawing.Size(155, 21)
        Me.txtDName.TabIndex = 45
        '
        'lblBoxNum
        '
        Me.lblBoxNum.BackColor = System.Drawing.Color.Transparent
        Me.lblBoxNum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBoxNum.Location = New System.Drawing.Point(391, 114)
        Me.lblBoxNum.Name = "lblBoxNum"
        Me.lblBoxNum.Size = New System.Drawing.Size(155, 21)
        Me.lblBoxNum.TabIndex = 44
        '
        'lblRemark
        '
        Me.lblRemark.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRemark.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblRemark.ForeColor = System.Drawing.Color.Red
        Me.lblRemark.Location = New System.Drawing.Point(316, 151)
        Me.lblRemark.Name = "lblRemark"
        Me.lblRemark.Size = New System.Drawing.Size(265, 180)
        Me.lblRemark.TabIndex = 43
        '
        'msgDetail
        '
        Me.msgDetail.Location = New System.Drawing.Point(2, 14)
        Me.msgDetail.Name = "msgDetail"
        Me.msgDetail.OcxState = CType(resources.GetObject("msgDetail.OcxState"), System.Windows.Forms.AxHost.State)
        Me.msgDetail.Size = New System.Drawing.Size(302, 323)
        Me.msgDetail.TabIndex = 17
        '
        'txtHName
        '
        Me.txtHName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHName.Location = New System.Drawing.Point(391, 30)
        Me.txtHName.Name = "txtHName"
        Me.txtHName.ReadOnly = True
        Me.txtHName.Size = New System.Drawing.Size(155, 21)
        Me.txtHName.TabIndex = 11
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(349, 32)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(29, 12)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "单位"
        '
        'txtPName
        '
        Me.txtPName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPName.Location = New System.Drawing.Point(391, 86)
        Me.txtPName.Name = "txtPName"
        Me.txtPName.ReadOnly = True
        Me.txtPName.Size = New System.Drawing.Size(155, 21)
        Me.txtPName.TabIndex = 45
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(349, 88)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(29, 12)
        Me.Label10.TabIndex = 46
        Me.Label10.Text = "患者"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lstFactureNO)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox2.Location = New System.Drawing.Point(180, 13)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(123, 220)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "订单号列表"
        '
        'lstFactureNO
        '
        Me.lstFactureNO.ItemHeight = 12
        Me.lstFactureNO.Location = New System.Drawing.Point(4, 17)
        Me.lstFactureNO.Name = "lstFactureNO"
        Me.lstFactureNO.Size = New System.Drawing.Size(114, 196)
        Me.lstFactureNO.TabIndex = 3
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtProduce)
        Me.GroupBox1.Controls.Add(Me.txtDept)
        Me.GroupBox1.Controls.Add(Me.txtAssessorID)
        Me.GroupBox1.Controls.Add(Me.txtFactureNO)
        Me.GroupBox1.Controls.Add(Me.txtAssessorName)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(4, 13)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(178, 220)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        '
        'txtProduce
        '
        Me.txtProduce.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProduce.Location = New System.Drawing.Point(73, 0)
        Me.txtProduce.Name = "txtProduce"
        Me.txtProduce.Size = New System.Drawing.Size(97, 21)
        Me.txtProduce.TabIndex = 3
        Me.txtProduce.Visible = False
        '
        'txtDept
        '
        Me.txtDept.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDept.Font = New System.Drawing.Font("宋体", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtDept.Location = New System.Drawing.Point(3, 26)
        Me.txtDept.Name = "txtDept"
        Me.txtDept.ReadOnly = True
        Me.txtDept.Size = New System.Drawing.Size(170, 41)
        Me.txtDept.TabIndex = 1
        Me.txtDept.TabStop = False
        '
        'txtAssessorID
        '
        Me.txtAssessorID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAssessorID.Location = New System.Drawing.Point(76, 91)
        Me.txtAssessorID.Name = "txtAssessorID"
        Me.txtAssessorID.Size = New System.Drawing.Size(97, 21)
        Me.txtAssessorID.TabIndex = 0
        '
        'txtFactureNO
        '
        Me.txtFactureNO.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFactureNO.Location = New System.Drawing.Point(76, 166)
        Me.txtFactureNO.Name = "txtFactureNO"
        Me.txtFactureNO.Size = New System.Drawing.Size(97, 21)
        Me.txtFactureNO.TabIndex = 2
        '
        'txtAssessorName
        '
        Me.txtAssessorName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAssessorName.Location = New System.Drawing.Point(76, 131)
        Me.txtAssessorName.Name = "txtAssessorName"
        Me.txtAssessorName.ReadOnly = True
        Me.txtAssessorName.Size = New System.Drawing.Size(97, 21)
        Me.txtAssessorName.TabIndex = 1
        Me.txtAssessorName.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(29, 168)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "订单号："
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(4, 93)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(77, 12)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "操作员编号："
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(4, 133)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(77, 12)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "操作员姓名："
        '
        'cmdStart
        '
        Me.cmdStart.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdStart.Location = New System.Drawing.Point(621, 298)
        Me.cmdStart.Name = "cmdStart"
        Me.cmdStart.Size = New System.Drawing.Size(158, 54)
        Me.cmdStart.TabIndex = 16
        Me.cmdStart.TabStop = False
        Me.cmdStart.Text = "开始消毒(&S)"
        '
        'cmdSave
        '
        Me.cmdSave.Enabled = False
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSave.Location = New System.Drawing.Point(621, 356)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(158, 49)
        Me.cmdSave.TabIndex = 17
        Me.cmdSave.TabStop = False
        Me.cmdSave.Text = "保存消毒记录(&F)"
        '
        'cmdStop
        '
        Me.cmdStop.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdStop.Location = New System.Drawing.Point(621, 409)
        Me.cmdStop.Name = "cmdStop"
        Me.cmdStop.Size = New System.Drawing.Size(158, 49)
        Me.cmdStop.TabIndex = 18
        Me.cmdStop.TabStop = False
        Me.cmdStop.Text = "停止消毒(&O)"
        '
        'cmdClear
        '
        Me.cmdClear.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdClear.Location = New System.Drawing.Point(621, 462)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.Size = New System.Drawing.Size(158, 49)
        Me.cmdClear.TabIndex = 19
        Me.cmdClear.TabStop = False
        Me.cmdClear.Text = "清空(&C)"
        '
        'cmdClose
        '
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdClose.Location = New System.Drawing.Point(621, 515)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(158, 49)
        Me.cmdClose.TabIndex = 19
        Me.cmdClose.TabStop = False
        Me.cmdClose.Text = "关闭(&Q)"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(318, 25)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(53, 12)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "开始时间"
        '
        'txtStartTime
        '
        Me.txtStartTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtStartTime.Font = New System.Drawing.Font("宋体", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtStartTime.Location = New System.Drawing.Point(373, 23)
        Me.txtStartTime.Name = "txtStartTime"
        Me.txtStartTime.ReadOnly = True
        Me.txtStartTime.Size = New System.Drawing.Size(406, 47)
        Me.txtStartTime.TabIndex = 11
        '
        'cboOperatKind
        '
        Me.cboOperatKind.Items.AddRange(New Object() {"进厂消毒", "出厂消毒"})
        Me.cboOperatKind.Location = New System.Drawing.Point(681, 237)
        Me.cboOperatKind.Name = "cboOperatKind"
        Me.cboOperatKind.Size = New System.Drawing.Size(97, 20)
        Me.cboOperatKind.TabIndex = 20
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(622, 239)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 12)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "操作类型："
        '
        'txtEndTime
        '
        Me.txtEndTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEndTime.Font = New System.Drawing.Font("宋体", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtEndTime.Location = New System.Drawing.Point(373, 82)
        Me.txtEndTime.Name = "txtEndTime"
        Me.txtEndTime.ReadOnly = True
        Me.txtEndTime.Size = New System.Drawing.Size(406, 47)
        Me.txtEndTime.TabIndex = 11
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(318, 84)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 12)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "结束时间"
        '
        'txtRemainTime
        '
        Me.txtRemainTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRemainTime.Font = New System.Drawing.Font("宋体", 42.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtRemainTime.ForeColor = System.Drawing.Color.Lime
        Me.txtRemainTime.Location = New System.Drawing.Point(373, 147)
        Me.txtRemainTime.Name = "txtRemainTime"
        Me.txtRemainTime.ReadOnly = True
        Me.txtRemainTime.Size = New System.Drawing.Size(406, 71)
        Me.txtRemainTime.TabIndex = 11
        Me.txtRemainTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(318, 149)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(53, 12)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "剩余时间"
        '
        'tmrRecord
        '
        Me.tmrRecord.Enabled = True
        Me.tmrRecord.Interval = 1000
        '
        'chkISSave
        '
        Me.chkISSave.Location = New System.Drawing.Point(629, 263)
        Me.chkISSave.Name = "chkISSave"
        Me.chkISSave.Size = New System.Drawing.Size(125, 34)
        Me.chkISSave.TabIndex = 22
        Me.chkISSave.Text = "消毒完成后，自动保存消毒记录。"
        '
        'frmDisinfect
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(804, 580)
        Me.Controls.Add(Me.chkISSave)
        Me.Controls.Add(Me.cmdClear)
        Me.Controls.Add(Me.cmdStop)
        Me.Controls.Add(Me.cmdStart)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.txtStartTime)
        Me.Controls.Add(Me.txtEndTime)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtRemainTime)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.cboOperatKind)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmDisinfect"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "模型/产品消毒"
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.msgDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
