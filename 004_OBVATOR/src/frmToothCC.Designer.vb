<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmToothCC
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
    Private components As System.ComponentModel.IContainer
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rbt_Total As System.Windows.Forms.RadioButton
    Friend WithEvents rbt_Detail As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents dtp_Start As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtp_End As System.Windows.Forms.DateTimePicker
    Friend WithEvents cbo_depart As System.Windows.Forms.ComboBox
    Friend WithEvents cbo_person As System.Windows.Forms.ComboBox
    Friend WithEvents txt_mid As System.Windows.Forms.TextBox
    Friend WithEvents cbo_kind As System.Windows.Forms.ComboBox
    Friend WithEvents bt_SubMit As System.Windows.Forms.Button
    Friend WithEvents bt_Export As System.Windows.Forms.Button
    Friend WithEvents bt_Print As System.Windows.Forms.Button
    Friend WithEvents lv_Total As System.Windows.Forms.ListView
    Friend WithEvents pdoc As System.Drawing.Printing.PrintDocument
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents btnOut As System.Windows.Forms.Button
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents txtFactureNO As System.Windows.Forms.TextBox
    Friend WithEvents cboEmploy As System.Windows.Forms.ComboBox
    Friend WithEvents cboDept As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents dtpStarTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents dtpEndTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents dgvDetail As System.Windows.Forms.DataGridView
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmToothCC))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.bt_Export = New System.Windows.Forms.Button
        Me.bt_SubMit = New System.Windows.Forms.Button
        Me.cbo_kind = New System.Windows.Forms.ComboBox
        Me.txt_mid = New System.Windows.Forms.TextBox
        Me.cbo_person = New System.Windows.Forms.ComboBox
        Me.cbo_depart = New System.Windows.Forms.ComboBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.dtp_Start = New System.Windows.Forms.DateTimePicker
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.dtp_End = New System.Windows.Forms.DateTimePicker
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.rbt_Detail = New System.Windows.Forms.RadioButton
        Me.rbt_Total = New System.Windows.Forms.RadioButton
        Me.Label4 = New System.Windows.Forms.Label
        Me.bt_Print = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lv_Total = New System.Windows.Forms.ListView
        Me.pdoc = New System.Drawing.Printing.PrintDocument
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.dgvDetail = New System.Windows.Forms.DataGridView
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.btnOut = New System.Windows.Forms.Button
        Me.btnSearch = New System.Windows.Forms.Button
        Me.txtFactureNO = New System.Windows.Forms.TextBox
        Me.cboEmploy = New System.Windows.Forms.ComboBox
        Me.cboDept = New System.Windows.Forms.ComboBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.dtpStarTime = New System.Windows.Forms.DateTimePicker
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.dtpEndTime = New System.Windows.Forms.DateTimePicker
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.dgvDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.bt_Export)
        Me.GroupBox1.Controls.Add(Me.bt_SubMit)
        Me.GroupBox1.Controls.Add(Me.cbo_kind)
        Me.GroupBox1.Controls.Add(Me.txt_mid)
        Me.GroupBox1.Controls.Add(Me.cbo_person)
        Me.GroupBox1.Controls.Add(Me.cbo_depart)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.rbt_Detail)
        Me.GroupBox1.Controls.Add(Me.rbt_Total)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.bt_Print)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(200, 542)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "检索条件"
        '
        'bt_Export
        '
        Me.bt_Export.Location = New System.Drawing.Point(56, 389)
        Me.bt_Export.Name = "bt_Export"
        Me.bt_Export.Size = New System.Drawing.Size(80, 29)
        Me.bt_Export.TabIndex = 11
        Me.bt_Export.Text = "导出(&E)"
        '
        'bt_SubMit
        '
        Me.bt_SubMit.Location = New System.Drawing.Point(56, 347)
        Me.bt_SubMit.Name = "bt_SubMit"
        Me.bt_SubMit.Size = New System.Drawing.Size(80, 29)
        Me.bt_SubMit.TabIndex = 10
        Me.bt_SubMit.Text = "查询(&S)"
        '
        'cbo_kind
        '
        Me.cbo_kind.Items.AddRange(New Object() {"添加", "删除"})
        Me.cbo_kind.Location = New System.Drawing.Point(67, 149)
        Me.cbo_kind.Name = "cbo_kind"
        Me.cbo_kind.Size = New System.Drawing.Size(121, 20)
        Me.cbo_kind.TabIndex = 9
        '
        'txt_mid
        '
        Me.txt_mid.Location = New System.Drawing.Point(67, 109)
        Me.txt_mid.Name = "txt_mid"
        Me.txt_mid.Size = New System.Drawing.Size(121, 21)
        Me.txt_mid.TabIndex = 8
        '
        'cbo_person
        '
        Me.cbo_person.Location = New System.Drawing.Point(67, 70)
        Me.cbo_person.Name = "cbo_person"
        Me.cbo_person.Size = New System.Drawing.Size(121, 20)
        Me.cbo_person.TabIndex = 7
        '
        'cbo_depart
        '
        Me.cbo_depart.Location = New System.Drawing.Point(67, 31)
        Me.cbo_depart.Name = "cbo_depart"
        Me.cbo_depart.Size = New System.Drawing.Size(121, 20)
        Me.cbo_depart.TabIndex = 6
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.dtp_Start)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.dtp_End)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 192)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(186, 88)
        Me.GroupBox3.TabIndex = 5
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "时间"
        '
        'dtp_Start
        '
        Me.dtp_Start.Location = New System.Drawing.Point(58, 24)
        Me.dtp_Start.Name = "dtp_Start"
        Me.dtp_Start.Size = New System.Drawing.Size(122, 21)
        Me.dtp_Start.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(13, 26)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(32, 21)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "起始"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(13, 55)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(32, 21)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "结束"
        '
        'dtp_End
        '
        Me.dtp_End.Location = New System.Drawing.Point(58, 56)
        Me.dtp_End.Name = "dtp_End"
        Me.dtp_End.Size = New System.Drawing.Size(122, 21)
        Me.dtp_End.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(10, 112)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 23)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "订单号"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(10, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 23)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "员工"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(10, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 23)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "部门"
        '
        'rbt_Detail
        '
        Me.rbt_Detail.Location = New System.Drawing.Point(120, 304)
        Me.rbt_Detail.Name = "rbt_Detail"
        Me.rbt_Detail.Size = New System.Drawing.Size(48, 24)
        Me.rbt_Detail.TabIndex = 1
        Me.rbt_Detail.Text = "明细"
        '
        'rbt_Total
        '
        Me.rbt_Total.Checked = True
        Me.rbt_Total.Location = New System.Drawing.Point(40, 304)
        Me.rbt_Total.Name = "rbt_Total"
        Me.rbt_Total.Size = New System.Drawing.Size(56, 24)
        Me.rbt_Total.TabIndex = 0
        Me.rbt_Total.TabStop = True
        Me.rbt_Total.Text = "汇总"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(10, 152)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 23)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "操作类型"
        '
        'bt_Print
        '
        Me.bt_Print.Location = New System.Drawing.Point(56, 458)
        Me.bt_Print.Name = "bt_Print"
        Me.bt_Print.Size = New System.Drawing.Size(75, 23)
        Me.bt_Print.TabIndex = 11
        Me.bt_Print.Text = "打印(&P)"
        Me.bt_Print.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lv_Total)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(203, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(778, 542)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "详细"
        '
        'lv_Total
        '
        Me.lv_Total.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lv_Total.GridLines = True
        Me.lv_Total.Location = New System.Drawing.Point(3, 17)
        Me.lv_Total.Name = "lv_Total"
        Me.lv_Total.Size = New System.Drawing.Size(772, 522)
        Me.lv_Total.TabIndex = 1
        Me.lv_Total.UseCompatibleStateImageBehavior = False
        Me.lv_Total.View = System.Windows.Forms.View.Details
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
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(992, 573)
        Me.TabControl1.TabIndex = 2
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 21)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(984, 548)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "工作量变化统计"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.dgvDetail)
        Me.TabPage2.Controls.Add(Me.GroupBox4)
        Me.TabPage2.Location = New System.Drawing.Point(4, 21)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(984, 548)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "流程扫描错误记录"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'dgvDetail
        '
        Me.dgvDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDetail.Location = New System.Drawing.Point(203, 3)
        Me.dgvDetail.Name = "dgvDetail"
        Me.dgvDetail.ReadOnly = True
        Me.dgvDetail.RowTemplate.Height = 23
        Me.dgvDetail.Size = New System.Drawing.Size(778, 542)
        Me.dgvDetail.TabIndex = 2
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.btnOut)
        Me.GroupBox4.Controls.Add(Me.btnSearch)
        Me.GroupBox4.Controls.Add(Me.txtFactureNO)
        Me.GroupBox4.Controls.Add(Me.cboEmploy)
        Me.GroupBox4.Controls.Add(Me.cboDept)
        Me.GroupBox4.Controls.Add(Me.GroupBox5)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox4.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(200, 542)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "检索条件"
        '
        'btnOut
        '
        Me.btnOut.Location = New System.Drawing.Point(56, 314)
        Me.btnOut.Name = "btnOut"
        Me.btnOut.Size = New System.Drawing.Size(80, 29)
        Me.btnOut.TabIndex = 11
        Me.btnOut.Text = "导出(&E)"
        '
        'btnSearch
        '
        Me.btnSearch.Location = New System.Drawing.Point(56, 272)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(80, 29)
        Me.btnSearch.TabIndex = 10
        Me.btnSearch.Text = "查询(&S)"
        '
        'txtFactureNO
        '
        Me.txtFactureNO.Location = New System.Drawing.Point(67, 109)
        Me.txtFactureNO.Name = "txtFactureNO"
        Me.txtFactureNO.Size = New System.Drawing.Size(121, 21)
        Me.txtFactureNO.TabIndex = 8
        '
        'cboEmploy
        '
        Me.cboEmploy.Location = New System.Drawing.Point(67, 70)
        Me.cboEmploy.Name = "cboEmploy"
        Me.cboEmploy.Size = New System.Drawing.Size(121, 20)
        Me.cboEmploy.TabIndex = 7
        '
        'cboDept
        '
        Me.cboDept.Location = New System.Drawing.Point(67, 31)
        Me.cboDept.Name = "cboDept"
        Me.cboDept.Size = New System.Drawing.Size(121, 20)
        Me.cboDept.TabIndex = 6
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.dtpStarTime)
        Me.GroupBox5.Controls.Add(Me.Label7)
        Me.GroupBox5.Controls.Add(Me.Label8)
        Me.GroupBox5.Controls.Add(Me.dtpEndTime)
        Me.GroupBox5.Location = New System.Drawing.Point(8, 154)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(186, 88)
        Me.GroupBox5.TabIndex = 5
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "时间"
        '
        'dtpStarTime
        '
        Me.dtpStarTime.Location = New System.Drawing.Point(58, 24)
        Me.dtpStarTime.Name = "dtpStarTime"
        Me.dtpStarTime.Size = New System.Drawing.Size(122, 21)
        Me.dtpStarTime.TabIndex = 3
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(13, 26)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(32, 21)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "起始"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(13, 55)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(32, 21)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "结束"
        '
        'dtpEndTime
        '
        Me.dtpEndTime.Location = New System.Drawing.Point(58, 56)
        Me.dtpEndTime.Name = "dtpEndTime"
        Me.dtpEndTime.Size = New System.Drawing.Size(122, 21)
        Me.dtpEndTime.TabIndex = 3
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(10, 112)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(48, 23)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "订单号"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(10, 72)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(32, 23)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "员工"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(10, 32)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(32, 23)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "部门"
        '
        'frmToothCC
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(992, 573)
        Me.Controls.Add(Me.TabControl1)
        Me.MaximizeBox = False
        Me.Name = "frmToothCC"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "产量变化"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        CType(Me.dgvDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
