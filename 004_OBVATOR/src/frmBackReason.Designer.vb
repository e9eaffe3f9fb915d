<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBackReason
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
    Friend WithEvents cmdSave As System.Windows.Forms.Button

    '注意: 以下过程是 Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 可以使用 Windows 窗体设计器修改此过程。
    '不要使用代码编辑器修改它。
    Friend WithEvents grpLeft As System.Windows.Forms.GroupBox
    Friend WithEvents pnlCondition As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lstAll As System.Windows.Forms.ListBox
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdDel As System.Windows.Forms.Button
    Friend WithEvents radPart As System.Windows.Forms.RadioButton
    Friend WithEvents radAll As System.Windows.Forms.RadioButton
    Friend WithEvents lstPart As System.Windows.Forms.ListBox
    Friend WithEvents pnlRad As System.Windows.Forms.Panel
    Friend WithEvents radProducts As System.Windows.Forms.RadioButton
    Friend WithEvents radClient As System.Windows.Forms.RadioButton
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents grpTime As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents radDate As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents radDates As System.Windows.Forms.RadioButton
    Friend WithEvents cboTimeKind As System.Windows.Forms.ComboBox
    Friend WithEvents msgResult As AxMSFlexGridLib.AxMSFlexGrid
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents cmdChart As System.Windows.Forms.Button
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents pdoc As System.Drawing.Printing.PrintDocument
    Friend WithEvents radReason As System.Windows.Forms.RadioButton
    Friend WithEvents chkShowDetail As System.Windows.Forms.CheckBox
    Friend WithEvents cboReDoKind As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboArea As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cboProKind As System.Windows.Forms.ComboBox
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents txtFNo As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ctmMsg As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuProc As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDel As System.Windows.Forms.MenuItem
    Friend WithEvents mnuInput As System.Windows.Forms.MenuItem
    Friend WithEvents cmdReDoInfo As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cboDept As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cboEmp As System.Windows.Forms.ComboBox
    Friend WithEvents cmdDelAll As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmBackReason))
        Me.cmdSave = New System.Windows.Forms.Button
        Me.grpLeft = New System.Windows.Forms.GroupBox
        Me.txtFNo = New System.Windows.Forms.TextBox
        Me.cboArea = New System.Windows.Forms.ComboBox
        Me.cboReDoKind = New System.Windows.Forms.ComboBox
        Me.chkShowDetail = New System.Windows.Forms.CheckBox
        Me.pnlCondition = New System.Windows.Forms.Panel
        Me.cmdSearch = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.lstAll = New System.Windows.Forms.ListBox
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.cmdDel = New System.Windows.Forms.Button
        Me.radPart = New System.Windows.Forms.RadioButton
        Me.radAll = New System.Windows.Forms.RadioButton
        Me.lstPart = New System.Windows.Forms.ListBox
        Me.pnlRad = New System.Windows.Forms.Panel
        Me.radReason = New System.Windows.Forms.RadioButton
        Me.radProducts = New System.Windows.Forms.RadioButton
        Me.radClient = New System.Windows.Forms.RadioButton
        Me.cmdDelAll = New System.Windows.Forms.Button
        Me.grpTime = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.radDate = New System.Windows.Forms.RadioButton
        Me.Label4 = New System.Windows.Forms.Label
        Me.dtpDate = New System.Windows.Forms.DateTimePicker
        Me.dtpStart = New System.Windows.Forms.DateTimePicker
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker
        Me.radDates = New System.Windows.Forms.RadioButton
        Me.cboTimeKind = New System.Windows.Forms.ComboBox
        Me.cboProKind = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.cboDept = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.cboEmp = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.msgResult = New AxMSFlexGridLib.AxMSFlexGrid
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.cmdChart = New System.Windows.Forms.Button
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.pdoc = New System.Drawing.Printing.PrintDocument
        Me.lblCount = New System.Windows.Forms.Label
        Me.ctmMsg = New System.Windows.Forms.ContextMenu
        Me.mnuProc = New System.Windows.Forms.MenuItem
        Me.mnuDel = New System.Windows.Forms.MenuItem
        Me.mnuInput = New System.Windows.Forms.MenuItem
        Me.cmdReDoInfo = New System.Windows.Forms.Button
        Me.grpLeft.SuspendLayout()
        Me.pnlCondition.SuspendLayout()
        Me.pnlRad.SuspendLayout()
        Me.grpTime.SuspendLayout()
        CType(Me.msgResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdSave
        '
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSave.Location = New System.Drawing.Point(613, 499)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(82, 25)
        Me.cmdSave.TabIndex = 16
        Me.cmdSave.Text = "另存为…(&A)"
        '
        'grpLeft
        '
        Me.grpLeft.Controls.Add(Me.txtFNo)
        Me.grpLeft.Controls.Add(Me.cboArea)
        Me.grpLeft.Controls.Add(Me.cboReDoKind)
        Me.grpLeft.Controls.Add(Me.chkShowDetail)
        Me.grpLeft.Controls.Add(Me.pnlCondition)
        Me.grpLeft.Controls.Add(Me.grpTime)
        Me.grpLeft.Controls.Add(Me.cboProKind)
        Me.grpLeft.Controls.Add(Me.Label7)
        Me.grpLeft.Controls.Add(Me.cboDept)
        Me.grpLeft.Controls.Add(Me.Label9)
        Me.grpLeft.Controls.Add(Me.cboEmp)
        Me.grpLeft.Controls.Add(Me.Label10)
        Me.grpLeft.Controls.Add(Me.Label5)
        Me.grpLeft.Controls.Add(Me.Label6)
        Me.grpLeft.Controls.Add(Me.Label8)
        Me.grpLeft.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpLeft.Location = New System.Drawing.Point(3, 0)
        Me.grpLeft.Name = "grpLeft"
        Me.grpLeft.Size = New System.Drawing.Size(225, 624)
        Me.grpLeft.TabIndex = 13
        Me.grpLeft.TabStop = False
        '
        'txtFNo
        '
        Me.txtFNo.Location = New System.Drawing.Point(31, 595)
        Me.txtFNo.Name = "txtFNo"
        Me.txtFNo.Size = New System.Drawing.Size(69, 21)
        Me.txtFNo.TabIndex = 20
        Me.txtFNo.Text = ""
        '
        'cboArea
        '
        Me.cboArea.Location = New System.Drawing.Point(141, 569)
        Me.cboArea.Name = "cboArea"
        Me.cboArea.Size = New System.Drawing.Size(81, 20)
        Me.cboArea.TabIndex = 19
        Me.cboArea.TabStop = False
        '
        'cboReDoKind
        '
        Me.cboReDoKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboReDoKind.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cboReDoKind.Items.AddRange(New Object() {"全部", "返修", "重做"})
        Me.cboReDoKind.Location = New System.Drawing.Point(141, 540)
        Me.cboReDoKind.Name = "cboReDoKind"
        Me.cboReDoKind.Size = New System.Drawing.Size(81, 20)
        Me.cboReDoKind.TabIndex = 17
        '
        'chkShowDetail
        '
        Me.chkShowDetail.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkShowDetail.Location = New System.Drawing.Point(144, 512)
        Me.chkShowDetail.Name = "chkShowDetail"
        Me.chkShowDetail.Size = New System.Drawing.Size(69, 21)
        Me.chkShowDetail.TabIndex = 7
        Me.chkShowDetail.Text = "显示明细"
        '
        'pnlCondition
        '
        Me.pnlCondition.Controls.Add(Me.cmdSearch)
        Me.pnlCondition.Controls.Add(Me.Label1)
        Me.pnlCondition.Controls.Add(Me.lstAll)
        Me.pnlCondition.Controls.Add(Me.cmdAdd)
        Me.pnlCondition.Controls.Add(Me.cmdDel)
        Me.pnlCondition.Controls.Add(Me.radPart)
        Me.pnlCondition.Controls.Add(Me.radAll)
        Me.pnlCondition.Controls.Add(Me.lstPart)
        Me.pnlCondition.Controls.Add(Me.pnlRad)
        Me.pnlCondition.Controls.Add(Me.cmdDelAll)
        Me.pnlCondition.Location = New System.Drawing.Point(2, 189)
        Me.pnlCondition.Name = "pnlCondition"
        Me.pnlCondition.Size = New System.Drawing.Size(219, 320)
        Me.pnlCondition.TabIndex = 4
        '
        'cmdSearch
        '
        Me.cmdSearch.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSearch.Location = New System.Drawing.Point(131, 30)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(85, 28)
        Me.cmdSearch.TabIndex = 3
        Me.cmdSearch.Text = "统计(&S)"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(6, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(205, 1)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Label1"
        '
        'lstAll
        '
        Me.lstAll.HorizontalScrollbar = True
        Me.lstAll.ItemHeight = 12
        Me.lstAll.Location = New System.Drawing.Point(4, 58)
        Me.lstAll.Name = "lstAll"
        Me.lstAll.Size = New System.Drawing.Size(93, 256)
        Me.lstAll.TabIndex = 0
        '
        'cmdAdd
        '
        Me.cmdAdd.Location = New System.Drawing.Point(97, 124)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(25, 29)
        Me.cmdAdd.TabIndex = 2
        Me.cmdAdd.Text = ">>"
        '
        'cmdDel
        '
        Me.cmdDel.Location = New System.Drawing.Point(97, 191)
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.Size = New System.Drawing.Size(25, 29)
        Me.cmdDel.TabIndex = 2
        Me.cmdDel.Text = "<<"
        '
        'radPart
        '
        Me.radPart.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radPart.Location = New System.Drawing.Point(79, 27)
        Me.radPart.Name = "radPart"
        Me.radPart.Size = New System.Drawing.Size(72, 20)
        Me.radPart.TabIndex = 1
        Me.radPart.Text = "部分"
        '
        'radAll
        '
        Me.radAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radAll.Location = New System.Drawing.Point(6, 28)
        Me.radAll.Name = "radAll"
        Me.radAll.Size = New System.Drawing.Size(72, 19)
        Me.radAll.TabIndex = 1
        Me.radAll.Text = "全部"
        '
        'lstPart
        '
        Me.lstPart.HorizontalScrollbar = True
        Me.lstPart.ItemHeight = 12
        Me.lstPart.Location = New System.Drawing.Point(123, 58)
        Me.lstPart.Name = "lstPart"
        Me.lstPart.Size = New System.Drawing.Size(93, 256)
        Me.lstPart.TabIndex = 0
        '
        'pnlRad
        '
        Me.pnlRad.Controls.Add(Me.radReason)
        Me.pnlRad.Controls.Add(Me.radProducts)
        Me.pnlRad.Controls.Add(Me.radClient)
        Me.pnlRad.Location = New System.Drawing.Point(1, 0)
        Me.pnlRad.Name = "pnlRad"
        Me.pnlRad.Size = New System.Drawing.Size(216, 27)
        Me.pnlRad.TabIndex = 6
        '
        'radReason
        '
        Me.radReason.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radReason.Location = New System.Drawing.Point(5, 4)
        Me.radReason.Name = "radReason"
        Me.radReason.Size = New System.Drawing.Size(72, 19)
        Me.radReason.TabIndex = 1
        Me.radReason.Text = "按原因"
        '
        'radProducts
        '
        Me.radProducts.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radProducts.Location = New System.Drawing.Point(143, 3)
        Me.radProducts.Name = "radProducts"
        Me.radProducts.Size = New System.Drawing.Size(72, 19)
        Me.radProducts.TabIndex = 1
        Me.radProducts.Text = "按产品"
        '
        'radClient
        '
        Me.radClient.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radClient.Location = New System.Drawing.Point(78, 3)
        Me.radClient.Name = "radClient"
        Me.radClient.Size = New System.Drawing.Size(72, 20)
        Me.radClient.TabIndex = 1
        Me.radClient.Text = "按客户"
        '
        'cmdDelAll
        '
        Me.cmdDelAll.Location = New System.Drawing.Point(97, 254)
        Me.cmdDelAll.Name = "cmdDelAll"
        Me.cmdDelAll.Size = New System.Drawing.Size(25, 29)
        Me.cmdDelAll.TabIndex = 2
        Me.cmdDelAll.Text = "|<"
        '
        'grpTime
        '
        Me.grpTime.Controls.Add(Me.Label3)
        Me.grpTime.Controls.Add(Me.Label2)
        Me.grpTime.Controls.Add(Me.radDate)
        Me.grpTime.Controls.Add(Me.Label4)
        Me.grpTime.Controls.Add(Me.dtpDate)
        Me.grpTime.Controls.Add(Me.dtpStart)
        Me.grpTime.Controls.Add(Me.dtpEnd)
        Me.grpTime.Controls.Add(Me.radDates)
        Me.grpTime.Controls.Add(Me.cboTimeKind)
        Me.grpTime.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpTime.Location = New System.Drawing.Point(5, 7)
        Me.grpTime.Name = "grpTime"
        Me.grpTime.Size = New System.Drawing.Size(214, 174)
        Me.grpTime.TabIndex = 6
        Me.grpTime.TabStop = False
        Me.grpTime.Text = "外返原因统计"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(54, 17)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "时间标准"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 147)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(17, 17)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "到"
        '
        'radDate
        '
        Me.radDate.Checked = True
        Me.radDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radDate.Location = New System.Drawing.Point(32, 43)
        Me.radDate.Name = "radDate"
        Me.radDate.Size = New System.Drawing.Size(90, 19)
        Me.radDate.TabIndex = 9
        Me.radDate.TabStop = True
        Me.radDate.Text = "查询某一天"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(11, 127)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(17, 17)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "从"
        '
        'dtpDate
        '
        Me.dtpDate.Location = New System.Drawing.Point(34, 67)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(140, 21)
        Me.dtpDate.TabIndex = 5
        '
        'dtpStart
        '
        Me.dtpStart.Enabled = False
        Me.dtpStart.Location = New System.Drawing.Point(34, 120)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(140, 21)
        Me.dtpStart.TabIndex = 7
        '
        'dtpEnd
        '
        Me.dtpEnd.Enabled = False
        Me.dtpEnd.Location = New System.Drawing.Point(34, 143)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.Size = New System.Drawing.Size(140, 21)
        Me.dtpEnd.TabIndex = 8
        '
        'radDates
        '
        Me.radDates.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radDates.Location = New System.Drawing.Point(34, 100)
        Me.radDates.Name = "radDates"
        Me.radDates.Size = New System.Drawing.Size(112, 19)
        Me.radDates.TabIndex = 9
        Me.radDates.Text = "查询某一段时间"
        '
        'cboTimeKind
        '
        Me.cboTimeKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTimeKind.Items.AddRange(New Object() {"收模时间", "预交货时间", "制作完成时间", "实际发货时间"})
        Me.cboTimeKind.Location = New System.Drawing.Point(65, 16)
        Me.cboTimeKind.Name = "cboTimeKind"
        Me.cboTimeKind.Size = New System.Drawing.Size(140, 20)
        Me.cboTimeKind.TabIndex = 16
        '
        'cboProKind
        '
        Me.cboProKind.Location = New System.Drawing.Point(141, 595)
        Me.cboProKind.Name = "cboProKind"
        Me.cboProKind.Size = New System.Drawing.Size(81, 20)
        Me.cboProKind.TabIndex = 19
        Me.cboProKind.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label7.Location = New System.Drawing.Point(3, 597)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(29, 17)
        Me.Label7.TabIndex = 18
        Me.Label7.Text = "单号"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboDept
        '
        Me.cboDept.Location = New System.Drawing.Point(31, 515)
        Me.cboDept.Name = "cboDept"
        Me.cboDept.Size = New System.Drawing.Size(81, 20)
        Me.cboDept.TabIndex = 19
        Me.cboDept.TabStop = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label9.Location = New System.Drawing.Point(3, 517)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(29, 17)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "部门"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboEmp
        '
        Me.cboEmp.Location = New System.Drawing.Point(31, 542)
        Me.cboEmp.Name = "cboEmp"
        Me.cboEmp.Size = New System.Drawing.Size(81, 20)
        Me.cboEmp.TabIndex = 19
        Me.cboEmp.TabStop = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label10.Location = New System.Drawing.Point(2, 544)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(29, 17)
        Me.Label10.TabIndex = 18
        Me.Label10.Text = "员工"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label5.Location = New System.Drawing.Point(113, 571)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 17)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "地区"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label6.Location = New System.Drawing.Point(113, 597)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(29, 17)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "大类"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label8.Location = New System.Drawing.Point(113, 544)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(29, 17)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "类型"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'msgResult
        '
        Me.msgResult.Location = New System.Drawing.Point(231, 6)
        Me.msgResult.Name = "msgResult"
        Me.msgResult.OcxState = CType(resources.GetObject("msgResult.OcxState"), System.Windows.Forms.AxHost.State)
        Me.msgResult.Size = New System.Drawing.Size(656, 482)
        Me.msgResult.TabIndex = 12
        '
        'cmdClose
        '
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdClose.Location = New System.Drawing.Point(805, 499)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(64, 25)
        Me.cmdClose.TabIndex = 11
        Me.cmdClose.Text = "关闭(&C)"
        '
        'cmdPrint
        '
        Me.cmdPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdPrint.Location = New System.Drawing.Point(715, 499)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(64, 25)
        Me.cmdPrint.TabIndex = 10
        Me.cmdPrint.Text = "打印(&P)"
        '
        'cmdChart
        '
        Me.cmdChart.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdChart.Location = New System.Drawing.Point(526, 499)
        Me.cmdChart.Name = "cmdChart"
        Me.cmdChart.Size = New System.Drawing.Size(82, 25)
        Me.cmdChart.TabIndex = 15
        Me.cmdChart.Text = "图标分析(&I)"
        Me.cmdChart.Visible = False
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Document = Me.pdoc
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Location = New System.Drawing.Point(17, 17)
        Me.PrintPreviewDialog1.MinimumSize = New System.Drawing.Size(375, 250)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.TransparencyKey = System.Drawing.Color.Empty
        Me.PrintPreviewDialog1.Visible = False
        '
        'lblCount
        '
        Me.lblCount.AutoSize = True
        Me.lblCount.Location = New System.Drawing.Point(237, 493)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(60, 17)
        Me.lblCount.TabIndex = 17
        Me.lblCount.Text = "共0条记录"
        '
        'ctmMsg
        '
        Me.ctmMsg.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuProc, Me.mnuDel, Me.mnuInput})
        '
        'mnuProc
        '
        Me.mnuProc.Index = 0
        Me.mnuProc.Text = "制作流程"
        '
        'mnuDel
        '
        Me.mnuDel.Index = 1
        Me.mnuDel.Text = "删除"
        Me.mnuDel.Visible = False
        '
        'mnuInput
        '
        Me.mnuInput.Index = 2
        Me.mnuInput.Text = "返工录入"
        '
        'cmdReDoInfo
        '
        Me.cmdReDoInfo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdReDoInfo.Location = New System.Drawing.Point(431, 501)
        Me.cmdReDoInfo.Name = "cmdReDoInfo"
        Me.cmdReDoInfo.Size = New System.Drawing.Size(82, 25)
        Me.cmdReDoInfo.TabIndex = 15
        Me.cmdReDoInfo.Text = "返工录入(&R)"
        '
        'frmBackReason
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(888, 637)
        Me.Controls.Add(Me.lblCount)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.grpLeft)
        Me.Controls.Add(Me.msgResult)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.cmdChart)
        Me.Controls.Add(Me.cmdReDoInfo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmBackReason"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "显示明细"
        Me.grpLeft.ResumeLayout(False)
        Me.pnlCondition.ResumeLayout(False)
        Me.pnlRad.ResumeLayout(False)
        Me.grpTime.ResumeLayout(False)
        CType(Me.msgResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
