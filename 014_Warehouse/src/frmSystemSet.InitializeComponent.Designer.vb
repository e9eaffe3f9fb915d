Partial Class frmSystemSet
    Inherits System.Windows.Forms.Form

    Private Sub InitializeComponent()
        Me.tabSystemSet = New TabControl : Me.TabPage1 = New TabPage("小数位数") : Me.TabPage2 = New TabPage("入库类型")
        Me.tpUpload = New TabPage("上传设置") : Me.tpInFound = New TabPage("质检内容") : Me.tpPostil = New TabPage("批号库存") : Me.tpOut = New TabPage("出库设置")
        Me.GroupBox1 = New GroupBox : Me.GroupBox2 = New GroupBox : Me.GroupBox3 = New GroupBox : Me.GroupBox4 = New GroupBox : Me.GroupBox5 = New GroupBox
        Me.grpUpload = New GroupBox : Me.Panel1 = New Panel : Me.Panel2 = New Panel : Me.PictureBox6 = New PictureBox
        Me.txtNumDigit = New TextBox : Me.txtUnitDigit = New TextBox : Me.txtAmountDigit = New TextBox : Me.txtFTP = New TextBox : Me.txtFTPport = New TextBox
        Me.txtFTPUser = New TextBox : Me.txtFTPPass = New TextBox : Me.QCContentTextBox = New TextBox : Me.txtStay = New TextBox
        Me.cboPJKind = New ComboBox : Me.KindComboBox = New ComboBox : Me.cboPostKind = New ComboBox : Me.cboPostName = New ComboBox : Me.cboDept = New ComboBox
        Me.cboProName = New ComboBox : Me.cboWork = New ComboBox : Me.cboKind = New ComboBox : Me.cboProkind = New ComboBox : Me.cboOutKind = New ComboBox
        Me.lstPJ = New ListBox : Me.lstUpload = New ListBox : Me.QCContentListBox = New ListBox : Me.QCListBox = New ListBox : Me.AllListBox = New ListBox
        Me.listWork = New ListBox : Me.lstAll = New ListBox : Me.lstPart = New ListBox : Me.lstPro = New ListBox : Me.lstNobleMDept = New ListBox
        Me.btnClose = New Button : Me.btnSave = New Button : Me.btnAddOne = New Button : Me.btnDeleteOne = New Button : Me.btnAddAll = New Button
        Me.btnDeleteAll = New Button : Me.DelQCButton = New Button : Me.AddQCButton = New Button : Me.cmdClose = New Button : Me.Button1 = New Button
        Me.Button2 = New Button : Me.cmdSave = New Button : Me.cmdAdd = New Button : Me.cmdDel = New Button : Me.cmdDelAll = New Button : Me.cmdAddAll = New Button
        Me.Button3 = New Button : Me.Button4 = New Button
        Me.chkCheckAll = New CheckBox : Me.chkOnlyCurrentDept = New CheckBox : Me.chkNoEmployName = New CheckBox : Me.chkNotPrice = New CheckBox
        Me.chklst = New CheckBox : Me.chkPjNum = New CheckBox : Me.chkInWarehouse = New CheckBox : Me.chkWHPrintDetail = New CheckBox : Me.chkAverage = New CheckBox
        Me.chkWHPrintSum = New CheckBox : Me.RadioButton1 = New RadioButton : Me.RadioButton2 = New RadioButton
        Me.labUpload = New Label : Me.Label2 = New Label : Me.Label3 = New Label : Me.Label4 = New Label : Me.Label5 = New Label : Me.Label6 = New Label
        Me.Label7 = New Label : Me.Label8 = New Label : Me.Label10 = New Label : Me.Label11 = New Label : Me.Label12 = New Label : Me.Label13 = New Label
        Me.Label14 = New Label : Me.Label15 = New Label : Me.Label61 = New Label : Me.Label63 = New Label : Me.Label64 = New Label : Me.Label102 = New Label
        Me.Label103 = New Label : Me.Label104 = New Label : Me.Label105 = New Label : Me.Label115 = New Label : Me.Label123 = New Label : Me.Label126 = New Label
        Me.Label128 = New Label : Me.Label129 = New Label : Me.Label130 = New Label
        Me.dgvList = New DataGridView : Me.dgvInKind = New DataGridView
        Me.Column1 = New DataGridViewCheckBoxColumn : Me.Column2 = New DataGridViewTextBoxColumn : Me.Column3 = New DataGridViewTextBoxColumn
        Me.Column4 = New DataGridViewTextBoxColumn : Me.Column5 = New DataGridViewTextBoxColumn : Me.Column6 = New DataGridViewTextBoxColumn
        Me.colInKind = New DataGridViewTextBoxColumn : Me.colDelete = New DataGridViewButtonColumn : Me.ID = New DataGridViewTextBoxColumn
        Me.SuspendLayout()

        Me.tabSystemSet.Dock = DockStyle.Fill
        Me.tabSystemSet.TabPages.AddRange(New TabPage() {Me.TabPage1, Me.TabPage2, Me.tpUpload, Me.tpInFound, Me.tpPostil, Me.tpOut})

        '小数位数
        Dim flp As FlowLayoutPanel = NewFlow(Me.TabPage1, DockStyle.Fill)
        Place(flp, Me.GroupBox5, "小数位数（0-5）", , True)
        flp = NewFlow(Me.GroupBox5, DockStyle.Fill)
        Place(flp, Me.Label10, "数量") : Place(flp, Me.txtNumDigit, , 50) : Place(flp, Me.Label11, "单价") : Place(flp, Me.txtUnitDigit, , 50)
        Place(flp, Me.Label12, "金额") : Place(flp, Me.txtAmountDigit, , 50, True)
        Place(flp, Me.Button3, "保存(&S)") : Place(flp, Me.Button4, "重置(&R)")

        '入库类型
        Me.colDelete.Text = "删除"
        Me.colDelete.UseColumnTextForButtonValue = True
        AddColumns(Me.dgvInKind, New DataGridViewColumn() {Me.colInKind, Me.colDelete, Me.ID}, New String() {"colInKind|入库类型", "colDelete|删除", "ID|"})
        Me.GroupBox4.Text = "入库类型（新行输入后保存，删除列删除）"
        Me.GroupBox4.Dock = DockStyle.Fill
        Me.dgvInKind.Dock = DockStyle.Fill
        Me.GroupBox4.Controls.Add(Me.dgvInKind)
        Me.TabPage2.Controls.Add(Me.GroupBox4)

        '上传设置：需上传的物品，FTP 服务器
        flp = NewFlow(Me.tpUpload, DockStyle.Fill)
        Place(flp, Me.grpUpload, "需上传的物品", , True) : Me.grpUpload.Height = 210
        Dim flpU As FlowLayoutPanel = NewFlow(Me.grpUpload, DockStyle.Fill)
        Place(flpU, Me.Label8, "种类") : Place(flpU, Me.cboPJKind, , , True)
        Place(flpU, Me.lstPJ) : Place(flpU, Me.btnAddOne, ">", 40) : Place(flpU, Me.btnAddAll, ">>", 40) : Place(flpU, Me.btnDeleteOne, "<", 40)
        Place(flpU, Me.btnDeleteAll, "<<", 40) : Place(flpU, Me.lstUpload) : Place(flpU, Me.labUpload, "双击移动")
        Place(flp, Me.GroupBox3, "FTP 服务器", , True) : Me.GroupBox3.Height = 80
        Dim flpF As FlowLayoutPanel = NewFlow(Me.GroupBox3, DockStyle.Fill)
        Place(flpF, Me.Label2, "地址") : Place(flpF, Me.txtFTP, , 160) : Place(flpF, Me.Label6, "端口") : Place(flpF, Me.txtFTPport, , 50)
        Place(flpF, Me.Label4, "用户") : Place(flpF, Me.txtFTPUser, , 90) : Place(flpF, Me.Label5, "密码") : Place(flpF, Me.txtFTPPass, , 90)
        Me.txtFTPPass.PasswordChar = "*"c
        Place(flp, Me.btnSave, "保存(&S)") : Place(flp, Me.btnClose, "关闭(&C)")

        '质检内容：物品（Kind='QCContent'，Value1 物品名称，Value2 质检内容）
        flp = NewFlow(Me.tpInFound, DockStyle.Fill)
        Place(flp, Me.Label105, "种类") : Place(flp, Me.KindComboBox, , , True)
        Place(flp, Me.Label102, "物品") : Place(flp, Me.AllListBox) : Place(flp, Me.Label103, "已设质检的物品") : Place(flp, Me.QCListBox)
        Place(flp, Me.Label104, "质检内容") : Place(flp, Me.QCContentListBox, , , True)
        Place(flp, Me.QCContentTextBox, , 300) : Place(flp, Me.AddQCButton, "添加(&A)") : Place(flp, Me.DelQCButton, "删除(&D)")

        '批号库存
        AddColumns(Me.dgvList, New DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column6}, _
                   New String() {"选择", "名称", "规格", "批号", "库存", "有效期"})
        Me.dgvList.AllowUserToAddRows = False
        flp = NewFlow(Me.tpPostil, DockStyle.Fill)
        Place(flp, Me.Label128, "种类") : Place(flp, Me.cboPostKind) : Place(flp, Me.Label129, "名称") : Place(flp, Me.cboPostName)
        Place(flp, Me.Button1, "查询(&Q)") : Place(flp, Me.chkCheckAll, "全选", , True)
        Place(flp, Me.dgvList, , 760, True) : Place(flp, Me.cmdClose, "关闭(&C)")

        '出库设置
        Me.cboOutKind.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cboOutKind.Items.AddRange(New Object() {"不按效期", "按失效日期", "按生产日期"})
        flp = NewFlow(Me.tpOut, DockStyle.Fill)
        Place(flp, Me.Label3, "出库方式") : Place(flp, Me.cboOutKind, , , True)
        Place(flp, Me.chkNotPrice, "单据不打印价格") : Place(flp, Me.chkPjNum, "多批号时手选批号", , True)
        Place(flp, Me.Label115, "领料出库后") : Place(flp, Me.chkWHPrintDetail, "打印领料单") : Place(flp, Me.chkWHPrintSum, "打印汇总单", , True)
        Place(flp, Me.cmdSave, "保存(&S)")

        Me.Controls.Add(Me.tabSystemSet)
        Me.ClientSize = New Size(800, 520)
        Me.Name = "frmSystemSet"
        Me.Text = "系统设置"
        Me.ResumeLayout(False)
    End Sub
End Class
