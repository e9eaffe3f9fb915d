Partial Class frmNewSearch
    Inherits System.Windows.Forms.Form

    Friend WithEvents orderInfoGrid As SourceGrid2.Grid
    Friend WithEvents selectButton As System.Windows.Forms.Button
    Friend WithEvents cboxReWorkState As System.Windows.Forms.ComboBox
    Private WithEvents chkNeedNotTry As System.Windows.Forms.CheckBox
    Private WithEvents chkUnDeliver As System.Windows.Forms.CheckBox
    Private WithEvents chkIsDeliver As System.Windows.Forms.CheckBox
    Private WithEvents chkUnReturns As System.Windows.Forms.CheckBox
    Private WithEvents chkReturns As System.Windows.Forms.CheckBox
    Private WithEvents chkNeedTry As System.Windows.Forms.CheckBox
    Private WithEvents chkReWork As System.Windows.Forms.CheckBox
    Private WithEvents chkFirst As System.Windows.Forms.CheckBox
    Private WithEvents chkUnFinished As System.Windows.Forms.CheckBox
    Private WithEvents chkIsFinished As System.Windows.Forms.CheckBox
    Private WithEvents chkCompany As System.Windows.Forms.CheckBox
    Private WithEvents chkPersonal As System.Windows.Forms.CheckBox
    Private WithEvents labBoxNO As System.Windows.Forms.Label
    Private WithEvents cboxBoxNOSqlCondition As System.Windows.Forms.ComboBox
    Private WithEvents labDept As System.Windows.Forms.Label
    Private WithEvents cboxDeptSqlCondition As System.Windows.Forms.ComboBox
    Private WithEvents labPatient As System.Windows.Forms.Label
    Private WithEvents txtPatientSqlCondition As System.Windows.Forms.TextBox
    Private WithEvents labDoctor As System.Windows.Forms.Label
    Private WithEvents labHospital As System.Windows.Forms.Label
    Private WithEvents labArea As System.Windows.Forms.Label
    Private WithEvents cboxDoctorSqlCondition As System.Windows.Forms.ComboBox
    Private WithEvents cboxHospitalSqlCondition As System.Windows.Forms.ComboBox
    Private WithEvents cboxAreaSqlCondition As System.Windows.Forms.ComboBox
    Private WithEvents labSalesman As System.Windows.Forms.Label
    Private WithEvents cboxSalesmanSqlCondition As System.Windows.Forms.ComboBox
    Private WithEvents cboxTryState As System.Windows.Forms.ComboBox
    Private WithEvents btn_orderreport As System.Windows.Forms.Button
    Private WithEvents btn_goodsreport As System.Windows.Forms.Button
    Private WithEvents panelBottom As System.Windows.Forms.Panel
    Private WithEvents jumpPageNoTxt As System.Windows.Forms.TextBox
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents pagingPanel As System.Windows.Forms.Panel
    Private WithEvents pLink10 As System.Windows.Forms.Label
    Private WithEvents pLink9 As System.Windows.Forms.Label
    Private WithEvents pLink8 As System.Windows.Forms.Label
    Private WithEvents pLink7 As System.Windows.Forms.Label
    Private WithEvents pLink6 As System.Windows.Forms.Label
    Private WithEvents pLink5 As System.Windows.Forms.Label
    Private WithEvents pLink4 As System.Windows.Forms.Label
    Private WithEvents pLink3 As System.Windows.Forms.Label
    Private WithEvents pLink2 As System.Windows.Forms.Label
    Private WithEvents pLink1 As System.Windows.Forms.Label
    Private WithEvents butExport As System.Windows.Forms.Button
    Private WithEvents butClose As System.Windows.Forms.Button
    Private WithEvents chkIsNotFree As System.Windows.Forms.CheckBox
    Private WithEvents chkIsFree As System.Windows.Forms.CheckBox
    Private WithEvents labCustomerType As System.Windows.Forms.Label
    Private WithEvents cboxCustomerTypeSqlConidition As System.Windows.Forms.ComboBox
    Private WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Private WithEvents cboxSqlByDate As System.Windows.Forms.ComboBox
    Private WithEvents radioByFromTo As System.Windows.Forms.RadioButton
    Private WithEvents radioByOneDay As System.Windows.Forms.RadioButton
    Private WithEvents dateToDateTimePicker As System.Windows.Forms.DateTimePicker
    Private WithEvents dateFromDateTimePicker As System.Windows.Forms.DateTimePicker
    Private WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents dateByOneDateTimePicker As System.Windows.Forms.DateTimePicker
    Private WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Private WithEvents lsbAccurateInfo As System.Windows.Forms.ListBox
    Private WithEvents radioByCustomerNO As System.Windows.Forms.RadioButton
    Private WithEvents radioByOrderNO As System.Windows.Forms.RadioButton
    Private WithEvents chkAccurateSearch As System.Windows.Forms.CheckBox
    Private WithEvents txtAccurateInfo As System.Windows.Forms.TextBox
    Private WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Private WithEvents chkParticularSearch As System.Windows.Forms.CheckBox
    Private WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Private WithEvents butParticularSearch As System.Windows.Forms.Button
    Private WithEvents butOrderInfoStat As System.Windows.Forms.Button
    Private WithEvents butExportStat As System.Windows.Forms.Button
    Private WithEvents cboxStatByCustomer As System.Windows.Forms.ComboBox
    Private WithEvents Label3 As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNewSearch))
        Me.orderInfoGrid = New SourceGrid2.Grid()
        Me.rightContextMenu = New System.Windows.Forms.ContextMenu()
        Me.menuItemPersonal = New System.Windows.Forms.MenuItem()
        Me.menuItemIsCompany = New System.Windows.Forms.MenuItem()
        Me.menuItemSetFinanceNextMonth = New System.Windows.Forms.MenuItem()
        Me.menuItemSetFinanceLastMonth = New System.Windows.Forms.MenuItem()
        Me.menuItemFinished = New System.Windows.Forms.MenuItem()
        Me.menuItemUnFinished = New System.Windows.Forms.MenuItem()
        Me.menuItemCancelOrder = New System.Windows.Forms.MenuItem()
        Me.menuItemUnCancelOrder = New System.Windows.Forms.MenuItem()
        Me.menuItemDelete = New System.Windows.Forms.MenuItem()
        Me.menuItemFinance = New System.Windows.Forms.MenuItem()
        Me.menuItemProcedure = New System.Windows.Forms.MenuItem()
        Me.menuItemQCAndDeliver = New System.Windows.Forms.MenuItem()
        Me.selectButton = New System.Windows.Forms.Button()
        Me.cboxReWorkState = New System.Windows.Forms.ComboBox()
        Me.chkNeedNotTry = New System.Windows.Forms.CheckBox()
        Me.chkUnDeliver = New System.Windows.Forms.CheckBox()
        Me.chkIsDeliver = New System.Windows.Forms.CheckBox()
        Me.chkUnReturns = New System.Windows.Forms.CheckBox()
        Me.chkReturns = New System.Windows.Forms.CheckBox()
        Me.chkNeedTry = New System.Windows.Forms.CheckBox()
        Me.chkReWork = New System.Windows.Forms.CheckBox()
        Me.chkFirst = New System.Windows.Forms.CheckBox()
        Me.chkUnFinished = New System.Windows.Forms.CheckBox()
        Me.chkIsFinished = New System.Windows.Forms.CheckBox()
        Me.chkCompany = New System.Windows.Forms.CheckBox()
        Me.chkPersonal = New System.Windows.Forms.CheckBox()
        Me.labBoxNO = New System.Windows.Forms.Label()
        Me.cboxBoxNOSqlCondition = New System.Windows.Forms.ComboBox()
        Me.labDept = New System.Windows.Forms.Label()
        Me.cboxDeptSqlCondition = New System.Windows.Forms.ComboBox()
        Me.labPatient = New System.Windows.Forms.Label()
        Me.txtPatientSqlCondition = New System.Windows.Forms.TextBox()
        Me.labDoctor = New System.Windows.Forms.Label()
        Me.labHospital = New System.Windows.Forms.Label()
        Me.labArea = New System.Windows.Forms.Label()
        Me.cboxDoctorSqlCondition = New System.Windows.Forms.ComboBox()
        Me.cboxHospitalSqlCondition = New System.Windows.Forms.ComboBox()
        Me.cboxAreaSqlCondition = New System.Windows.Forms.ComboBox()
        Me.labSalesman = New System.Windows.Forms.Label()
        Me.cboxSalesmanSqlCondition = New System.Windows.Forms.ComboBox()
        Me.cboxTryState = New System.Windows.Forms.ComboBox()
        Me.btn_orderreport = New System.Windows.Forms.Button()
        Me.btn_goodsreport = New System.Windows.Forms.Button()
        Me.panelBottom = New System.Windows.Forms.Panel()
        Me.jumpButton = New System.Windows.Forms.Button()
        Me.jumpPageNoTxt = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pagingPanel = New System.Windows.Forms.Panel()
        Me.pLink10 = New System.Windows.Forms.Label()
        Me.pLink9 = New System.Windows.Forms.Label()
        Me.pLink8 = New System.Windows.Forms.Label()
        Me.pLink7 = New System.Windows.Forms.Label()
        Me.pLink6 = New System.Windows.Forms.Label()
        Me.pLink5 = New System.Windows.Forms.Label()
        Me.pLink4 = New System.Windows.Forms.Label()
        Me.pLink3 = New System.Windows.Forms.Label()
        Me.pLink2 = New System.Windows.Forms.Label()
        Me.pLink1 = New System.Windows.Forms.Label()
        Me.butExport = New System.Windows.Forms.Button()
        Me.butClose = New System.Windows.Forms.Button()
        Me.chkIsNotFree = New System.Windows.Forms.CheckBox()
        Me.chkIsFree = New System.Windows.Forms.CheckBox()
        Me.labCustomerType = New System.Windows.Forms.Label()
        Me.cboxCustomerTypeSqlConidition = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cboxSqlByDate = New System.Windows.Forms.ComboBox()
        Me.radioByFromTo = New System.Windows.Forms.RadioButton()
        Me.radioByOneDay = New System.Windows.Forms.RadioButton()
        Me.dateToDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.dateFromDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dateByOneDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lsbAccurateInfo = New System.Windows.Forms.ListBox()
        Me.radioByCustomerNO = New System.Windows.Forms.RadioButton()
        Me.radioByOrderNO = New System.Windows.Forms.RadioButton()
        Me.chkAccurateSearch = New System.Windows.Forms.CheckBox()
        Me.txtAccurateInfo = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.chkParticularSearch = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.butParticularSearch = New System.Windows.Forms.Button()
        Me.orderInfoStatGrid = New SourceGrid2.Grid()
        Me.butOrderInfoStat = New System.Windows.Forms.Button()
        Me.butExportStat = New System.Windows.Forms.Button()
        Me.cboxStatByCustomer = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.panelBottom.SuspendLayout()
        Me.pagingPanel.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'orderInfoGrid
        '
        Me.orderInfoGrid.AutoSizeMinHeight = 10
        Me.orderInfoGrid.AutoSizeMinWidth = 10
        Me.orderInfoGrid.AutoStretchColumnsToFitWidth = False
        Me.orderInfoGrid.AutoStretchRowsToFitHeight = False
        Me.orderInfoGrid.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.orderInfoGrid.ContextMenu = Me.rightContextMenu
        Me.orderInfoGrid.ContextMenuStyle = SourceGrid2.ContextMenuStyle.None
        Me.orderInfoGrid.CustomSort = False
        Me.orderInfoGrid.FocusStyle = SourceGrid2.FocusStyle.None
        Me.orderInfoGrid.GridToolTipActive = True
        Me.orderInfoGrid.Location = New System.Drawing.Point(192, 8)
        Me.orderInfoGrid.Name = "orderInfoGrid"
        Me.orderInfoGrid.Size = New System.Drawing.Size(680, 320)
        Me.orderInfoGrid.SpecialKeys = SourceGrid2.GridSpecialKeys.Default
        Me.orderInfoGrid.TabIndex = 12
        '
        'rightContextMenu
        '
        Me.rightContextMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.menuItemPersonal, Me.menuItemIsCompany, Me.menuItemSetFinanceNextMonth, Me.menuItemSetFinanceLastMonth, Me.menuItemFinished, Me.menuItemUnFinished, Me.menuItemCancelOrder, Me.menuItemUnCancelOrder, Me.menuItemDelete, Me.menuItemFinance, Me.menuItemProcedure, Me.menuItemQCAndDeliver})
        '
        'menuItemPersonal
        '
        Me.menuItemPersonal.Index = 0
        Me.menuItemPersonal.Text = "私人"
        Me.menuItemPersonal.Visible = False
        '
        'menuItemIsCompany
        '
        Me.menuItemIsCompany.Index = 1
        Me.menuItemIsCompany.Text = "单位"
        Me.menuItemIsCompany.Visible = False
        '
        'menuItemSetFinanceNextMonth
        '
        Me.menuItemSetFinanceNextMonth.Index = 2
        Me.menuItemSetFinanceNextMonth.Text = "下月结算"
        Me.menuItemSetFinanceNextMonth.Visible = False
        '
        'menuItemSetFinanceLastMonth
        '
        Me.menuItemSetFinanceLastMonth.Index = 3
        Me.menuItemSetFinanceLastMonth.Text = "上月结算"
        Me.menuItemSetFinanceLastMonth.Visible = False
        '
        'menuItemFinished
        '
        Me.menuItemFinished.Index = 4
        Me.menuItemFinished.Text = "交货"
        '
        'menuItemUnFinished
        '
        Me.menuItemUnFinished.Index = 5
        Me.menuItemUnFinished.Text = "取消交货"
        '
        'menuItemCancelOrder
        '
        Me.menuItemCancelOrder.Index = 6
        Me.menuItemCancelOrder.Text = "退货"
        '
        'menuItemUnCancelOrder
        '
        Me.menuItemUnCancelOrder.Index = 7
        Me.menuItemUnCancelOrder.Text = "取消退货"
        '
        'menuItemDelete
        '
        Me.menuItemDelete.Index = 8
        Me.menuItemDelete.Text = "删除"
        '
        'menuItemFinance
        '
        Me.menuItemFinance.Index = 9
        Me.menuItemFinance.Text = "财务核算"
        Me.menuItemFinance.Visible = False
        '
        'menuItemProcedure
        '
        Me.menuItemProcedure.Index = 10
        Me.menuItemProcedure.Text = "制作过程"
        '
        'menuItemQCAndDeliver
        '
        Me.menuItemQCAndDeliver.Index = 11
        Me.menuItemQCAndDeliver.Text = "质检发货"
        '
        'selectButton
        '
        Me.selectButton.Location = New System.Drawing.Point(104, 472)
        Me.selectButton.Name = "selectButton"
        Me.selectButton.Size = New System.Drawing.Size(80, 23)
        Me.selectButton.TabIndex = 13
        Me.selectButton.Text = "订单明细(&D)"
        '
        'cboxReWorkState
        '
        Me.cboxReWorkState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboxReWorkState.Enabled = False
        Me.cboxReWorkState.Items.AddRange(New Object() {"返修", "重做"})
        Me.cboxReWorkState.Location = New System.Drawing.Point(56, 64)
        Me.cboxReWorkState.Name = "cboxReWorkState"
        Me.cboxReWorkState.Size = New System.Drawing.Size(56, 20)
        Me.cboxReWorkState.TabIndex = 70
        '
        'chkNeedNotTry
        '
        Me.chkNeedNotTry.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNeedNotTry.Location = New System.Drawing.Point(112, 48)
        Me.chkNeedNotTry.Name = "chkNeedNotTry"
        Me.chkNeedNotTry.Size = New System.Drawing.Size(64, 24)
        Me.chkNeedNotTry.TabIndex = 69
        Me.chkNeedNotTry.Text = "非试戴"
        '
        'chkUnDeliver
        '
        Me.chkUnDeliver.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUnDeliver.Location = New System.Drawing.Point(112, 112)
        Me.chkUnDeliver.Name = "chkUnDeliver"
        Me.chkUnDeliver.Size = New System.Drawing.Size(64, 16)
        Me.chkUnDeliver.TabIndex = 68
        Me.chkUnDeliver.Text = "未发货"
        '
        'chkIsDeliver
        '
        Me.chkIsDeliver.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIsDeliver.Location = New System.Drawing.Point(8, 112)
        Me.chkIsDeliver.Name = "chkIsDeliver"
        Me.chkIsDeliver.Size = New System.Drawing.Size(64, 16)
        Me.chkIsDeliver.TabIndex = 67
        Me.chkIsDeliver.Text = "已发货"
        '
        'chkUnReturns
        '
        Me.chkUnReturns.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUnReturns.Location = New System.Drawing.Point(112, 88)
        Me.chkUnReturns.Name = "chkUnReturns"
        Me.chkUnReturns.Size = New System.Drawing.Size(64, 24)
        Me.chkUnReturns.TabIndex = 66
        Me.chkUnReturns.Text = "无退货"
        '
        'chkReturns
        '
        Me.chkReturns.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkReturns.Location = New System.Drawing.Point(8, 88)
        Me.chkReturns.Name = "chkReturns"
        Me.chkReturns.Size = New System.Drawing.Size(64, 24)
        Me.chkReturns.TabIndex = 65
        Me.chkReturns.Text = "退货"
        '
        'chkNeedTry
        '
        Me.chkNeedTry.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNeedTry.Location = New System.Drawing.Point(8, 48)
        Me.chkNeedTry.Name = "chkNeedTry"
        Me.chkNeedTry.Size = New System.Drawing.Size(48, 24)
        Me.chkNeedTry.TabIndex = 64
        Me.chkNeedTry.Text = "试戴"
        '
        'chkReWork
        '
        Me.chkReWork.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkReWork.Location = New System.Drawing.Point(8, 64)
        Me.chkReWork.Name = "chkReWork"
        Me.chkReWork.Size = New System.Drawing.Size(48, 24)
        Me.chkReWork.TabIndex = 63
        Me.chkReWork.Text = "返工"
        '
        'chkFirst
        '
        Me.chkFirst.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFirst.Location = New System.Drawing.Point(112, 64)
        Me.chkFirst.Name = "chkFirst"
        Me.chkFirst.Size = New System.Drawing.Size(64, 24)
        Me.chkFirst.TabIndex = 62
        Me.chkFirst.Text = "首次"
        '
        'chkUnFinished
        '
        Me.chkUnFinished.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUnFinished.Location = New System.Drawing.Point(112, 128)
        Me.chkUnFinished.Name = "chkUnFinished"
        Me.chkUnFinished.Size = New System.Drawing.Size(64, 18)
        Me.chkUnFinished.TabIndex = 61
        Me.chkUnFinished.Text = "未交货"
        '
        'chkIsFinished
        '
        Me.chkIsFinished.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIsFinished.Location = New System.Drawing.Point(8, 128)
        Me.chkIsFinished.Name = "chkIsFinished"
        Me.chkIsFinished.Size = New System.Drawing.Size(64, 18)
        Me.chkIsFinished.TabIndex = 60
        Me.chkIsFinished.Text = "已交货"
        '
        'chkCompany
        '
        Me.chkCompany.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCompany.Location = New System.Drawing.Point(112, 16)
        Me.chkCompany.Name = "chkCompany"
        Me.chkCompany.Size = New System.Drawing.Size(64, 16)
        Me.chkCompany.TabIndex = 59
        Me.chkCompany.Text = "单位"
        '
        'chkPersonal
        '
        Me.chkPersonal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPersonal.Location = New System.Drawing.Point(8, 16)
        Me.chkPersonal.Name = "chkPersonal"
        Me.chkPersonal.Size = New System.Drawing.Size(64, 16)
        Me.chkPersonal.TabIndex = 58
        Me.chkPersonal.Text = "私人"
        '
        'labBoxNO
        '
        Me.labBoxNO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labBoxNO.Location = New System.Drawing.Point(8, 296)
        Me.labBoxNO.Name = "labBoxNO"
        Me.labBoxNO.Size = New System.Drawing.Size(48, 23)
        Me.labBoxNO.TabIndex = 57
        Me.labBoxNO.Text = "盒号"
        Me.labBoxNO.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboxBoxNOSqlCondition
        '
        Me.cboxBoxNOSqlCondition.Location = New System.Drawing.Point(56, 296)
        Me.cboxBoxNOSqlCondition.Name = "cboxBoxNOSqlCondition"
        Me.cboxBoxNOSqlCondition.Size = New System.Drawing.Size(121, 20)
        Me.cboxBoxNOSqlCondition.TabIndex = 56
        '
        'labDept
        '
        Me.labDept.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labDept.Location = New System.Drawing.Point(8, 320)
        Me.labDept.Name = "labDept"
        Me.labDept.Size = New System.Drawing.Size(48, 23)
        Me.labDept.TabIndex = 53
        Me.labDept.Text = "部门"
        Me.labDept.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboxDeptSqlCondition
        '
        Me.cboxDeptSqlCondition.Location = New System.Drawing.Point(56, 320)
        Me.cboxDeptSqlCondition.Name = "cboxDeptSqlCondition"
        Me.cboxDeptSqlCondition.Size = New System.Drawing.Size(121, 20)
        Me.cboxDeptSqlCondition.TabIndex = 52
        '
        'labPatient
        '
        Me.labPatient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labPatient.Location = New System.Drawing.Point(8, 224)
        Me.labPatient.Name = "labPatient"
        Me.labPatient.Size = New System.Drawing.Size(48, 23)
        Me.labPatient.TabIndex = 51
        Me.labPatient.Text = "患者"
        Me.labPatient.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPatientSqlCondition
        '
        Me.txtPatientSqlCondition.Location = New System.Drawing.Point(56, 224)
        Me.txtPatientSqlCondition.Name = "txtPatientSqlCondition"
        Me.txtPatientSqlCondition.Size = New System.Drawing.Size(120, 21)
        Me.txtPatientSqlCondition.TabIndex = 50
        '
        'labDoctor
        '
        Me.labDoctor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labDoctor.Location = New System.Drawing.Point(8, 200)
        Me.labDoctor.Name = "labDoctor"
        Me.labDoctor.Size = New System.Drawing.Size(48, 23)
        Me.labDoctor.TabIndex = 49
        Me.labDoctor.Text = "医生"
        Me.labDoctor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labHospital
        '
        Me.labHospital.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labHospital.Location = New System.Drawing.Point(8, 176)
        Me.labHospital.Name = "labHospital"
        Me.labHospital.Size = New System.Drawing.Size(48, 23)
        Me.labHospital.TabIndex = 48
        Me.labHospital.Text = "医院"
        Me.labHospital.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labArea
        '
        Me.labArea.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labArea.Location = New System.Drawing.Point(8, 152)
        Me.labArea.Name = "labArea"
        Me.labArea.Size = New System.Drawing.Size(48, 23)
        Me.labArea.TabIndex = 47
        Me.labArea.Text = "地区"
        Me.labArea.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboxDoctorSqlCondition
        '
        Me.cboxDoctorSqlCondition.Location = New System.Drawing.Point(56, 200)
        Me.cboxDoctorSqlCondition.Name = "cboxDoctorSqlCondition"
        Me.cboxDoctorSqlCondition.Size = New System.Drawing.Size(121, 20)
        Me.cboxDoctorSqlCondition.TabIndex = 46
        '
        'cboxHospitalSqlCondition
        '
        Me.cboxHospitalSqlCondition.Location = New System.Drawing.Point(56, 176)
        Me.cboxHospitalSqlCondition.Name = "cboxHospitalSqlCondition"
        Me.cboxHospitalSqlCondition.Size = New System.Drawing.Size(121, 20)
        Me.cboxHospitalSqlCondition.TabIndex = 45
        '
        'cboxAreaSqlCondition
        '
        Me.cboxAreaSqlCondition.Location = New System.Drawing.Point(56, 152)
        Me.cboxAreaSqlCondition.Name = "cboxAreaSqlCondition"
        Me.cboxAreaSqlCondition.Size = New System.Drawing.Size(121, 20)
        Me.cboxAreaSqlCondition.TabIndex = 44
        '
        'labSalesman
        '
        Me.labSalesman.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labSalesman.Location = New System.Drawing.Point(8, 272)
        Me.labSalesman.Name = "labSalesman"
        Me.labSalesman.Size = New System.Drawing.Size(48, 23)
        Me.labSalesman.TabIndex = 55
        Me.labSalesman.Text = "业务员"
        Me.labSalesman.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboxSalesmanSqlCondition
        '
        Me.cboxSalesmanSqlCondition.Location = New System.Drawing.Point(56, 272)
        Me.cboxSalesmanSqlCondition.Name = "cboxSalesmanSqlCondition"
        Me.cboxSalesmanSqlCondition.Size = New System.Drawing.Size(121, 20)
        Me.cboxSalesmanSqlCondition.TabIndex = 54
        '
        'cboxTryState
        '
        Me.cboxTryState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboxTryState.Enabled = False
        Me.cboxTryState.Items.AddRange(New Object() {"前", "中", "返回"})
        Me.cboxTryState.Location = New System.Drawing.Point(56, 48)
        Me.cboxTryState.Name = "cboxTryState"
        Me.cboxTryState.Size = New System.Drawing.Size(56, 20)
        Me.cboxTryState.TabIndex = 43
        '
        'btn_orderreport
        '
        Me.btn_orderreport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_orderreport.Location = New System.Drawing.Point(856, 616)
        Me.btn_orderreport.Name = "btn_orderreport"
        Me.btn_orderreport.Size = New System.Drawing.Size(80, 23)
        Me.btn_orderreport.TabIndex = 77
        Me.btn_orderreport.Text = "对帐单(&U)"
        '
        'btn_goodsreport
        '
        Me.btn_goodsreport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_goodsreport.Location = New System.Drawing.Point(776, 616)
        Me.btn_goodsreport.Name = "btn_goodsreport"
        Me.btn_goodsreport.Size = New System.Drawing.Size(80, 23)
        Me.btn_goodsreport.TabIndex = 78
        Me.btn_goodsreport.Text = "送货单(&Y)"
        '
        'panelBottom
        '
        Me.panelBottom.Controls.Add(Me.jumpButton)
        Me.panelBottom.Controls.Add(Me.jumpPageNoTxt)
        Me.panelBottom.Controls.Add(Me.Label1)
        Me.panelBottom.Controls.Add(Me.pagingPanel)
        Me.panelBottom.Location = New System.Drawing.Point(200, 344)
        Me.panelBottom.Name = "panelBottom"
        Me.panelBottom.Size = New System.Drawing.Size(656, 32)
        Me.panelBottom.TabIndex = 83
        '
        'jumpButton
        '
        Me.jumpButton.Location = New System.Drawing.Point(588, 4)
        Me.jumpButton.Name = "jumpButton"
        Me.jumpButton.Size = New System.Drawing.Size(32, 23)
        Me.jumpButton.TabIndex = 79
        Me.jumpButton.Text = "go"
        '
        'jumpPageNoTxt
        '
        Me.jumpPageNoTxt.Location = New System.Drawing.Point(532, 4)
        Me.jumpPageNoTxt.Name = "jumpPageNoTxt"
        Me.jumpPageNoTxt.Size = New System.Drawing.Size(40, 21)
        Me.jumpPageNoTxt.TabIndex = 78
        Me.jumpPageNoTxt.Text = "1"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(452, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 23)
        Me.Label1.TabIndex = 77
        Me.Label1.Text = "0/0"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pagingPanel
        '
        Me.pagingPanel.Controls.Add(Me.pLink10)
        Me.pagingPanel.Controls.Add(Me.pLink9)
        Me.pagingPanel.Controls.Add(Me.pLink8)
        Me.pagingPanel.Controls.Add(Me.pLink7)
        Me.pagingPanel.Controls.Add(Me.pLink6)
        Me.pagingPanel.Controls.Add(Me.pLink5)
        Me.pagingPanel.Controls.Add(Me.pLink4)
        Me.pagingPanel.Controls.Add(Me.pLink3)
        Me.pagingPanel.Controls.Add(Me.pLink2)
        Me.pagingPanel.Controls.Add(Me.pLink1)
        Me.pagingPanel.Location = New System.Drawing.Point(36, 4)
        Me.pagingPanel.Name = "pagingPanel"
        Me.pagingPanel.Size = New System.Drawing.Size(400, 24)
        Me.pagingPanel.TabIndex = 76
        '
        'pLink10
        '
        Me.pLink10.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.pLink10.ForeColor = System.Drawing.Color.Blue
        Me.pLink10.Location = New System.Drawing.Point(368, 8)
        Me.pLink10.Name = "pLink10"
        Me.pLink10.Size = New System.Drawing.Size(25, 15)
        Me.pLink10.TabIndex = 9
        Me.pLink10.TabStop = True
        Me.pLink10.Text = "10"
        Me.pLink10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pLink9
        '
        Me.pLink9.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.pLink9.ForeColor = System.Drawing.Color.Blue
        Me.pLink9.Location = New System.Drawing.Point(328, 8)
        Me.pLink9.Name = "pLink9"
        Me.pLink9.Size = New System.Drawing.Size(25, 15)
        Me.pLink9.TabIndex = 8
        Me.pLink9.TabStop = True
        Me.pLink9.Text = "9"
        Me.pLink9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pLink8
        '
        Me.pLink8.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.pLink8.ForeColor = System.Drawing.Color.Blue
        Me.pLink8.Location = New System.Drawing.Point(288, 8)
        Me.pLink8.Name = "pLink8"
        Me.pLink8.Size = New System.Drawing.Size(25, 15)
        Me.pLink8.TabIndex = 7
        Me.pLink8.TabStop = True
        Me.pLink8.Text = "8"
        Me.pLink8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pLink7
        '
        Me.pLink7.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.pLink7.ForeColor = System.Drawing.Color.Blue
        Me.pLink7.Location = New System.Drawing.Point(248, 8)
        Me.pLink7.Name = "pLink7"
        Me.pLink7.Size = New System.Drawing.Size(25, 15)
        Me.pLink7.TabIndex = 6
        Me.pLink7.TabStop = True
        Me.pLink7.Text = "7"
        Me.pLink7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pLink6
        '
        Me.pLink6.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.pLink6.ForeColor = System.Drawing.Color.Blue
        Me.pLink6.Location = New System.Drawing.Point(208, 8)
        Me.pLink6.Name = "pLink6"
        Me.pLink6.Size = New System.Drawing.Size(25, 15)
        Me.pLink6.TabIndex = 5
        Me.pLink6.TabStop = True
        Me.pLink6.Text = "6"
        Me.pLink6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pLink5
        '
        Me.pLink5.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.pLink5.ForeColor = System.Drawing.Color.Blue
        Me.pLink5.Location = New System.Drawing.Point(168, 8)
        Me.pLink5.Name = "pLink5"
        Me.pLink5.Size = New System.Drawing.Size(25, 15)
        Me.pLink5.TabIndex = 4
        Me.pLink5.TabStop = True
        Me.pLink5.Text = "5"
        Me.pLink5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pLink4
        '
        Me.pLink4.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.pLink4.ForeColor = System.Drawing.Color.Blue
        Me.pLink4.Location = New System.Drawing.Point(128, 8)
        Me.pLink4.Name = "pLink4"
        Me.pLink4.Size = New System.Drawing.Size(25, 15)
        Me.pLink4.TabIndex = 3
        Me.pLink4.TabStop = True
        Me.pLink4.Text = "4"
        Me.pLink4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pLink3
        '
        Me.pLink3.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.pLink3.ForeColor = System.Drawing.Color.Blue
        Me.pLink3.Location = New System.Drawing.Point(88, 8)
        Me.pLink3.Name = "pLink3"
        Me.pLink3.Size = New System.Drawing.Size(25, 15)
        Me.pLink3.TabIndex = 2
        Me.pLink3.TabStop = True
        Me.pLink3.Text = "3"
        Me.pLink3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pLink2
        '
        Me.pLink2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.pLink2.ForeColor = System.Drawing.Color.Blue
        Me.pLink2.Location = New System.Drawing.Point(48, 8)
        Me.pLink2.Name = "pLink2"
        Me.pLink2.Size = New System.Drawing.Size(25, 15)
        Me.pLink2.TabIndex = 1
        Me.pLink2.TabStop = True
        Me.pLink2.Text = "2"
        Me.pLink2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pLink1
        '
        Me.pLink1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.pLink1.ForeColor = System.Drawing.Color.Blue
        Me.pLink1.Location = New System.Drawing.Point(8, 8)
        Me.pLink1.Name = "pLink1"
        Me.pLink1.Size = New System.Drawing.Size(25, 15)
        Me.pLink1.TabIndex = 0
        Me.pLink1.TabStop = True
        Me.pLink1.Text = "1"
        Me.pLink1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'butExport
        '
        Me.butExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butExport.Location = New System.Drawing.Point(616, 616)
        Me.butExport.Name = "butExport"
        Me.butExport.Size = New System.Drawing.Size(80, 23)
        Me.butExport.TabIndex = 84
        Me.butExport.Text = "导出明细(&R)"
        '
        'butClose
        '
        Me.butClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butClose.Location = New System.Drawing.Point(936, 616)
        Me.butClose.Name = "butClose"
        Me.butClose.Size = New System.Drawing.Size(75, 23)
        Me.butClose.TabIndex = 85
        Me.butClose.Text = "关闭(&Q)"
        '
        'chkIsNotFree
        '
        Me.chkIsNotFree.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIsNotFree.Location = New System.Drawing.Point(112, 32)
        Me.chkIsNotFree.Name = "chkIsNotFree"
        Me.chkIsNotFree.Size = New System.Drawing.Size(48, 16)
        Me.chkIsNotFree.TabIndex = 98
        Me.chkIsNotFree.Text = "收费"
        '
        'chkIsFree
        '
        Me.chkIsFree.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIsFree.Location = New System.Drawing.Point(8, 32)
        Me.chkIsFree.Name = "chkIsFree"
        Me.chkIsFree.Size = New System.Drawing.Size(48, 16)
        Me.chkIsFree.TabIndex = 97
        Me.chkIsFree.Text = "免费"
        '
        'labCustomerType
        '
        Me.labCustomerType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labCustomerType.Location = New System.Drawing.Point(8, 248)
        Me.labCustomerType.Name = "labCustomerType"
        Me.labCustomerType.Size = New System.Drawing.Size(56, 23)
        Me.labCustomerType.TabIndex = 100
        Me.labCustomerType.Text = "客户类型"
        Me.labCustomerType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboxCustomerTypeSqlConidition
        '
        Me.cboxCustomerTypeSqlConidition.Location = New System.Drawing.Point(56, 248)
        Me.cboxCustomerTypeSqlConidition.Name = "cboxCustomerTypeSqlConidition"
        Me.cboxCustomerTypeSqlConidition.Size = New System.Drawing.Size(120, 20)
        Me.cboxCustomerTypeSqlConidition.TabIndex = 99
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboxSqlByDate)
        Me.GroupBox1.Controls.Add(Me.radioByFromTo)
        Me.GroupBox1.Controls.Add(Me.radioByOneDay)
        Me.GroupBox1.Controls.Add(Me.dateToDateTimePicker)
        Me.GroupBox1.Controls.Add(Me.dateFromDateTimePicker)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.dateByOneDateTimePicker)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 352)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(184, 120)
        Me.GroupBox1.TabIndex = 101
        Me.GroupBox1.TabStop = False
        '
        'cboxSqlByDate
        '
        Me.cboxSqlByDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboxSqlByDate.Items.AddRange(New Object() {"收模时间", "预交货时间", "制作完成时间", "实际发货时间", "扫描时间"})
        Me.cboxSqlByDate.Location = New System.Drawing.Point(24, 96)
        Me.cboxSqlByDate.Name = "cboxSqlByDate"
        Me.cboxSqlByDate.Size = New System.Drawing.Size(144, 20)
        Me.cboxSqlByDate.TabIndex = 80
        '
        'radioByFromTo
        '
        Me.radioByFromTo.Location = New System.Drawing.Point(8, 40)
        Me.radioByFromTo.Name = "radioByFromTo"
        Me.radioByFromTo.Size = New System.Drawing.Size(16, 24)
        Me.radioByFromTo.TabIndex = 79
        Me.radioByFromTo.Text = "查询某一段时间"
        '
        'radioByOneDay
        '
        Me.radioByOneDay.Checked = True
        Me.radioByOneDay.Location = New System.Drawing.Point(8, 12)
        Me.radioByOneDay.Name = "radioByOneDay"
        Me.radioByOneDay.Size = New System.Drawing.Size(15, 24)
        Me.radioByOneDay.TabIndex = 78
        Me.radioByOneDay.TabStop = True
        Me.radioByOneDay.Text = "查询某一天"
        '
        'dateToDateTimePicker
        '
        Me.dateToDateTimePicker.CustomFormat = "yyyy年MM月dd日 HH:mm"
        Me.dateToDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dateToDateTimePicker.Location = New System.Drawing.Point(24, 64)
        Me.dateToDateTimePicker.Name = "dateToDateTimePicker"
        Me.dateToDateTimePicker.Size = New System.Drawing.Size(145, 21)
        Me.dateToDateTimePicker.TabIndex = 75
        '
        'dateFromDateTimePicker
        '
        Me.dateFromDateTimePicker.CustomFormat = "yyyy年MM月dd日 HH:mm"
        Me.dateFromDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dateFromDateTimePicker.Location = New System.Drawing.Point(24, 40)
        Me.dateFromDateTimePicker.Name = "dateFromDateTimePicker"
        Me.dateFromDateTimePicker.Size = New System.Drawing.Size(144, 21)
        Me.dateFromDateTimePicker.TabIndex = 74
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(19, 17)
        Me.Label2.TabIndex = 76
        Me.Label2.Text = "到"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dateByOneDateTimePicker
        '
        Me.dateByOneDateTimePicker.CustomFormat = "yyyy年MM月dd日"
        Me.dateByOneDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dateByOneDateTimePicker.Location = New System.Drawing.Point(24, 13)
        Me.dateByOneDateTimePicker.Name = "dateByOneDateTimePicker"
        Me.dateByOneDateTimePicker.Size = New System.Drawing.Size(144, 21)
        Me.dateByOneDateTimePicker.TabIndex = 77
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lsbAccurateInfo)
        Me.GroupBox2.Controls.Add(Me.radioByCustomerNO)
        Me.GroupBox2.Controls.Add(Me.radioByOrderNO)
        Me.GroupBox2.Controls.Add(Me.chkAccurateSearch)
        Me.GroupBox2.Controls.Add(Me.txtAccurateInfo)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 517)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(184, 96)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        '
        'lsbAccurateInfo
        '
        Me.lsbAccurateInfo.ItemHeight = 12
        Me.lsbAccurateInfo.Location = New System.Drawing.Point(8, 32)
        Me.lsbAccurateInfo.Name = "lsbAccurateInfo"
        Me.lsbAccurateInfo.Size = New System.Drawing.Size(96, 52)
        Me.lsbAccurateInfo.TabIndex = 110
        '
        'radioByCustomerNO
        '
        Me.radioByCustomerNO.Location = New System.Drawing.Point(112, 64)
        Me.radioByCustomerNO.Name = "radioByCustomerNO"
        Me.radioByCustomerNO.Size = New System.Drawing.Size(60, 20)
        Me.radioByCustomerNO.TabIndex = 109
        Me.radioByCustomerNO.Text = "客户号"
        '
        'radioByOrderNO
        '
        Me.radioByOrderNO.Checked = True
        Me.radioByOrderNO.Location = New System.Drawing.Point(112, 40)
        Me.radioByOrderNO.Name = "radioByOrderNO"
        Me.radioByOrderNO.Size = New System.Drawing.Size(60, 20)
        Me.radioByOrderNO.TabIndex = 108
        Me.radioByOrderNO.TabStop = True
        Me.radioByOrderNO.Text = "订单号"
        '
        'chkAccurateSearch
        '
        Me.chkAccurateSearch.Location = New System.Drawing.Point(8, 8)
        Me.chkAccurateSearch.Name = "chkAccurateSearch"
        Me.chkAccurateSearch.Size = New System.Drawing.Size(88, 24)
        Me.chkAccurateSearch.TabIndex = 107
        Me.chkAccurateSearch.Text = "详细查询"
        '
        'txtAccurateInfo
        '
        Me.txtAccurateInfo.Location = New System.Drawing.Point(96, 8)
        Me.txtAccurateInfo.Name = "txtAccurateInfo"
        Me.txtAccurateInfo.Size = New System.Drawing.Size(72, 21)
        Me.txtAccurateInfo.TabIndex = 106
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkReWork)
        Me.GroupBox3.Controls.Add(Me.chkFirst)
        Me.GroupBox3.Controls.Add(Me.chkUnFinished)
        Me.GroupBox3.Controls.Add(Me.chkIsFinished)
        Me.GroupBox3.Controls.Add(Me.cboxCustomerTypeSqlConidition)
        Me.GroupBox3.Controls.Add(Me.chkPersonal)
        Me.GroupBox3.Controls.Add(Me.labBoxNO)
        Me.GroupBox3.Controls.Add(Me.cboxBoxNOSqlCondition)
        Me.GroupBox3.Controls.Add(Me.labDept)
        Me.GroupBox3.Controls.Add(Me.cboxDeptSqlCondition)
        Me.GroupBox3.Controls.Add(Me.txtPatientSqlCondition)
        Me.GroupBox3.Controls.Add(Me.labPatient)
        Me.GroupBox3.Controls.Add(Me.labDoctor)
        Me.GroupBox3.Controls.Add(Me.labHospital)
        Me.GroupBox3.Controls.Add(Me.labArea)
        Me.GroupBox3.Controls.Add(Me.cboxDoctorSqlCondition)
        Me.GroupBox3.Controls.Add(Me.cboxHospitalSqlCondition)
        Me.GroupBox3.Controls.Add(Me.cboxAreaSqlCondition)
        Me.GroupBox3.Controls.Add(Me.labSalesman)
        Me.GroupBox3.Controls.Add(Me.cboxSalesmanSqlCondition)
        Me.GroupBox3.Controls.Add(Me.cboxTryState)
        Me.GroupBox3.Controls.Add(Me.chkCompany)
        Me.GroupBox3.Controls.Add(Me.chkIsNotFree)
        Me.GroupBox3.Controls.Add(Me.chkIsFree)
        Me.GroupBox3.Controls.Add(Me.cboxReWorkState)
        Me.GroupBox3.Controls.Add(Me.chkNeedNotTry)
        Me.GroupBox3.Controls.Add(Me.chkUnDeliver)
        Me.GroupBox3.Controls.Add(Me.chkIsDeliver)
        Me.GroupBox3.Controls.Add(Me.chkUnReturns)
        Me.GroupBox3.Controls.Add(Me.chkReturns)
        Me.GroupBox3.Controls.Add(Me.chkNeedTry)
        Me.GroupBox3.Controls.Add(Me.labCustomerType)
        Me.GroupBox3.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox3.Location = New System.Drawing.Point(8, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(184, 360)
        Me.GroupBox3.TabIndex = 102
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "订单查询"
        '
        'chkParticularSearch
        '
        Me.chkParticularSearch.Location = New System.Drawing.Point(8, 8)
        Me.chkParticularSearch.Name = "chkParticularSearch"
        Me.chkParticularSearch.Size = New System.Drawing.Size(88, 22)
        Me.chkParticularSearch.TabIndex = 103
        Me.chkParticularSearch.Text = "精确查找"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.butParticularSearch)
        Me.GroupBox4.Controls.Add(Me.chkParticularSearch)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 605)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(184, 40)
        Me.GroupBox4.TabIndex = 104
        Me.GroupBox4.TabStop = False
        '
        'butParticularSearch
        '
        Me.butParticularSearch.Location = New System.Drawing.Point(24, 8)
        Me.butParticularSearch.Name = "butParticularSearch"
        Me.butParticularSearch.Size = New System.Drawing.Size(80, 23)
        Me.butParticularSearch.TabIndex = 104
        Me.butParticularSearch.Text = "精确查询(&P)"
        '
        'orderInfoStatGrid
        '
        Me.orderInfoStatGrid.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.orderInfoStatGrid.AutoSizeMinHeight = 10
        Me.orderInfoStatGrid.AutoSizeMinWidth = 10
        Me.orderInfoStatGrid.AutoStretchColumnsToFitWidth = False
        Me.orderInfoStatGrid.AutoStretchRowsToFitHeight = False
        Me.orderInfoStatGrid.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.orderInfoStatGrid.ContextMenuStyle = SourceGrid2.ContextMenuStyle.None
        Me.orderInfoStatGrid.CustomSort = False
        Me.orderInfoStatGrid.FocusStyle = SourceGrid2.FocusStyle.None
        Me.orderInfoStatGrid.GridToolTipActive = True
        Me.orderInfoStatGrid.Location = New System.Drawing.Point(192, 392)
        Me.orderInfoStatGrid.Name = "orderInfoStatGrid"
        Me.orderInfoStatGrid.Size = New System.Drawing.Size(680, 216)
        Me.orderInfoStatGrid.SpecialKeys = SourceGrid2.GridSpecialKeys.Default
        Me.orderInfoStatGrid.TabIndex = 105
        '
        'butOrderInfoStat
        '
        Me.butOrderInfoStat.Location = New System.Drawing.Point(16, 472)
        Me.butOrderInfoStat.Name = "butOrderInfoStat"
        Me.butOrderInfoStat.Size = New System.Drawing.Size(80, 23)
        Me.butOrderInfoStat.TabIndex = 106
        Me.butOrderInfoStat.Text = "订单汇总(&S)"
        '
        'butExportStat
        '
        Me.butExportStat.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butExportStat.Location = New System.Drawing.Point(696, 616)
        Me.butExportStat.Name = "butExportStat"
        Me.butExportStat.Size = New System.Drawing.Size(80, 23)
        Me.butExportStat.TabIndex = 108
        Me.butExportStat.Text = "导出汇总(&T)"
        '
        'cboxStatByCustomer
        '
        Me.cboxStatByCustomer.Items.AddRange(New Object() {"地区", "医院", "医生"})
        Me.cboxStatByCustomer.Location = New System.Drawing.Point(49, 497)
        Me.cboxStatByCustomer.Name = "cboxStatByCustomer"
        Me.cboxStatByCustomer.Size = New System.Drawing.Size(48, 20)
        Me.cboxStatByCustomer.TabIndex = 112
        Me.cboxStatByCustomer.Text = "地区"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(9, 499)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 23)
        Me.Label3.TabIndex = 113
        Me.Label3.Text = "按"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmNewSearch
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(1024, 648)
        Me.Controls.Add(Me.butExportStat)
        Me.Controls.Add(Me.butClose)
        Me.Controls.Add(Me.butExport)
        Me.Controls.Add(Me.btn_goodsreport)
        Me.Controls.Add(Me.btn_orderreport)
        Me.Controls.Add(Me.cboxStatByCustomer)
        Me.Controls.Add(Me.butOrderInfoStat)
        Me.Controls.Add(Me.orderInfoStatGrid)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.panelBottom)
        Me.Controls.Add(Me.selectButton)
        Me.Controls.Add(Me.orderInfoGrid)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.Label3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNewSearch"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "订单查询"
        Me.panelBottom.ResumeLayout(False)
        Me.panelBottom.PerformLayout()
        Me.pagingPanel.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
