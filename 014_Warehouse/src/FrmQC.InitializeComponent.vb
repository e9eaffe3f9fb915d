Imports System.Data.SqlClient
Imports WareHouseHLL.CreateRecord

Partial Public Class FrmQC
    Inherits System.Windows.Forms.Form


#Region " Windows 窗体设计器生成的代码 "

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.GroupBox1 = New GroupBox : Me.GroupBox3 = New GroupBox
        Me.Panel1 = New Panel : Me.Panel2 = New Panel : Me.pnlDeal = New Panel
        Me.lblItem04 = New Label : Me.Label1 = New Label : Me.Label2 = New Label : Me.Label3 = New Label : Me.Label4 = New Label
        Me.Label5 = New Label : Me.Label8 = New Label : Me.Label10 = New Label : Me.Label12 = New Label : Me.Label13 = New Label
        Me.Label15 = New Label : Me.Label16 = New Label : Me.Label17 = New Label : Me.Label19 = New Label : Me.Label21 = New Label
        Me.Label22 = New Label : Me.Label23 = New Label : Me.Label26 = New Label
        Me.cboPName = New ComboBox : Me.cboLinkman = New ComboBox : Me.ProviderRemarkComboBox = New ComboBox
        Me.DealMethodComboBox = New ComboBox : Me.cboCheck = New ComboBox
        Me.txtTel = New TextBox : Me.txtPhone = New TextBox : Me.txtAddress = New TextBox : Me.txtAppNum = New TextBox
        Me.txtWareHouse = New TextBox : Me.txtShow = New TextBox : Me.PQCCountTextBox = New TextBox : Me.QCPercentTextBox = New TextBox
        Me.PassPercentTextBox = New TextBox : Me.BuyInAmountTextBox = New TextBox : Me.QCSumAmountTextBox = New TextBox
        Me.QCPersonTextBox = New TextBox
        Me.txtDate = New DateTimePicker
        Me.OKRadioButton = New RadioButton : Me.NotOKRadioButton = New RadioButton
        Me.AddBuyInDetailButton = New Button : Me.cmdNew = New Button : Me.cmdSave = New Button : Me.btnPrint = New Button
        Me.InHouseButton = New Button : Me.cmdClose = New Button
        Me.dgwBuyInDetail = New DataGridView : Me.dgwPJ = New DataGridView : Me.dgwQCContent = New DataGridView
        Me.Column1 = New DataGridViewTextBoxColumn : Me.Column2 = New DataGridViewTextBoxColumn : Me.Column3 = New DataGridViewTextBoxColumn
        Me.colUnit = New DataGridViewTextBoxColumn : Me.Column5 = New DataGridViewTextBoxColumn : Me.Column6 = New DataGridViewTextBoxColumn
        Me.Column7 = New DataGridViewTextBoxColumn : Me.Column27 = New DataGridViewTextBoxColumn : Me.Column8 = New DataGridViewTextBoxColumn
        Me.Column9 = New DataGridViewTextBoxColumn : Me.Column10 = New DataGridViewTextBoxColumn : Me.Column11 = New DataGridViewTextBoxColumn
        Me.colRemark = New DataGridViewTextBoxColumn : Me.Column25 = New DataGridViewTextBoxColumn
        Me.Column17 = New DataGridViewTextBoxColumn : Me.Column18 = New DataGridViewTextBoxColumn : Me.Column19 = New DataGridViewTextBoxColumn
        Me.Column20 = New DataGridViewTextBoxColumn : Me.Column21 = New DataGridViewTextBoxColumn : Me.Column22 = New DataGridViewTextBoxColumn
        Me.Column23 = New DataGridViewTextBoxColumn : Me.Column24 = New DataGridViewTextBoxColumn : Me.Column26 = New DataGridViewTextBoxColumn
        Me.Column28 = New DataGridViewTextBoxColumn
        Me.Column13 = New DataGridViewTextBoxColumn : Me.Column14 = New DataGridViewTextBoxColumn : Me.Column15 = New DataGridViewTextBoxColumn
        Me.Column16 = New DataGridViewTextBoxColumn
        Me.ContextMenuStrip1 = New ContextMenuStrip(Me.components) : Me.mnuDelete = New ToolStripMenuItem("删除物品")
        Me.mnuQCConte = New ToolStripMenuItem("质检内容")
        Me.ContextMenuStrip2 = New ContextMenuStrip(Me.components) : Me.mnuQCdelete = New ToolStripMenuItem("删除质检内容")
        Me.delQCInfo = New ContextMenu : Me.MenuItem1 = New MenuItem("删除")
        Me.SuspendLayout()

        Me.ContextMenuStrip1.Items.AddRange(New ToolStripItem() {Me.mnuDelete, Me.mnuQCConte})
        Me.ContextMenuStrip2.Items.Add(Me.mnuQCdelete)
        Me.delQCInfo.MenuItems.Add(Me.MenuItem1)
        '进货明细：0 编码 1 名称 2 规格 3 单位 4 单价 5 数量 6 生产厂家 7 条形码 8 批号 9 批准文号 10 生产日期 11 有效期 12 备注 13 PJID
        AddColumns(Me.dgwBuyInDetail, New DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.colUnit, Me.Column5, Me.Column6, Me.Column7, _
            Me.Column27, Me.Column8, Me.Column9, Me.Column10, Me.Column11, Me.colRemark, Me.Column25}, _
            New String() {"编码", "名称", "规格", "单位", "单价", "数量", "生产厂家", "条形码", "批号", "批准文号", "生产日期", "有效期", "备注", "PJID|"})
        '质检物品：0 名称 1 规格 2 单位 3 单价 4 生产厂家 5 批号 6 质检数量 7 备注 8 PJID
        AddColumns(Me.dgwPJ, New DataGridViewColumn() {Me.Column17, Me.Column18, Me.Column19, Me.Column20, Me.Column21, Me.Column22, Me.Column23, _
            Me.Column24, Me.Column26, Me.Column28}, _
            New String() {"名称", "规格", "单位", "单价", "生产厂家", "批号", "质检数量", "备注", "PJID|", "ID|"})
        '质检内容：0 序号 1 质检内容 2 质检结果 3 是否合格（√ 或 ×）
        AddColumns(Me.dgwQCContent, New DataGridViewColumn() {Me.Column13, Me.Column14, Me.Column15, Me.Column16}, _
            New String() {"序号", "质检内容", "质检结果", "是否合格"})
        Me.dgwPJ.ContextMenuStrip = Me.ContextMenuStrip1
        Me.dgwQCContent.ContextMenuStrip = Me.ContextMenuStrip2

        Me.GroupBox1.Text = "供应商与质检单"
        Me.GroupBox1.Dock = DockStyle.Top
        Me.GroupBox1.Height = 110
        Dim flp As FlowLayoutPanel = NewFlow(Me.GroupBox1, DockStyle.Fill)
        Place(flp, Me.Label4, "质检单号") : Place(flp, Me.txtAppNum) : Place(flp, Me.Label13, "质检日期") : Place(flp, Me.txtDate)
        Place(flp, Me.Label5, "仓库") : Place(flp, Me.txtWareHouse, , , True)
        Place(flp, Me.lblItem04, "供应商") : Place(flp, Me.cboPName, , 200) : Place(flp, Me.Label2, "联系人") : Place(flp, Me.cboLinkman)
        Place(flp, Me.Label1, "电话") : Place(flp, Me.txtTel) : Place(flp, Me.Label3, "手机") : Place(flp, Me.txtPhone, , , True)
        Place(flp, Me.Label8, "地址") : Place(flp, Me.txtAddress, , 320) : Place(flp, Me.Label26, "供应商评价") : Place(flp, Me.ProviderRemarkComboBox, , 200)

        Me.GroupBox3.Text = "进货明细 / 质检物品 / 质检内容"
        Me.GroupBox3.Dock = DockStyle.Fill
        flp = NewFlow(Me.GroupBox3, DockStyle.Fill)
        Place(flp, Me.dgwBuyInDetail, , , True) : Place(flp, Me.dgwPJ) : Place(flp, Me.dgwQCContent, , 500)

        Me.pnlDeal.Dock = DockStyle.Bottom
        Me.pnlDeal.Height = 70
        flp = NewFlow(Me.pnlDeal, DockStyle.Fill)
        Place(flp, Me.Label15, "进货数量") : Place(flp, Me.BuyInAmountTextBox, , 80) : Place(flp, Me.Label12, "质检数量") : Place(flp, Me.QCSumAmountTextBox, , 80)
        Place(flp, Me.Label19, "质检比例") : Place(flp, Me.QCPercentTextBox, , 60) : Place(flp, Me.Label17, "合格数量") : Place(flp, Me.PQCCountTextBox, , 80)
        Place(flp, Me.Label21, "合格率") : Place(flp, Me.PassPercentTextBox, , 60, True)
        Place(flp, Me.OKRadioButton, "合格") : Place(flp, Me.NotOKRadioButton, "不合格") : Place(flp, Me.Label22, "处理方式") : Place(flp, Me.DealMethodComboBox)
        Place(flp, Me.Label23, "质检员") : Place(flp, Me.QCPersonTextBox, , 80) : Place(flp, Me.Label16, "复检人") : Place(flp, Me.cboCheck, , 80)

        Me.Panel2.Dock = DockStyle.Bottom
        Me.Panel2.Height = 36
        flp = NewFlow(Me.Panel2, DockStyle.Fill)
        Place(flp, Me.AddBuyInDetailButton, "添加物品(&A)") : Place(flp, Me.cmdNew, "新建(&N)") : Place(flp, Me.cmdSave, "保存(&S)")
        Place(flp, Me.btnPrint, "打印(&P)") : Place(flp, Me.cmdClose, "关闭(&C)")
        Me.txtDate.Format = DateTimePickerFormat.Custom
        Me.txtDate.CustomFormat = "yyyy-MM-dd"
        Me.QCPercentTextBox.ReadOnly = True
        Me.PassPercentTextBox.ReadOnly = True
        Me.QCPersonTextBox.ReadOnly = True
        Me.DealMethodComboBox.Enabled = False

        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.pnlDeal)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.GroupBox1)
        Me.ClientSize = New Size(960, 680)
        Me.Name = "FrmQC"
        Me.Text = "质检单"
        Me.ResumeLayout(False)
    End Sub
#End Region
End Class
