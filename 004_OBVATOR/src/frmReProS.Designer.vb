<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReProS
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

    Friend WithEvents msgResult As AxMSFlexGridLib.AxMSFlexGrid
    Friend WithEvents grpLeft As System.Windows.Forms.GroupBox
    Friend WithEvents radDate As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents radDates As System.Windows.Forms.RadioButton
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents pdoc As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PrintPreTest As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents pdocFinish As System.Drawing.Printing.PrintDocument
    Friend WithEvents txtShowInfo As System.Windows.Forms.TextBox
    Friend WithEvents chkShowDetail As System.Windows.Forms.CheckBox
    Friend WithEvents pnlCondition As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lstAll As System.Windows.Forms.ListBox
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdDel As System.Windows.Forms.Button
    Friend WithEvents radPart As System.Windows.Forms.RadioButton
    Friend WithEvents radAll As System.Windows.Forms.RadioButton
    Friend WithEvents lstPart As System.Windows.Forms.ListBox
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents pnlRad As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents radDept As System.Windows.Forms.RadioButton
    Friend WithEvents radEmploy As System.Windows.Forms.RadioButton
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents txtFNo As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents ctmMsg As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuProc As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDel As System.Windows.Forms.MenuItem
    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它的。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReProS))
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点2")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点1", New System.Windows.Forms.TreeNode() {TreeNode1})
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点3")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点0", New System.Windows.Forms.TreeNode() {TreeNode2, TreeNode3})
        Me.msgResult = New AxMSFlexGridLib.AxMSFlexGrid
        Me.grpLeft = New System.Windows.Forms.GroupBox
        Me.txtFNo = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.txtShowInfo = New System.Windows.Forms.TextBox
        Me.chkShowDetail = New System.Windows.Forms.CheckBox
        Me.pnlCondition = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.lstAll = New System.Windows.Forms.ListBox
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.cmdDel = New System.Windows.Forms.Button
        Me.radAll = New System.Windows.Forms.RadioButton
        Me.lstPart = New System.Windows.Forms.ListBox
        Me.cmdSearch = New System.Windows.Forms.Button
        Me.pnlRad = New System.Windows.Forms.Panel
        Me.radDept = New System.Windows.Forms.RadioButton
        Me.radEmploy = New System.Windows.Forms.RadioButton
        Me.radPart = New System.Windows.Forms.RadioButton
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.radDate = New System.Windows.Forms.RadioButton
        Me.dtpDate = New System.Windows.Forms.DateTimePicker
        Me.Label4 = New System.Windows.Forms.Label
        Me.dtpStart = New System.Windows.Forms.DateTimePicker
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker
        Me.radDates = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmdClose = New System.Windows.Forms.Button
        Me.pdoc = New System.Drawing.Printing.PrintDocument
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.PrintPreTest = New System.Windows.Forms.PrintPreviewDialog
        Me.pdocFinish = New System.Drawing.Printing.PrintDocument
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.lblCount = New System.Windows.Forms.Label
        Me.ctmMsg = New System.Windows.Forms.ContextMenu
        Me.mnuProc = New System.Windows.Forms.MenuItem
        Me.mnuDel = New System.Windows.Forms.MenuItem
        CType(Me.msgResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpLeft.SuspendLayout()
        Me.pnlCondition.SuspendLayout()
        Me.pnlRad.SuspendLayout()
        Me.SuspendLayout()
        '
        'msgResult
        '
        Me.msgResult.Location = New System.Drawing.Point(234, 6)
        Me.msgResult.Name = "msgResult"
        Me.msgResult.OcxState = CType(resources.GetObject("msgResult.OcxState"), System.Windows.Forms.AxHost.State)
        Me.msgResult.Size = New System.Drawing.Size(743, 472)
        Me.msgResult.TabIndex = 10
        Me.msgResult.TabStop = False
        '
        'grpLeft
        '
        Me.grpLeft.Controls.Add(Me.txtFNo)
        Me.grpLeft.Controls.Add(Me.Label28)
        Me.grpLeft.Controls.Add(Me.txtShowInfo)
        Me.grpLeft.Controls.Add(Me.chkShowDetail)
        Me.grpLeft.Controls.Add(Me.pnlCondition)
        Me.grpLeft.Controls.Add(Me.TreeView1)
        Me.grpLeft.Controls.Add(Me.radDate)
        Me.grpLeft.Controls.Add(Me.dtpDate)
        Me.grpLeft.Controls.Add(Me.Label4)
        Me.grpLeft.Controls.Add(Me.dtpStart)
        Me.grpLeft.Controls.Add(Me.dtpEnd)
        Me.grpLeft.Controls.Add(Me.radDates)
        Me.grpLeft.Controls.Add(Me.Label2)
        Me.grpLeft.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpLeft.Location = New System.Drawing.Point(7, 2)
        Me.grpLeft.Name = "grpLeft"
        Me.grpLeft.Size = New System.Drawing.Size(226, 546)
        Me.grpLeft.TabIndex = 9
        Me.grpLeft.TabStop = False
        Me.grpLeft.Text = "内返原因统计"
        '
        'txtFNo
        '
        Me.txtFNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFNo.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtFNo.Location = New System.Drawing.Point(58, 515)
        Me.txtFNo.Name = "txtFNo"
        Me.txtFNo.Size = New System.Drawing.Size(75, 21)
        Me.txtFNo.TabIndex = 103
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label28.Location = New System.Drawing.Point(4, 517)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(53, 12)
        Me.Label28.TabIndex = 104
        Me.Label28.Text = "制作单号"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtShowInfo
        '
        Me.txtShowInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtShowInfo.Location = New System.Drawing.Point(5, 463)
        Me.txtShowInfo.Multiline = True
        Me.txtShowInfo.Name = "txtShowInfo"
        Me.txtShowInfo.ReadOnly = True
        Me.txtShowInfo.Size = New System.Drawing.Size(128, 48)
        Me.txtShowInfo.TabIndex = 11
        '
        'chkShowDetail
        '
        Me.chkShowDetail.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkShowDetail.Location = New System.Drawing.Point(149, 471)
        Me.chkShowDetail.Name = "chkShowDetail"
        Me.chkShowDetail.Size = New System.Drawing.Size(74, 21)
        Me.chkShowDetail.TabIndex = 10
        Me.chkShowDetail.Text = "显示明细"
        Me.chkShowDetail.Visible = False
        '
        'pnlCondition
        '
        Me.pnlCondition.Controls.Add(Me.Label1)
        Me.pnlCondition.Controls.Add(Me.lstAll)
        Me.pnlCondition.Controls.Add(Me.cmdAdd)
        Me.pnlCondition.Controls.Add(Me.cmdDel)
        Me.pnlCondition.Controls.Add(Me.radAll)
        Me.pnlCondition.Controls.Add(Me.lstPart)
        Me.pnlCondition.Controls.Add(Me.cmdSearch)
        Me.pnlCondition.Controls.Add(Me.pnlRad)
        Me.pnlCondition.Controls.Add(Me.radPart)
        Me.pnlCondition.Location = New System.Drawing.Point(3, 139)
        Me.pnlCondition.Name = "pnlCondition"
        Me.pnlCondition.Size = New System.Drawing.Size(219, 320)
        Me.pnlCondition.TabIndex = 9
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
        Me.lstAll.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstAll.HorizontalScrollbar = True
        Me.lstAll.ItemHeight = 12
        Me.lstAll.Location = New System.Drawing.Point(4, 58)
        Me.lstAll.Name = "lstAll"
        Me.lstAll.Size = New System.Drawing.Size(93, 254)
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
        Me.lstPart.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstPart.HorizontalScrollbar = True
        Me.lstPart.ItemHeight = 12
        Me.lstPart.Location = New System.Drawing.Point(123, 58)
        Me.lstPart.Name = "lstPart"
        Me.lstPart.Size = New System.Drawing.Size(93, 254)
        Me.lstPart.TabIndex = 0
        '
        'cmdSearch
        '
        Me.cmdSearch.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSearch.Location = New System.Drawing.Point(139, 30)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(78, 27)
        Me.cmdSearch.TabIndex = 3
        Me.cmdSearch.Text = "统计(&S)"
        '
        'pnlRad
        '
        Me.pnlRad.Controls.Add(Me.radDept)
        Me.pnlRad.Controls.Add(Me.radEmploy)
        Me.pnlRad.Location = New System.Drawing.Point(1, 0)
        Me.pnlRad.Name = "pnlRad"
        Me.pnlRad.Size = New System.Drawing.Size(216, 27)
        Me.pnlRad.TabIndex = 6
        '
        'radDept
        '
        Me.radDept.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radDept.Location = New System.Drawing.Point(6, 3)
        Me.radDept.Name = "radDept"
        Me.radDept.Size = New System.Drawing.Size(72, 19)
        Me.radDept.TabIndex = 1
        Me.radDept.Text = "按工序"
        '
        'radEmploy
        '
        Me.radEmploy.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radEmploy.Location = New System.Drawing.Point(78, 3)
        Me.radEmploy.Name = "radEmploy"
        Me.radEmploy.Size = New System.Drawing.Size(72, 20)
        Me.radEmploy.TabIndex = 1
        Me.radEmploy.Text = "按员工"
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
        'TreeView1
        '
        Me.TreeView1.Location = New System.Drawing.Point(331, 66)
        Me.TreeView1.Name = "TreeView1"
        TreeNode1.Name = ""
        TreeNode1.Text = "节点2"
        TreeNode2.Name = ""
        TreeNode2.Text = "节点1"
        TreeNode3.Name = ""
        TreeNode3.Text = "节点3"
        TreeNode4.Name = ""
        TreeNode4.Text = "节点0"
        Me.TreeView1.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode4})
        Me.TreeView1.Size = New System.Drawing.Size(176, 458)
        Me.TreeView1.TabIndex = 0
        '
        'radDate
        '
        Me.radDate.Checked = True
        Me.radDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radDate.Location = New System.Drawing.Point(42, 16)
        Me.radDate.Name = "radDate"
        Me.radDate.Size = New System.Drawing.Size(90, 18)
        Me.radDate.TabIndex = 9
        Me.radDate.TabStop = True
        Me.radDate.Text = "查询某一天"
        '
        'dtpDate
        '
        Me.dtpDate.Location = New System.Drawing.Point(42, 36)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(140, 21)
        Me.dtpDate.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(23, 114)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(17, 12)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "到"
        '
        'dtpStart
        '
        Me.dtpStart.Location = New System.Drawing.Point(42, 87)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(140, 21)
        Me.dtpStart.TabIndex = 7
        '
        'dtpEnd
        '
        Me.dtpEnd.Location = New System.Drawing.Point(42, 112)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.Size = New System.Drawing.Size(140, 21)
        Me.dtpEnd.TabIndex = 8
        '
        'radDates
        '
        Me.radDates.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radDates.Location = New System.Drawing.Point(42, 67)
        Me.radDates.Name = "radDates"
        Me.radDates.Size = New System.Drawing.Size(104, 18)
        Me.radDates.TabIndex = 9
        Me.radDates.Text = "查询某一段时间"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(23, 90)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(17, 12)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "从"
        '
        'cmdClose
        '
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdClose.Location = New System.Drawing.Point(667, 522)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(75, 25)
        Me.cmdClose.TabIndex = 8
        Me.cmdClose.Text = "关闭(&C)"
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Document = Me.pdoc
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'PrintPreTest
        '
        Me.PrintPreTest.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreTest.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreTest.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreTest.Document = Me.pdocFinish
        Me.PrintPreTest.Enabled = True
        Me.PrintPreTest.Icon = CType(resources.GetObject("PrintPreTest.Icon"), System.Drawing.Icon)
        Me.PrintPreTest.Name = "PrintPreTest"
        Me.PrintPreTest.Visible = False
        '
        'cmdSave
        '
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSave.Location = New System.Drawing.Point(578, 524)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(75, 25)
        Me.cmdSave.TabIndex = 11
        Me.cmdSave.Text = "另存为(&A)"
        '
        'cmdPrint
        '
        Me.cmdPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdPrint.Location = New System.Drawing.Point(475, 524)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(75, 25)
        Me.cmdPrint.TabIndex = 12
        Me.cmdPrint.Text = "打印(&P)"
        '
        'lblCount
        '
        Me.lblCount.AutoSize = True
        Me.lblCount.Location = New System.Drawing.Point(266, 493)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(59, 12)
        Me.lblCount.TabIndex = 13
        Me.lblCount.Text = "共0条记录"
        '
        'ctmMsg
        '
        Me.ctmMsg.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuProc, Me.mnuDel})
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
        'frmReProS
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(990, 561)
        Me.Controls.Add(Me.lblCount)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.msgResult)
        Me.Controls.Add(Me.grpLeft)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmReProS"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "返工订单统计"
        CType(Me.msgResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpLeft.ResumeLayout(False)
        Me.grpLeft.PerformLayout()
        Me.pnlCondition.ResumeLayout(False)
        Me.pnlRad.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
