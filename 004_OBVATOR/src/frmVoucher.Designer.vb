<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVoucher
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer 'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmVoucher))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtRemark = New System.Windows.Forms.TextBox
        Me.txtVNum = New System.Windows.Forms.TextBox
        Me.txtFNo = New System.Windows.Forms.TextBox
        Me.dtpVDate = New System.Windows.Forms.DateTimePicker
        Me.txtMoney = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.msgDetail = New AxMSFlexGridLib.AxMSFlexGrid
        Me.Pdoc = New System.Drawing.Printing.PrintDocument
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.cmdNew = New System.Windows.Forms.Button
        Me.cmdDel = New System.Windows.Forms.Button
        Me.ctmMSG = New System.Windows.Forms.ContextMenu
        Me.mnuRemove = New System.Windows.Forms.MenuItem
        Me.GroupBox1.SuspendLayout()
        CType(Me.msgDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtRemark)
        Me.GroupBox1.Controls.Add(Me.txtVNum)
        Me.GroupBox1.Controls.Add(Me.txtFNo)
        Me.GroupBox1.Controls.Add(Me.dtpVDate)
        Me.GroupBox1.Controls.Add(Me.txtMoney)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(688, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(138, 200)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "凭证信息"
        '
        'txtRemark
        '
        Me.txtRemark.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRemark.Location = New System.Drawing.Point(40, 164)
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.Size = New System.Drawing.Size(93, 21)
        Me.txtRemark.TabIndex = 4
        Me.txtRemark.Text = ""
        '
        'txtVNum
        '
        Me.txtVNum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtVNum.Location = New System.Drawing.Point(40, 24)
        Me.txtVNum.Name = "txtVNum"
        Me.txtVNum.Size = New System.Drawing.Size(93, 21)
        Me.txtVNum.TabIndex = 0
        Me.txtVNum.Text = ""
        '
        'txtFNo
        '
        Me.txtFNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFNo.Location = New System.Drawing.Point(40, 59)
        Me.txtFNo.Name = "txtFNo"
        Me.txtFNo.Size = New System.Drawing.Size(93, 21)
        Me.txtFNo.TabIndex = 1
        Me.txtFNo.Text = ""
        '
        'dtpVDate
        '
        Me.dtpVDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpVDate.Location = New System.Drawing.Point(40, 96)
        Me.dtpVDate.Name = "dtpVDate"
        Me.dtpVDate.Size = New System.Drawing.Size(93, 21)
        Me.dtpVDate.TabIndex = 2
        '
        'txtMoney
        '
        Me.txtMoney.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMoney.Location = New System.Drawing.Point(40, 131)
        Me.txtMoney.Name = "txtMoney"
        Me.txtMoney.Size = New System.Drawing.Size(93, 21)
        Me.txtMoney.TabIndex = 3
        Me.txtMoney.Text = ""
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(1, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "凭证号"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 166)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 17)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "备注"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 100)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 17)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "日期"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(1, 61)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(42, 17)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "订单号"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 133)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 17)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "金额"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdClose
        '
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdClose.Location = New System.Drawing.Point(719, 369)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(91, 26)
        Me.cmdClose.TabIndex = 5
        Me.cmdClose.Text = "关闭(&C)"
        '
        'cmdSave
        '
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSave.Location = New System.Drawing.Point(719, 270)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(91, 26)
        Me.cmdSave.TabIndex = 2
        Me.cmdSave.Text = "保存(&S)"
        '
        'cmdPrint
        '
        Me.cmdPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdPrint.Location = New System.Drawing.Point(719, 336)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(91, 26)
        Me.cmdPrint.TabIndex = 4
        Me.cmdPrint.Text = "打印(&P)"
        '
        'msgDetail
        '
        Me.msgDetail.Location = New System.Drawing.Point(1, -2)
        Me.msgDetail.Name = "msgDetail"
        Me.msgDetail.OcxState = CType(resources.GetObject("msgDetail.OcxState"), System.Windows.Forms.AxHost.State)
        Me.msgDetail.Cols = 11
        Me.msgDetail.set_TextMatrix(0, 0, "序号")
        Me.msgDetail.set_TextMatrix(0, 1, "业务员")
        Me.msgDetail.set_TextMatrix(0, 2, "订单号")
        Me.msgDetail.set_TextMatrix(0, 3, "地区")
        Me.msgDetail.set_TextMatrix(0, 4, "医院")
        Me.msgDetail.set_TextMatrix(0, 5, "医生")
        Me.msgDetail.set_TextMatrix(0, 6, "患者")
        Me.msgDetail.set_TextMatrix(0, 7, "数量")
        Me.msgDetail.set_TextMatrix(0, 8, "产品")
        Me.msgDetail.set_TextMatrix(0, 9, "金额")
        Me.msgDetail.set_TextMatrix(0, 10, "凭证号")
        Me.msgDetail.Size = New System.Drawing.Size(689, 555)
        Me.msgDetail.TabIndex = 6
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Document = Me.Pdoc
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Location = New System.Drawing.Point(93, 17)
        Me.PrintPreviewDialog1.MinimumSize = New System.Drawing.Size(375, 250)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.TransparencyKey = System.Drawing.Color.Empty
        Me.PrintPreviewDialog1.Visible = False
        '
        'cmdNew
        '
        Me.cmdNew.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdNew.Location = New System.Drawing.Point(719, 237)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(91, 26)
        Me.cmdNew.TabIndex = 1
        Me.cmdNew.Text = "新建(&N)"
        '
        'cmdDel
        '
        Me.cmdDel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdDel.Location = New System.Drawing.Point(719, 303)
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.Size = New System.Drawing.Size(91, 26)
        Me.cmdDel.TabIndex = 3
        Me.cmdDel.Text = "删除(&D)"
        '
        'ctmMSG
        '
        Me.ctmMSG.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRemove})
        '
        'mnuRemove
        '
        Me.mnuRemove.Index = 0
        Me.mnuRemove.Text = "排除"
        '
        'frmVoucher
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(826, 555)
        Me.Controls.Add(Me.msgDetail)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdNew)
        Me.Controls.Add(Me.cmdDel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmVoucher"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "凭证管理"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.msgDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtRemark As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents txtVNum As System.Windows.Forms.TextBox
    Friend WithEvents txtFNo As System.Windows.Forms.TextBox
    Friend WithEvents dtpVDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents msgDetail As AxMSFlexGridLib.AxMSFlexGrid
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents Pdoc As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents cmdNew As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtMoney As System.Windows.Forms.TextBox
    Friend WithEvents cmdDel As System.Windows.Forms.Button
    Friend WithEvents ctmMSG As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuRemove As System.Windows.Forms.MenuItem
End Class
