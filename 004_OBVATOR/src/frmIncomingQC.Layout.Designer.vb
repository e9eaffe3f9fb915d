Partial Class frmIncomingQC
    Inherits System.Windows.Forms.Form

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.btnClosed = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnRecieve = New System.Windows.Forms.Button
        Me.btnPhoto = New System.Windows.Forms.Button
        Me.btnWait = New System.Windows.Forms.Button
        Me.ckbPhoto = New System.Windows.Forms.CheckBox
        Me.btnReback = New System.Windows.Forms.Button
        Me.groupBox3 = New System.Windows.Forms.GroupBox
        Me.PicFacphoto = New System.Windows.Forms.PictureBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.LabMax = New System.Windows.Forms.Label
        Me.LabPage = New System.Windows.Forms.Label
        Me.LabNext = New System.Windows.Forms.Label
        Me.LabFirstPage = New System.Windows.Forms.Label
        Me.LabLast = New System.Windows.Forms.Label
        Me.groupBox2 = New System.Windows.Forms.GroupBox
        Me.dgvQC = New System.Windows.Forms.DataGridView
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.QCCont = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Qua = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NotQua = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.groupBox1 = New System.Windows.Forms.GroupBox
        Me.txtSalesMan = New System.Windows.Forms.TextBox
        Me.DgvMAnnex = New System.Windows.Forms.DataGridView
        Me.colMAnnex = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.MannexNum = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.OldMannex = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.OldMannexNum = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.MannIsDelete = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DeleteMannex = New System.Windows.Forms.ToolStripMenuItem
        Me.cmbArea = New System.Windows.Forms.ComboBox
        Me.cmbHospital = New System.Windows.Forms.ComboBox
        Me.cmbDoctorName = New System.Windows.Forms.ComboBox
        Me.DTPAccTime = New System.Windows.Forms.DateTimePicker
        Me.DTPDeTime = New System.Windows.Forms.DateTimePicker
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.label2 = New System.Windows.Forms.Label
        Me.txtPatientName = New System.Windows.Forms.TextBox
        Me.txtRemark = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtBoxNo = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtFactureNo = New System.Windows.Forms.TextBox
        Me.label1 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.dgvFnoDetail = New DataGridViewEx.DgvEx
        Me.OldToothkind = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.OldColor = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.义齿 = New DataGridViewEx.DataGridViewComboEditBoxColumn
        Me.颜色 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.牙位 = New System.Windows.Forms.DataGridViewImageColumn
        Me.数量 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.IsDelete = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NewPos = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmniFDDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.btnCR = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.pnlLeft = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.groupBox3.SuspendLayout()
        CType(Me.PicFacphoto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.groupBox2.SuspendLayout()
        CType(Me.dgvQC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.groupBox1.SuspendLayout()
        CType(Me.DgvMAnnex, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.dgvFnoDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.pnlLeft.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClosed
        '
        Me.btnClosed.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClosed.Location = New System.Drawing.Point(908, 9)
        Me.btnClosed.Name = "btnClosed"
        Me.btnClosed.Size = New System.Drawing.Size(75, 25)
        Me.btnClosed.TabIndex = 15
        Me.btnClosed.Text = "关闭(&C)"
        Me.btnClosed.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.Location = New System.Drawing.Point(814, 9)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(75, 25)
        Me.btnPrint.TabIndex = 13
        Me.btnPrint.Text = "打印(&P)"
        Me.btnPrint.UseVisualStyleBackColor = True
        Me.btnPrint.Visible = False
        '
        'btnRecieve
        '
        Me.btnRecieve.Location = New System.Drawing.Point(301, 6)
        Me.btnRecieve.Name = "btnRecieve"
        Me.btnRecieve.Size = New System.Drawing.Size(126, 31)
        Me.btnRecieve.TabIndex = 14
        Me.btnRecieve.Text = "入厂质检合格(&S)"
        Me.btnRecieve.UseVisualStyleBackColor = True
        '
        'btnPhoto
        '
        Me.btnPhoto.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPhoto.Location = New System.Drawing.Point(720, 9)
        Me.btnPhoto.Name = "btnPhoto"
        Me.btnPhoto.Size = New System.Drawing.Size(75, 25)
        Me.btnPhoto.TabIndex = 11
        Me.btnPhoto.Text = "拍照(&G)"
        Me.btnPhoto.UseVisualStyleBackColor = True
        Me.btnPhoto.Visible = False
        '
        'btnWait
        '
        Me.btnWait.Location = New System.Drawing.Point(205, 6)
        Me.btnWait.Name = "btnWait"
        Me.btnWait.Size = New System.Drawing.Size(90, 31)
        Me.btnWait.TabIndex = 12
        Me.btnWait.Text = "待问(&W)"
        Me.btnWait.UseVisualStyleBackColor = True
        '
        'ckbPhoto
        '
        Me.ckbPhoto.AutoSize = True
        Me.ckbPhoto.Location = New System.Drawing.Point(3, 3)
        Me.ckbPhoto.Name = "ckbPhoto"
        Me.ckbPhoto.Size = New System.Drawing.Size(132, 16)
        Me.ckbPhoto.TabIndex = 2
        Me.ckbPhoto.Text = "扫描条码时自动拍照"
        Me.ckbPhoto.UseVisualStyleBackColor = True
        Me.ckbPhoto.Visible = False
        '
        'btnReback
        '
        Me.btnReback.Location = New System.Drawing.Point(109, 6)
        Me.btnReback.Name = "btnReback"
        Me.btnReback.Size = New System.Drawing.Size(90, 31)
        Me.btnReback.TabIndex = 10
        Me.btnReback.Text = "退模(&R)"
        Me.btnReback.UseVisualStyleBackColor = True
        '
        'groupBox3
        '
        Me.groupBox3.Controls.Add(Me.PicFacphoto)
        Me.groupBox3.Controls.Add(Me.Panel3)
        Me.groupBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.groupBox3.Location = New System.Drawing.Point(0, 225)
        Me.groupBox3.Name = "groupBox3"
        Me.groupBox3.Size = New System.Drawing.Size(576, 327)
        Me.groupBox3.TabIndex = 9
        Me.groupBox3.TabStop = False
        Me.groupBox3.Text = "订单照片"
        '
        'PicFacphoto
        '
        Me.PicFacphoto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicFacphoto.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PicFacphoto.Location = New System.Drawing.Point(3, 17)
        Me.PicFacphoto.Name = "PicFacphoto"
        Me.PicFacphoto.Size = New System.Drawing.Size(570, 283)
        Me.PicFacphoto.TabIndex = 0
        Me.PicFacphoto.TabStop = False
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.ckbPhoto)
        Me.Panel3.Controls.Add(Me.LabMax)
        Me.Panel3.Controls.Add(Me.LabPage)
        Me.Panel3.Controls.Add(Me.LabNext)
        Me.Panel3.Controls.Add(Me.LabFirstPage)
        Me.Panel3.Controls.Add(Me.LabLast)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(3, 300)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(570, 24)
        Me.Panel3.TabIndex = 8
        '
        'LabMax
        '
        Me.LabMax.AutoSize = True
        Me.LabMax.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LabMax.ForeColor = System.Drawing.Color.Blue
        Me.LabMax.Location = New System.Drawing.Point(414, 4)
        Me.LabMax.Name = "LabMax"
        Me.LabMax.Size = New System.Drawing.Size(29, 12)
        Me.LabMax.TabIndex = 7
        Me.LabMax.Text = "尾页"
        Me.LabMax.Visible = False
        '
        'LabPage
        '
        Me.LabPage.AutoSize = True
        Me.LabPage.Location = New System.Drawing.Point(323, 4)
        Me.LabPage.Name = "LabPage"
        Me.LabPage.Size = New System.Drawing.Size(29, 12)
        Me.LabPage.TabIndex = 3
        Me.LabPage.Text = "1/12"
        Me.LabPage.Visible = False
        '
        'LabNext
        '
        Me.LabNext.AutoSize = True
        Me.LabNext.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LabNext.ForeColor = System.Drawing.Color.Blue
        Me.LabNext.Location = New System.Drawing.Point(361, 4)
        Me.LabNext.Name = "LabNext"
        Me.LabNext.Size = New System.Drawing.Size(41, 12)
        Me.LabNext.TabIndex = 6
        Me.LabNext.Text = "下一页"
        Me.LabNext.Visible = False
        '
        'LabFirstPage
        '
        Me.LabFirstPage.AutoSize = True
        Me.LabFirstPage.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LabFirstPage.ForeColor = System.Drawing.Color.Blue
        Me.LabFirstPage.Location = New System.Drawing.Point(238, 4)
        Me.LabFirstPage.Name = "LabFirstPage"
        Me.LabFirstPage.Size = New System.Drawing.Size(29, 12)
        Me.LabFirstPage.TabIndex = 4
        Me.LabFirstPage.Text = "首页"
        Me.LabFirstPage.Visible = False
        '
        'LabLast
        '
        Me.LabLast.AutoSize = True
        Me.LabLast.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LabLast.ForeColor = System.Drawing.Color.Blue
        Me.LabLast.Location = New System.Drawing.Point(273, 4)
        Me.LabLast.Name = "LabLast"
        Me.LabLast.Size = New System.Drawing.Size(41, 12)
        Me.LabLast.TabIndex = 5
        Me.LabLast.Text = "上一页"
        Me.LabLast.Visible = False
        '
        'groupBox2
        '
        Me.groupBox2.Controls.Add(Me.dgvQC)
        Me.groupBox2.Dock = System.Windows.Forms.DockStyle.Top
        Me.groupBox2.Location = New System.Drawing.Point(0, 0)
        Me.groupBox2.Name = "groupBox2"
        Me.groupBox2.Size = New System.Drawing.Size(576, 225)
        Me.groupBox2.TabIndex = 8
        Me.groupBox2.TabStop = False
        Me.groupBox2.Text = "质检标准"
        '
        'dgvQC
        '
        Me.dgvQC.AllowUserToDeleteRows = False
        Me.dgvQC.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvQC.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvQC.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ID, Me.QCCont, Me.Qua, Me.NotQua})
        Me.dgvQC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvQC.Location = New System.Drawing.Point(3, 17)
        Me.dgvQC.Name = "dgvQC"
        Me.dgvQC.ReadOnly = True
        Me.dgvQC.RowTemplate.Height = 23
        Me.dgvQC.Size = New System.Drawing.Size(570, 205)
        Me.dgvQC.TabIndex = 4
        '
        'ID
        '
        Me.ID.HeaderText = "ID"
        Me.ID.Name = "ID"
        Me.ID.ReadOnly = True
        Me.ID.Visible = False
        '
        'QCCont
        '
        Me.QCCont.HeaderText = "质检内容"
        Me.QCCont.Name = "QCCont"
        Me.QCCont.ReadOnly = True
        '
        'Qua
        '
        Me.Qua.FillWeight = 30.0!
        Me.Qua.HeaderText = "合格"
        Me.Qua.Name = "Qua"
        Me.Qua.ReadOnly = True
        Me.Qua.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'NotQua
        '
        Me.NotQua.FillWeight = 30.0!
        Me.NotQua.HeaderText = "不合格"
        Me.NotQua.Name = "NotQua"
        Me.NotQua.ReadOnly = True
        '
        'groupBox1
        '
        Me.groupBox1.Controls.Add(Me.txtSalesMan)
        Me.groupBox1.Controls.Add(Me.DgvMAnnex)
        Me.groupBox1.Controls.Add(Me.cmbArea)
        Me.groupBox1.Controls.Add(Me.cmbHospital)
        Me.groupBox1.Controls.Add(Me.cmbDoctorName)
        Me.groupBox1.Controls.Add(Me.DTPAccTime)
        Me.groupBox1.Controls.Add(Me.DTPDeTime)
        Me.groupBox1.Controls.Add(Me.Label10)
        Me.groupBox1.Controls.Add(Me.Label12)
        Me.groupBox1.Controls.Add(Me.Label6)
        Me.groupBox1.Controls.Add(Me.label2)
        Me.groupBox1.Controls.Add(Me.txtPatientName)
        Me.groupBox1.Controls.Add(Me.txtRemark)
        Me.groupBox1.Controls.Add(Me.Label11)
        Me.groupBox1.Controls.Add(Me.Label8)
        Me.groupBox1.Controls.Add(Me.Label5)
        Me.groupBox1.Controls.Add(Me.txtBoxNo)
        Me.groupBox1.Controls.Add(Me.Label3)
        Me.groupBox1.Controls.Add(Me.txtFactureNo)
        Me.groupBox1.Controls.Add(Me.label1)
        Me.groupBox1.Controls.Add(Me.Label4)
        Me.groupBox1.Controls.Add(Me.Label9)
        Me.groupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.groupBox1.Location = New System.Drawing.Point(0, 0)
        Me.groupBox1.Name = "groupBox1"
        Me.groupBox1.Size = New System.Drawing.Size(416, 225)
        Me.groupBox1.TabIndex = 7
        Me.groupBox1.TabStop = False
        Me.groupBox1.Text = "订单信息"
        '
        'txtSalesMan
        '
        Me.txtSalesMan.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSalesMan.Location = New System.Drawing.Point(168, 55)
        Me.txtSalesMan.Name = "txtSalesMan"
        Me.txtSalesMan.ReadOnly = True
        Me.txtSalesMan.Size = New System.Drawing.Size(70, 21)
        Me.txtSalesMan.TabIndex = 12
        '
        'DgvMAnnex
        '
        Me.DgvMAnnex.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DgvMAnnex.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvMAnnex.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colMAnnex, Me.MannexNum, Me.OldMannex, Me.OldMannexNum, Me.MannIsDelete})
        Me.DgvMAnnex.ContextMenuStrip = Me.ContextMenuStrip1
        Me.DgvMAnnex.Location = New System.Drawing.Point(244, 54)
        Me.DgvMAnnex.Name = "DgvMAnnex"
        Me.DgvMAnnex.RowHeadersVisible = False
        Me.DgvMAnnex.RowTemplate.Height = 23
        Me.DgvMAnnex.Size = New System.Drawing.Size(166, 85)
        Me.DgvMAnnex.TabIndex = 10
        '
        'colMAnnex
        '
        Me.colMAnnex.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.colMAnnex.HeaderText = "随单附件"
        Me.colMAnnex.Name = "colMAnnex"
        Me.colMAnnex.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colMAnnex.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'MannexNum
        '
        Me.MannexNum.HeaderText = "数量"
        Me.MannexNum.Name = "MannexNum"
        '
        'OldMannex
        '
        Me.OldMannex.HeaderText = "OldMannex"
        Me.OldMannex.Name = "OldMannex"
        Me.OldMannex.Visible = False
        '
        'OldMannexNum
        '
        Me.OldMannexNum.HeaderText = "OldMannexNum"
        Me.OldMannexNum.Name = "OldMannexNum"
        Me.OldMannexNum.Visible = False
        '
        'MannIsDelete
        '
        Me.MannIsDelete.HeaderText = "MannIsDelete"
        Me.MannIsDelete.Name = "MannIsDelete"
        Me.MannIsDelete.Visible = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeleteMannex})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(113, 26)
        '
        'DeleteMannex
        '
        Me.DeleteMannex.Name = "DeleteMannex"
        Me.DeleteMannex.Size = New System.Drawing.Size(112, 22)
        Me.DeleteMannex.Text = "删除(&D)"
        '
        'cmbArea
        '
        Me.cmbArea.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbArea.FormattingEnabled = True
        Me.cmbArea.Location = New System.Drawing.Point(42, 55)
        Me.cmbArea.Name = "cmbArea"
        Me.cmbArea.Size = New System.Drawing.Size(91, 20)
        Me.cmbArea.TabIndex = 3
        '
        'cmbHospital
        '
        Me.cmbHospital.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbHospital.FormattingEnabled = True
        Me.cmbHospital.Location = New System.Drawing.Point(42, 87)
        Me.cmbHospital.Name = "cmbHospital"
        Me.cmbHospital.Size = New System.Drawing.Size(196, 20)
        Me.cmbHospital.TabIndex = 4
        '
        'cmbDoctorName
        '
        Me.cmbDoctorName.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbDoctorName.FormattingEnabled = True
        Me.cmbDoctorName.Location = New System.Drawing.Point(42, 119)
        Me.cmbDoctorName.Name = "cmbDoctorName"
        Me.cmbDoctorName.Size = New System.Drawing.Size(92, 20)
        Me.cmbDoctorName.TabIndex = 5
        '
        'DTPAccTime
        '
        Me.DTPAccTime.Enabled = False
        Me.DTPAccTime.Location = New System.Drawing.Point(266, 196)
        Me.DTPAccTime.Name = "DTPAccTime"
        Me.DTPAccTime.Size = New System.Drawing.Size(143, 21)
        Me.DTPAccTime.TabIndex = 8
        '
        'DTPDeTime
        '
        Me.DTPDeTime.Location = New System.Drawing.Point(42, 196)
        Me.DTPDeTime.Name = "DTPDeTime"
        Me.DTPDeTime.Size = New System.Drawing.Size(147, 21)
        Me.DTPDeTime.TabIndex = 7
        Me.DTPDeTime.Value = New Date(2013, 8, 15, 0, 0, 0, 0)
        '
        'Label10
        '
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label10.Location = New System.Drawing.Point(2, 48)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(410, 1)
        Me.Label10.TabIndex = 3
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(208, 200)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(53, 12)
        Me.Label12.TabIndex = 2
        Me.Label12.Text = "收模时间"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(7, 56)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(29, 12)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "地区"
        '
        'label2
        '
        Me.label2.AutoSize = True
        Me.label2.Location = New System.Drawing.Point(251, 22)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(29, 12)
        Me.label2.TabIndex = 2
        Me.label2.Text = "盒号"
        '
        'txtPatientName
        '
        Me.txtPatientName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPatientName.Location = New System.Drawing.Point(168, 118)
        Me.txtPatientName.Name = "txtPatientName"
        Me.txtPatientName.Size = New System.Drawing.Size(70, 21)
        Me.txtPatientName.TabIndex = 6
        '
        'txtRemark
        '
        Me.txtRemark.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRemark.Location = New System.Drawing.Point(42, 145)
        Me.txtRemark.Multiline = True
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.Size = New System.Drawing.Size(368, 42)
        Me.txtRemark.TabIndex = 9
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(2, 200)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(41, 12)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "预交货"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(7, 159)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(29, 12)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "备注"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(7, 122)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 12)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "医生"
        '
        'txtBoxNo
        '
        Me.txtBoxNo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtBoxNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBoxNo.Location = New System.Drawing.Point(284, 18)
        Me.txtBoxNo.Name = "txtBoxNo"
        Me.txtBoxNo.Size = New System.Drawing.Size(125, 21)
        Me.txtBoxNo.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 89)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "医院"
        '
        'txtFactureNo
        '
        Me.txtFactureNo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtFactureNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFactureNo.Location = New System.Drawing.Point(42, 18)
        Me.txtFactureNo.Name = "txtFactureNo"
        Me.txtFactureNo.Size = New System.Drawing.Size(196, 21)
        Me.txtFactureNo.TabIndex = 1
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(7, 22)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(29, 12)
        Me.label1.TabIndex = 0
        Me.label1.Text = "单号"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(140, 58)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 12)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "业务"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(140, 122)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(29, 12)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "患者"
        '
        'dgvFnoDetail
        '
        Me.dgvFnoDetail.AllowUserToResizeRows = False
        Me.dgvFnoDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFnoDetail.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.OldToothkind, Me.OldColor, Me.义齿, Me.颜色, Me.牙位, Me.数量, Me.IsDelete, Me.NewPos})
        Me.dgvFnoDetail.ContextMenuStrip = Me.ContextMenuStrip2
        Me.dgvFnoDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvFnoDetail.Location = New System.Drawing.Point(3, 17)
        Me.dgvFnoDetail.Name = "dgvFnoDetail"
        Me.dgvFnoDetail.RowHeadersVisible = False
        Me.dgvFnoDetail.RowTemplate.Height = 23
        Me.dgvFnoDetail.Size = New System.Drawing.Size(410, 307)
        Me.dgvFnoDetail.TabIndex = 22
        '
        'OldToothkind
        '
        Me.OldToothkind.HeaderText = "OldToothkind"
        Me.OldToothkind.Name = "OldToothkind"
        Me.OldToothkind.Visible = False
        '
        'OldColor
        '
        Me.OldColor.HeaderText = "OldColor"
        Me.OldColor.Name = "OldColor"
        Me.OldColor.Visible = False
        '
        '义齿
        '
        Me.义齿.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.义齿.HeaderText = "修复项目"
        Me.义齿.Name = "义齿"
        Me.义齿.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.义齿.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.义齿.Width = 170
        '
        '颜色
        '
        Me.颜色.HeaderText = "颜色"
        Me.颜色.Name = "颜色"
        Me.颜色.Width = 40
        '
        '牙位
        '
        Me.牙位.HeaderText = "牙位"
        Me.牙位.Name = "牙位"
        Me.牙位.ReadOnly = True
        Me.牙位.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.牙位.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.牙位.Width = 150
        '
        '数量
        '
        Me.数量.HeaderText = "数量"
        Me.数量.Name = "数量"
        Me.数量.ReadOnly = True
        Me.数量.Width = 40
        '
        'IsDelete
        '
        Me.IsDelete.HeaderText = "IsDelete"
        Me.IsDelete.Name = "IsDelete"
        Me.IsDelete.Visible = False
        '
        'NewPos
        '
        Me.NewPos.HeaderText = "NewPos"
        Me.NewPos.Name = "NewPos"
        Me.NewPos.Visible = False
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmniFDDelete})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(113, 26)
        '
        'tsmniFDDelete
        '
        Me.tsmniFDDelete.Name = "tsmniFDDelete"
        Me.tsmniFDDelete.Size = New System.Drawing.Size(112, 22)
        Me.tsmniFDDelete.Text = "删除(&D)"
        '
        'btnCR
        '
        Me.btnCR.Location = New System.Drawing.Point(3, 6)
        Me.btnCR.Name = "btnCR"
        Me.btnCR.Size = New System.Drawing.Size(100, 31)
        Me.btnCR.TabIndex = 16
        Me.btnCR.Text = "让步接收(&M)"
        Me.btnCR.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.dgvFnoDetail)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox4.Location = New System.Drawing.Point(0, 225)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(416, 327)
        Me.GroupBox4.TabIndex = 23
        Me.GroupBox4.TabStop = False
        '
        'pnlLeft
        '
        Me.pnlLeft.Controls.Add(Me.GroupBox4)
        Me.pnlLeft.Controls.Add(Me.groupBox1)
        Me.pnlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlLeft.Location = New System.Drawing.Point(0, 0)
        Me.pnlLeft.Name = "pnlLeft"
        Me.pnlLeft.Size = New System.Drawing.Size(416, 552)
        Me.pnlLeft.TabIndex = 24
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnCR)
        Me.Panel1.Controls.Add(Me.btnReback)
        Me.Panel1.Controls.Add(Me.btnWait)
        Me.Panel1.Controls.Add(Me.btnRecieve)
        Me.Panel1.Controls.Add(Me.btnClosed)
        Me.Panel1.Controls.Add(Me.btnPhoto)
        Me.Panel1.Controls.Add(Me.btnPrint)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 552)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(992, 40)
        Me.Panel1.TabIndex = 25
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.groupBox3)
        Me.Panel2.Controls.Add(Me.groupBox2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(416, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(576, 552)
        Me.Panel2.TabIndex = 26
        '
        'frmIncomingQC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(992, 592)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.pnlLeft)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmIncomingQC"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "入厂质检"
        Me.groupBox3.ResumeLayout(False)
        CType(Me.PicFacphoto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.groupBox2.ResumeLayout(False)
        CType(Me.dgvQC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.groupBox1.ResumeLayout(False)
        Me.groupBox1.PerformLayout()
        CType(Me.DgvMAnnex, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.dgvFnoDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.pnlLeft.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
