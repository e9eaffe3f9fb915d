Partial Class frmBackReDoInfo
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents msgDetail As AxMSFlexGridLib.AxMSFlexGrid
    Friend WithEvents txtFactureNO As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdDel As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtDName As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtHName As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents grpReason As System.Windows.Forms.GroupBox
    Friend WithEvents lstReason As System.Windows.Forms.ListBox
    Friend WithEvents txtOldDate As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents txtOldNum As System.Windows.Forms.TextBox
    Friend WithEvents msgPeople As AxMSFlexGridLib.AxMSFlexGrid
    Friend WithEvents txtPName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents msgReDoDetail As AxMSFlexGridLib.AxMSFlexGrid
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents ctmMSG As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuDel As System.Windows.Forms.MenuItem
    Friend WithEvents grbReDoDP As System.Windows.Forms.GroupBox
    Friend WithEvents cboReDoKind As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdDelAll As System.Windows.Forms.Button
    Friend WithEvents cmdAddAll As System.Windows.Forms.Button
    Friend WithEvents chkIsDReason As System.Windows.Forms.CheckBox
    Friend WithEvents lstReasonKind As System.Windows.Forms.ListBox
    Friend WithEvents lstReasonList As System.Windows.Forms.ListBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtReason As System.Windows.Forms.TextBox
    Friend WithEvents lstDept As System.Windows.Forms.ListBox
    Friend WithEvents lstEmp As System.Windows.Forms.ListBox
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents cboNextDept As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents chkIsEReason As System.Windows.Forms.CheckBox
    Friend WithEvents chkIsOk As System.Windows.Forms.CheckBox
    Friend WithEvents pdocYDA As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents txtRemark As System.Windows.Forms.TextBox
    Friend WithEvents txtGetDate As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtSendDate As System.Windows.Forms.TextBox
    Friend WithEvents lvReason As System.Windows.Forms.ListView
    Friend WithEvents txtRedoMarke As System.Windows.Forms.TextBox
    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBackReDoInfo))
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.msgDetail = New AxMSFlexGridLib.AxMSFlexGrid
        Me.txtFactureNO = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.cmdDel = New System.Windows.Forms.Button
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtDName = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtHName = New System.Windows.Forms.TextBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.msgReDoDetail = New AxMSFlexGridLib.AxMSFlexGrid
        Me.grpReason = New System.Windows.Forms.GroupBox
        Me.lvReason = New System.Windows.Forms.ListView
        Me.lstReason = New System.Windows.Forms.ListBox
        Me.ctmMSG = New System.Windows.Forms.ContextMenu
        Me.mnuDel = New System.Windows.Forms.MenuItem
        Me.lstReasonKind = New System.Windows.Forms.ListBox
        Me.lstReasonList = New System.Windows.Forms.ListBox
        Me.txtReason = New System.Windows.Forms.TextBox
        Me.txtOldDate = New System.Windows.Forms.TextBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.txtOldNum = New System.Windows.Forms.TextBox
        Me.msgPeople = New AxMSFlexGridLib.AxMSFlexGrid
        Me.txtPName = New System.Windows.Forms.TextBox
        Me.grbReDoDP = New System.Windows.Forms.GroupBox
        Me.lstDept = New System.Windows.Forms.ListBox
        Me.lstEmp = New System.Windows.Forms.ListBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cboReDoKind = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmdDelAll = New System.Windows.Forms.Button
        Me.cmdAddAll = New System.Windows.Forms.Button
        Me.chkIsDReason = New System.Windows.Forms.CheckBox
        Me.chkIsEReason = New System.Windows.Forms.CheckBox
        Me.chkIsOk = New System.Windows.Forms.CheckBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtRedoMarke = New System.Windows.Forms.TextBox
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.cboNextDept = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.pdocYDA = New System.Drawing.Printing.PrintDocument
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.txtRemark = New System.Windows.Forms.TextBox
        Me.txtGetDate = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtSendDate = New System.Windows.Forms.TextBox
        Me.GroupBox5.SuspendLayout()
        CType(Me.msgDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.msgReDoDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpReason.SuspendLayout()
        CType(Me.msgPeople, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbReDoDP.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.msgDetail)
        Me.GroupBox5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox5.Location = New System.Drawing.Point(9, 153)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(293, 370)
        Me.GroupBox5.TabIndex = 101
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "订单明细"
        '
        'msgDetail
        '
        Me.msgDetail.Location = New System.Drawing.Point(2, 14)
        Me.msgDetail.Name = "msgDetail"
        Me.msgDetail.OcxState = CType(resources.GetObject("msgDetail.OcxState"), System.Windows.Forms.AxHost.State)
        Me.msgDetail.Cols = 5
        Me.msgDetail.set_TextMatrix(0, 0, "序号")
        Me.msgDetail.set_TextMatrix(0, 1, "产品")
        Me.msgDetail.set_TextMatrix(0, 2, "牙位")
        Me.msgDetail.set_TextMatrix(0, 3, "颜色")
        Me.msgDetail.set_TextMatrix(0, 4, "材料")
        Me.msgDetail.Size = New System.Drawing.Size(285, 353)
        Me.msgDetail.TabIndex = 17
        '
        'txtFactureNO
        '
        Me.txtFactureNO.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFactureNO.Location = New System.Drawing.Point(56, 7)
        Me.txtFactureNO.Name = "txtFactureNO"
        Me.txtFactureNO.Size = New System.Drawing.Size(142, 21)
        Me.txtFactureNO.TabIndex = 100
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 12)
        Me.Label4.TabIndex = 98
        Me.Label4.Text = "订单号"
        '
        'cmdAdd
        '
        Me.cmdAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdAdd.Location = New System.Drawing.Point(308, 260)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(25, 26)
        Me.cmdAdd.TabIndex = 108
        Me.cmdAdd.TabStop = False
        Me.cmdAdd.Text = ">>"
        '
        'cmdDel
        '
        Me.cmdDel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdDel.Location = New System.Drawing.Point(308, 336)
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.Size = New System.Drawing.Size(25, 26)
        Me.cmdDel.TabIndex = 109
        Me.cmdDel.TabStop = False
        Me.cmdDel.Text = "<< "
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(15, 101)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(29, 12)
        Me.Label11.TabIndex = 105
        Me.Label11.Text = "医生"
        '
        'txtDName
        '
        Me.txtDName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDName.Location = New System.Drawing.Point(56, 99)
        Me.txtDName.Name = "txtDName"
        Me.txtDName.ReadOnly = True
        Me.txtDName.Size = New System.Drawing.Size(142, 21)
        Me.txtDName.TabIndex = 104
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(15, 78)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(29, 12)
        Me.Label9.TabIndex = 99
        Me.Label9.Text = "单位"
        '
        'txtHName
        '
        Me.txtHName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHName.Location = New System.Drawing.Point(56, 76)
        Me.txtHName.Name = "txtHName"
        Me.txtHName.ReadOnly = True
        Me.txtHName.Size = New System.Drawing.Size(142, 21)
        Me.txtHName.TabIndex = 102
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.msgReDoDetail)
        Me.GroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox3.Location = New System.Drawing.Point(339, 153)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(305, 370)
        Me.GroupBox3.TabIndex = 103
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "外返明细"
        '
        'msgReDoDetail
        '
        Me.msgReDoDetail.Location = New System.Drawing.Point(2, 14)
        Me.msgReDoDetail.Name = "msgReDoDetail"
        Me.msgReDoDetail.OcxState = CType(resources.GetObject("msgReDoDetail.OcxState"), System.Windows.Forms.AxHost.State)
        Me.msgReDoDetail.Cols = 5
        Me.msgReDoDetail.set_TextMatrix(0, 0, "序号")
        Me.msgReDoDetail.set_TextMatrix(0, 1, "产品")
        Me.msgReDoDetail.set_TextMatrix(0, 2, "牙位")
        Me.msgReDoDetail.set_TextMatrix(0, 3, "颜色")
        Me.msgReDoDetail.set_TextMatrix(0, 4, "材料")
        Me.msgReDoDetail.Size = New System.Drawing.Size(297, 353)
        Me.msgReDoDetail.TabIndex = 17
        '
        'grpReason
        '
        Me.grpReason.Controls.Add(Me.lstReasonKind)
        Me.grpReason.Controls.Add(Me.lstReasonList)
        Me.grpReason.Controls.Add(Me.lvReason)
        Me.grpReason.Controls.Add(Me.lstReason)
        Me.grpReason.Controls.Add(Me.txtReason)
        Me.grpReason.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpReason.Location = New System.Drawing.Point(469, 6)
        Me.grpReason.Name = "grpReason"
        Me.grpReason.Size = New System.Drawing.Size(342, 142)
        Me.grpReason.TabIndex = 110
        Me.grpReason.TabStop = False
        Me.grpReason.Text = "返工原因"
        '
        'lvReason
        '
        Me.lvReason.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvReason.Location = New System.Drawing.Point(152, 12)
        Me.lvReason.Name = "lvReason"
        Me.lvReason.Size = New System.Drawing.Size(187, 124)
        Me.lvReason.TabIndex = 127
        Me.ToolTip1.SetToolTip(Me.lvReason, "右击删除")
        Me.lvReason.UseCompatibleStateImageBehavior = False
        Me.lvReason.View = System.Windows.Forms.View.List
        '
        'lstReason
        '
        Me.lstReason.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstReason.ContextMenu = Me.ctmMSG
        Me.lstReason.HorizontalScrollbar = True
        Me.lstReason.ItemHeight = 12
        Me.lstReason.Location = New System.Drawing.Point(137, 13)
        Me.lstReason.Name = "lstReason"
        Me.lstReason.Size = New System.Drawing.Size(168, 122)
        Me.lstReason.TabIndex = 71
        Me.lstReason.Visible = False
        '
        'ctmMSG
        '
        Me.ctmMSG.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuDel})
        '
        'mnuDel
        '
        Me.mnuDel.Index = 0
        Me.mnuDel.Text = "删除"
        '
        'lstReasonKind
        '
        Me.lstReasonKind.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstReasonKind.ItemHeight = 12
        Me.lstReasonKind.Location = New System.Drawing.Point(6, 13)
        Me.lstReasonKind.Name = "lstReasonKind"
        Me.lstReasonKind.Size = New System.Drawing.Size(142, 38)
        Me.lstReasonKind.TabIndex = 123
        '
        'lstReasonList
        '
        Me.lstReasonList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstReasonList.ItemHeight = 12
        Me.lstReasonList.Location = New System.Drawing.Point(6, 50)
        Me.lstReasonList.Name = "lstReasonList"
        Me.lstReasonList.Size = New System.Drawing.Size(142, 86)
        Me.lstReasonList.TabIndex = 123
        Me.ToolTip1.SetToolTip(Me.lstReasonList, "双击添加返工原因")
        '
        'txtReason
        '
        Me.txtReason.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtReason.Location = New System.Drawing.Point(98, 126)
        Me.txtReason.Name = "txtReason"
        Me.txtReason.Size = New System.Drawing.Size(212, 21)
        Me.txtReason.TabIndex = 125
        Me.ToolTip1.SetToolTip(Me.txtReason, "输入返工原因后按回车键添加到上面列表")
        Me.txtReason.Visible = False
        '
        'txtOldDate
        '
        Me.txtOldDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOldDate.Location = New System.Drawing.Point(56, 53)
        Me.txtOldDate.Name = "txtOldDate"
        Me.txtOldDate.ReadOnly = True
        Me.txtOldDate.Size = New System.Drawing.Size(142, 21)
        Me.txtOldDate.TabIndex = 102
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label37.Location = New System.Drawing.Point(8, 32)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(41, 12)
        Me.Label37.TabIndex = 101
        Me.Label37.Text = "原单号"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtOldNum
        '
        Me.txtOldNum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOldNum.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtOldNum.Location = New System.Drawing.Point(56, 30)
        Me.txtOldNum.Name = "txtOldNum"
        Me.txtOldNum.Size = New System.Drawing.Size(142, 21)
        Me.txtOldNum.TabIndex = 100
        '
        'msgPeople
        '
        Me.msgPeople.Location = New System.Drawing.Point(87, 12)
        Me.msgPeople.Name = "msgPeople"
        Me.msgPeople.OcxState = CType(resources.GetObject("msgPeople.OcxState"), System.Windows.Forms.AxHost.State)
        Me.msgPeople.Size = New System.Drawing.Size(173, 127)
        Me.msgPeople.TabIndex = 97
        '
        'txtPName
        '
        Me.txtPName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPName.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtPName.Location = New System.Drawing.Point(56, 122)
        Me.txtPName.Name = "txtPName"
        Me.txtPName.ReadOnly = True
        Me.txtPName.Size = New System.Drawing.Size(142, 21)
        Me.txtPName.TabIndex = 112
        '
        'grbReDoDP
        '
        Me.grbReDoDP.Controls.Add(Me.msgPeople)
        Me.grbReDoDP.Controls.Add(Me.lstDept)
        Me.grbReDoDP.Controls.Add(Me.lstEmp)
        Me.grbReDoDP.Location = New System.Drawing.Point(207, 6)
        Me.grbReDoDP.Name = "grbReDoDP"
        Me.grbReDoDP.Size = New System.Drawing.Size(260, 142)
        Me.grbReDoDP.TabIndex = 114
        Me.grbReDoDP.TabStop = False
        Me.grbReDoDP.Text = "责任工序"
        '
        'lstDept
        '
        Me.lstDept.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstDept.ItemHeight = 12
        Me.lstDept.Location = New System.Drawing.Point(3, 14)
        Me.lstDept.Name = "lstDept"
        Me.lstDept.Size = New System.Drawing.Size(85, 74)
        Me.lstDept.TabIndex = 123
        '
        'lstEmp
        '
        Me.lstEmp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstEmp.ItemHeight = 12
        Me.lstEmp.Location = New System.Drawing.Point(3, 86)
        Me.lstEmp.Name = "lstEmp"
        Me.lstEmp.Size = New System.Drawing.Size(85, 50)
        Me.lstEmp.TabIndex = 123
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.Location = New System.Drawing.Point(2, 55)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 115
        Me.Label1.Text = "上次加工"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 124)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 116
        Me.Label2.Text = "患者"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(696, 437)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(88, 28)
        Me.cmdSave.TabIndex = 117
        Me.cmdSave.Text = "保存(&O)"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(696, 494)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(88, 28)
        Me.cmdClose.TabIndex = 118
        Me.cmdClose.Text = "关闭(&C)"
        '
        'cboReDoKind
        '
        Me.cboReDoKind.Items.AddRange(New Object() {"返修", "重做"})
        Me.cboReDoKind.Location = New System.Drawing.Point(702, 339)
        Me.cboReDoKind.Name = "cboReDoKind"
        Me.cboReDoKind.Size = New System.Drawing.Size(109, 20)
        Me.cboReDoKind.TabIndex = 119
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(648, 342)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 12)
        Me.Label3.TabIndex = 120
        Me.Label3.Text = "返工类型"
        '
        'cmdDelAll
        '
        Me.cmdDelAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdDelAll.Location = New System.Drawing.Point(308, 380)
        Me.cmdDelAll.Name = "cmdDelAll"
        Me.cmdDelAll.Size = New System.Drawing.Size(25, 26)
        Me.cmdDelAll.TabIndex = 122
        Me.cmdDelAll.Text = "|<"
        '
        'cmdAddAll
        '
        Me.cmdAddAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdAddAll.Location = New System.Drawing.Point(308, 218)
        Me.cmdAddAll.Name = "cmdAddAll"
        Me.cmdAddAll.Size = New System.Drawing.Size(25, 26)
        Me.cmdAddAll.TabIndex = 121
        Me.cmdAddAll.Text = ">|"
        '
        'chkIsDReason
        '
        Me.chkIsDReason.Location = New System.Drawing.Point(649, 272)
        Me.chkIsDReason.Name = "chkIsDReason"
        Me.chkIsDReason.Size = New System.Drawing.Size(75, 24)
        Me.chkIsDReason.TabIndex = 124
        Me.chkIsDReason.Text = "医生责任"
        '
        'chkIsEReason
        '
        Me.chkIsEReason.Location = New System.Drawing.Point(732, 272)
        Me.chkIsEReason.Name = "chkIsEReason"
        Me.chkIsEReason.Size = New System.Drawing.Size(78, 24)
        Me.chkIsEReason.TabIndex = 124
        Me.chkIsEReason.Text = "技工责任"
        '
        'chkIsOk
        '
        Me.chkIsOk.Location = New System.Drawing.Point(649, 313)
        Me.chkIsOk.Name = "chkIsOk"
        Me.chkIsOk.Size = New System.Drawing.Size(124, 24)
        Me.chkIsOk.TabIndex = 124
        Me.chkIsOk.Text = "原为让步接收模型"
        '
        'txtRedoMarke
        '
        Me.txtRedoMarke.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRedoMarke.Location = New System.Drawing.Point(648, 293)
        Me.txtRedoMarke.Name = "txtRedoMarke"
        Me.txtRedoMarke.Size = New System.Drawing.Size(160, 21)
        Me.txtRedoMarke.TabIndex = 126
        Me.ToolTip1.SetToolTip(Me.txtRedoMarke, "输入返工原因后按回车键添加到上面列表")
        '
        'cmdPrint
        '
        Me.cmdPrint.Location = New System.Drawing.Point(696, 466)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(88, 28)
        Me.cmdPrint.TabIndex = 118
        Me.cmdPrint.Text = "打印(&P)"
        '
        'cboNextDept
        '
        Me.cboNextDept.Location = New System.Drawing.Point(702, 364)
        Me.cboNextDept.Name = "cboNextDept"
        Me.cboNextDept.Size = New System.Drawing.Size(109, 20)
        Me.cboNextDept.TabIndex = 119
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(648, 367)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 12)
        Me.Label5.TabIndex = 120
        Me.Label5.Text = "去向工序"
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'txtRemark
        '
        Me.txtRemark.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRemark.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtRemark.Location = New System.Drawing.Point(648, 159)
        Me.txtRemark.Multiline = True
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.ReadOnly = True
        Me.txtRemark.Size = New System.Drawing.Size(160, 113)
        Me.txtRemark.TabIndex = 112
        '
        'txtGetDate
        '
        Me.txtGetDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGetDate.Location = New System.Drawing.Point(678, 390)
        Me.txtGetDate.Name = "txtGetDate"
        Me.txtGetDate.ReadOnly = True
        Me.txtGetDate.Size = New System.Drawing.Size(130, 21)
        Me.txtGetDate.TabIndex = 104
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(648, 415)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(29, 12)
        Me.Label6.TabIndex = 116
        Me.Label6.Text = "发货"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(648, 392)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(29, 12)
        Me.Label7.TabIndex = 105
        Me.Label7.Text = "收模"
        '
        'txtSendDate
        '
        Me.txtSendDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSendDate.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtSendDate.Location = New System.Drawing.Point(678, 413)
        Me.txtSendDate.Name = "txtSendDate"
        Me.txtSendDate.ReadOnly = True
        Me.txtSendDate.Size = New System.Drawing.Size(130, 21)
        Me.txtSendDate.TabIndex = 112
        '
        'frmBackReDoInfo
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(820, 525)
        Me.Controls.Add(Me.txtRedoMarke)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtPName)
        Me.Controls.Add(Me.txtFactureNO)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtDName)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtHName)
        Me.Controls.Add(Me.txtOldDate)
        Me.Controls.Add(Me.Label37)
        Me.Controls.Add(Me.txtOldNum)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtRemark)
        Me.Controls.Add(Me.txtGetDate)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtSendDate)
        Me.Controls.Add(Me.chkIsDReason)
        Me.Controls.Add(Me.cmdDelAll)
        Me.Controls.Add(Me.cmdAddAll)
        Me.Controls.Add(Me.cboReDoKind)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.grbReDoDP)
        Me.Controls.Add(Me.grpReason)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.cmdDel)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.chkIsEReason)
        Me.Controls.Add(Me.chkIsOk)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.cboNextDept)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmBackReDoInfo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "外返原因分析"
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.msgDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.msgReDoDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpReason.ResumeLayout(False)
        Me.grpReason.PerformLayout()
        CType(Me.msgPeople, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbReDoDP.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
