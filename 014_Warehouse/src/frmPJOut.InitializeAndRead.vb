Partial Public Class frmPJOut
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the container created first in InitializeComponent; mnu_Right is constructed with it
    ''' as its owner.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents btnSave As System.Windows.Forms.Button

    ''' <summary>
    ''' All controls are built and laid out here. The customer, producer and warehouse lists and the
    ''' digit settings are filled by the separate methods below.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.txtNO = New TextBox : Me.txtSaleNo = New TextBox : Me.txtPCoder = New TextBox : Me.txtPercent = New TextBox : Me.txtRealPrice = New TextBox
        Me.txtCCoder = New TextBox : Me.txtOneSum = New TextBox : Me.txtCell = New TextBox : Me.txtRemark = New TextBox : Me.BarcodeTextBox = New TextBox
        Me.ApprovePostilTextBox = New TextBox : Me.OutputRemarkTextBox = New TextBox : Me.txtPJAmount = New TextBox : Me.txtTKNum = New TextBox
        Me.txtPostilPJNum = New TextBox : Me.txtPriced = New TextBox
        Me.cboCustom = New ComboBox : Me.cboPayFormat = New ComboBox : Me.ProducerComboBox = New ComboBox : Me.cboName = New ComboBox
        Me.cboKind = New ComboBox : Me.cboFirst = New ComboBox : Me.cbo_Storage = New ComboBox : Me.cboUnit = New ComboBox : Me.cboPostil = New ComboBox
        Me.EndUseDateTimePicker = New DateTimePicker : Me.ProduceDateTimePicker = New DateTimePicker : Me.dtpDate = New DateTimePicker
        Me.SaleRadioButton = New RadioButton : Me.GetRadioButton = New RadioButton : Me.rdoRefunding = New RadioButton : Me.RdoNormal = New RadioButton
        Me.chkIsback = New CheckBox : Me.chkAutoPrint = New CheckBox
        Me.btnSelect = New Button : Me.btnCls = New Button : Me.btnSave = New Button
        Me.Label8 = New Label : Me.Label15 = New Label : Me.Label16 = New Label : Me.Label17 = New Label : Me.Label18 = New Label
        Me.Label19 = New Label : Me.Label20 = New Label : Me.Label21 = New Label : Me.Label22 = New Label : Me.Label23 = New Label
        Me.Label24 = New Label : Me.Label25 = New Label : Me.Label26 = New Label : Me.Label27 = New Label : Me.Label28 = New Label
        Me.Label29 = New Label : Me.Label30 = New Label : Me.Label31 = New Label : Me.Label32 = New Label : Me.Label33 = New Label
        Me.Label34 = New Label : Me.Label35 = New Label : Me.Label36 = New Label : Me.Label37 = New Label : Me.Label38 = New Label
        Me.Label39 = New Label : Me.Label40 = New Label : Me.lblItem06 = New Label : Me.lbCurrentUnit = New Label : Me.lblTKUnit = New Label
        Me.labUnit = New Label
        Me.Panel2 = New Panel
        Me.dgv_Result = New DataGridView
        Me.物品编码 = New DataGridViewTextBoxColumn : Me.名称 = New DataGridViewTextBoxColumn : Me.规格 = New DataGridViewTextBoxColumn
        Me.单位 = New DataGridViewTextBoxColumn : Me.数量 = New DataGridViewTextBoxColumn : Me.单价 = New DataGridViewTextBoxColumn
        Me.折扣 = New DataGridViewTextBoxColumn : Me.折后单价 = New DataGridViewTextBoxColumn : Me.金额 = New DataGridViewTextBoxColumn
        Me.条形码 = New DataGridViewTextBoxColumn : Me.生产厂家 = New DataGridViewTextBoxColumn : Me.批号 = New DataGridViewTextBoxColumn
        Me.批准文号 = New DataGridViewTextBoxColumn : Me.生产日期 = New DataGridViewTextBoxColumn : Me.有效期 = New DataGridViewTextBoxColumn
        Me.备注 = New DataGridViewTextBoxColumn : Me.PJID = New DataGridViewTextBoxColumn : Me.UnitID = New DataGridViewTextBoxColumn
        Me._BID = New DataGridViewTextBoxColumn : Me.IStk = New DataGridViewTextBoxColumn : Me.ISKind = New DataGridViewTextBoxColumn
        Me.ID = New DataGridViewTextBoxColumn
        Me.mnu_Right = New ContextMenuStrip(Me.components) : Me.mnuDelete = New ToolStripMenuItem("删除")
        Me.ctmMsg = New ContextMenu : Me.mnuDel = New MenuItem("删除")
        Me.pdoc = New System.Drawing.Printing.PrintDocument : Me.OldPrintDocument = New System.Drawing.Printing.PrintDocument
        Me.PrintPreviewDialog1 = New PrintPreviewDialog
        Me.SuspendLayout()

        Me.mnu_Right.Items.Add(Me.mnuDelete)
        Me.ctmMsg.MenuItems.Add(Me.mnuDel)
        '出库明细：物品、数量与价格，其后隐藏 PJID、UnitID、批次行（_BID）、批次库存（IStk）、批次类别（ISKind：0 入库单，1 退库单）、ID
        AddColumns(Me.dgv_Result, New DataGridViewColumn() {Me.物品编码, Me.名称, Me.规格, Me.单位, Me.数量, Me.单价, Me.折扣, Me.折后单价, Me.金额, _
            Me.条形码, Me.生产厂家, Me.批号, Me.批准文号, Me.生产日期, Me.有效期, Me.备注, Me.PJID, Me.UnitID, Me._BID, Me.IStk, Me.ISKind, Me.ID}, _
            New String() {"物品编码", "名称", "规格", "单位", "数量", "单价", "折扣", "折后单价", "金额", "条形码", "生产厂家", "批号", "批准文号", _
                          "生产日期", "有效期", "备注", "PJID|", "UnitID|", "_BID|", "IStk|", "ISKind|", "ID|"})
        Me.dgv_Result.ContextMenuStrip = Me.mnu_Right
        Me.dgv_Result.AllowUserToAddRows = False
        Me.dgv_Result.Dock = DockStyle.Fill

        Dim flp As FlowLayoutPanel = NewFlow(Me, DockStyle.Top, 96)
        Place(flp, Me.SaleRadioButton, "销售") : Place(flp, Me.GetRadioButton, "领用") : Place(flp, Me.Label15, "客户编码") : Place(flp, Me.txtCCoder, , 80)
        Place(flp, Me.Label16, "客户/部门") : Place(flp, Me.cboCustom, , 180) : Place(flp, Me.Label25, "电话") : Place(flp, Me.txtCell, , 100, True)
        Place(flp, Me.Label17, "单号") : Place(flp, Me.txtNO, , 100) : Place(flp, Me.Label38, "出库单号") : Place(flp, Me.txtSaleNo, , 110)
        Place(flp, Me.Label35, "出库仓库") : Place(flp, Me.cbo_Storage) : Place(flp, Me.Label37, "日期") : Place(flp, Me.dtpDate, , , True)
        Place(flp, Me.Label24, "付款方式") : Place(flp, Me.cboPayFormat, , 90) : Place(flp, Me.Label8, "已付款") : Place(flp, Me.txtPriced, , 80)
        Place(flp, Me.lblItem06, "备注") : Place(flp, Me.txtRemark, , 260) : Place(flp, Me.chkIsback, "退货") : Place(flp, Me.chkAutoPrint, "自动打印")

        Dim flpItem As FlowLayoutPanel = NewFlow(Me, DockStyle.Top, 128)
        Place(flpItem, Me.Label18, "物品编码") : Place(flpItem, Me.txtPCoder, , 80) : Place(flpItem, Me.Label39, "大类") : Place(flpItem, Me.cboFirst, , 100)
        Place(flpItem, Me.Label33, "种类") : Place(flpItem, Me.cboKind, , 100) : Place(flpItem, Me.Label32, "名称") : Place(flpItem, Me.cboName, , 160)
        Place(flpItem, Me.Label26, "条形码") : Place(flpItem, Me.BarcodeTextBox, , 100, True)
        Place(flpItem, Me.Label27, "生产厂家") : Place(flpItem, Me.ProducerComboBox) : Place(flpItem, Me.Label31, "批号") : Place(flpItem, Me.cboPostil, , 100)
        Place(flpItem, Me.Label40, "批号库存") : Place(flpItem, Me.txtPostilPJNum, , 60) : Place(flpItem, Me.labUnit) : Place(flpItem, Me.Label28, "批准文号")
        Place(flpItem, Me.ApprovePostilTextBox, , 90) : Place(flpItem, Me.Label29, "生产日期") : Place(flpItem, Me.ProduceDateTimePicker, , 100)
        Place(flpItem, Me.Label30, "有效期") : Place(flpItem, Me.EndUseDateTimePicker, , 100, True)
        Place(flpItem, Me.Label34, "数量") : Place(flpItem, Me.txtPJAmount, , 60) : Place(flpItem, Me.cboUnit, , 60) : Place(flpItem, Me.lbCurrentUnit)
        Place(flpItem, Me.Label19, "单价") : Place(flpItem, Me.txtOneSum, , 70) : Place(flpItem, Me.Label20, "折扣%") : Place(flpItem, Me.txtPercent, , 50)
        Place(flpItem, Me.Label21, "折后单价") : Place(flpItem, Me.txtRealPrice, , 70) : Place(flpItem, Me.Label22, "备注") : Place(flpItem, Me.OutputRemarkTextBox)
        Place(flpItem, Me.Panel2) : Me.Panel2.Size = New Size(330, 28)
        Dim flpTK As FlowLayoutPanel = NewFlow(Me.Panel2, DockStyle.Fill)
        Place(flpTK, Me.RdoNormal, "出库") : Place(flpTK, Me.rdoRefunding, "退库") : Place(flpTK, Me.Label36, "退库数量") : Place(flpTK, Me.txtTKNum, , 60)
        Place(flpTK, Me.lblTKUnit)
        Place(flpItem, Me.btnSelect, "加入(&A)") : Place(flpItem, Me.btnCls, "清除(&C)")
        Place(NewFlow(Me, DockStyle.Bottom, 36), Me.btnSave, "保存(&S)")
        Me.ProduceDateTimePicker.Enabled = False
        Me.EndUseDateTimePicker.Enabled = False
        Me.txtPostilPJNum.ReadOnly = True
        Me.txtTKNum.Enabled = False
        Me.SaleRadioButton.Checked = True
        Me.RdoNormal.Checked = True

        Me.Controls.Add(Me.dgv_Result)
        Me.dgv_Result.BringToFront()
        Me.ClientSize = New Size(960, 600)
        Me.Name = "frmPJOut"
        Me.Text = "出库"
        Me.ResumeLayout(False)
    End Sub

    '数量、单价、金额的小数位数（SystemSet 'XiaoshuSet'：Value1 数量，Value2 单价，Value4 金额）
    Private Sub ReadSystem()
        Dim dt As DataTable = ParamTable("select top 1 Value1,Value2,Value4 from SystemSet where Kind='XiaoshuSet'")
        ' With no XiaoshuSet row, NumDigit, UnitDigit and AmountDigit keep the values they already
        ' hold. A non-numeric column likewise leaves its own digit count unchanged.
        If dt.Rows.Count = 0 Then Exit Sub
        If IsNumeric(dt.Rows(0)(0) & "") Then NumDigit = CInt(dt.Rows(0)(0))
        If IsNumeric(dt.Rows(0)(1) & "") Then UnitDigit = CInt(dt.Rows(0)(1))
        If IsNumeric(dt.Rows(0)(2) & "") Then AmountDigit = CInt(dt.Rows(0)(2))
    End Sub

    '销售：客户（医院）
    Private Sub getCName()
        ' Hospitals are listed unless IsExist is 1, with a null IsExist counting as 0. cboCustom
        ' is shared with selectCustom, so the list depends on which method ran last.
        ResultToCBO(cboCustom, "select Name from Hospital where Isnull(IsExist,0)<>1 order by Name")
    End Sub

    '领用：部门
    Private Sub selectCustom()
        ' Departments are listed only when IsExist is 0 or null, ordered by Dorder first and then
        ' by name.
        ResultToCBO(cboCustom, "select Name from Dept where Isnull(IsExist,0)=0 order by Dorder,Name")
    End Sub

    Private Sub GetProducer()
        ResultToCBO(ProducerComboBox, "select distinct Producer from BDetail where Isnull(Producer,'')<>'' order by Producer")
    End Sub

    Private Sub WareHouse_Binding()
        cbo_Storage.DisplayMember = "Name"
        cbo_Storage.ValueMember = "ID"
        ' DisplayMember and ValueMember are set before DataSource, so the rows bind by Name and ID
        ' at once. readDBInfo later picks a warehouse by setting Text to its name.
        cbo_Storage.DataSource = ParamTable("select ID,Name from WareHouse order by ID")
    End Sub

    '打开已有的出库单
    Private Sub readDBInfo(ByVal strSaleID As String)
        ' Val turns a non-numeric ID into 0. The warehouse is read by name through a subquery on
        ' WHID, so it can be matched against cbo_Storage's text.
        Dim dt As DataTable = ParamTable("select BillNo,Invoice,CName,SDate,(select Name from WareHouse where ID=WHID),Remark,Priced,IsSell from Sale where ID=@p0", Val(strSaleID))
        If dt.Rows.Count = 0 Then Exit Sub
        txtSaleNo.Text = dt.Rows(0)(0) & ""
        txtNO.Text = dt.Rows(0)(1) & ""
        ' Only IsSell = 1 selects sale; 0, null or any other value selects requisition.
        If Val(dt.Rows(0)(7) & "") = 1 Then SaleRadioButton.Checked = True Else GetRadioButton.Checked = True
        cboCustom.Text = dt.Rows(0)(2) & ""
        If Not IsDBNull(dt.Rows(0)(3)) Then dtpDate.Value = dt.Rows(0)(3)
        cbo_Storage.Text = dt.Rows(0)(4) & ""
        txtRemark.Text = dt.Rows(0)(5) & ""
        txtPriced.Text = Val(dt.Rows(0)(6) & "")
        ' The grid is cleared first so that reopening a bill does not append to lines already
        ' shown.
        dgv_Result.Rows.Clear()
        ' The select returns 22 columns in the grid's column order, so ItemArray is added
        ' positionally. 批准文号 comes back empty, 生产日期 null and IStk 0, and a null Kind becomes 0.
        For Each dr As DataRow In ParamTable("select (select Symbol from PJ where ID=PJID),Name,Type,Unit,Num,Price,PayPercent,OneSum,RealPrice,Barcode,Producer," & _
                                             "PostilNumber,'',null,EndUseDateTime,InputRemark,PJID,UnitID,BID,0,Isnull(Kind,0),ID from Detail where SID=@p0 order by ID", Val(strSaleID)).Rows
            dgv_Result.Rows.Add(dr.ItemArray)
        Next
    End Sub

    '出库草稿：程序目录下 PJOut.xml（出库明细表）中的行
    Private Sub ReadXML()
        Dim strFile As String = IO.Path.Combine(Application.StartupPath, "PJOut.xml")
        If Not IO.File.Exists(strFile) Then Exit Sub
        Dim ds As New DataSet
        ds.ReadXml(strFile)
        ' Only the first table is read. An XML file with no table adds nothing.
        If ds.Tables.Count = 0 Then Exit Sub
        For Each dr As DataRow In ds.Tables(0).Rows
            ' Each XML row becomes a new grid row. Only columns whose names match a grid column
            ' are copied, and grid cells with no matching XML column stay empty.
            Dim n As Integer = dgv_Result.Rows.Add()
            For Each col As DataColumn In ds.Tables(0).Columns
                If dgv_Result.Columns.Contains(col.ColumnName) Then dgv_Result.Rows(n).Cells(col.ColumnName).Value = dr(col)
            Next
        Next
    End Sub
End Class
