Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。    
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.MainMnu = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuProduct = New System.Windows.Forms.MenuItem
        Me.mnuInputInfo = New System.Windows.Forms.MenuItem
        Me.mnuProRemind = New System.Windows.Forms.MenuItem
        Me.mnuFinished = New System.Windows.Forms.MenuItem
        Me.mnuSendOrder = New System.Windows.Forms.MenuItem
        Me.mnuOrderPicture = New System.Windows.Forms.MenuItem
        Me.mnuCardPrint = New System.Windows.Forms.MenuItem
        Me.mnuBMaterial = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.mnuProductKindRelation = New System.Windows.Forms.MenuItem
        Me.mnuDefPro = New System.Windows.Forms.MenuItem
        Me.mnuProSet = New System.Windows.Forms.MenuItem
        Me.mnuColorSet = New System.Windows.Forms.MenuItem
        Me.mnuFProduct = New System.Windows.Forms.MenuItem
        Me.MenuItem18 = New System.Windows.Forms.MenuItem
        Me.mnuInsideR = New System.Windows.Forms.MenuItem
        Me.mneOrderReceive = New System.Windows.Forms.MenuItem
        Me.mnuTranOrders = New System.Windows.Forms.MenuItem
        Me.mneOrderJudge = New System.Windows.Forms.MenuItem
        Me.mnePublishNews = New System.Windows.Forms.MenuItem
        Me.mnuWasteSteel = New System.Windows.Forms.MenuItem
        Me.mnuCardNotPrint = New System.Windows.Forms.MenuItem
        Me.mnuBackReason = New System.Windows.Forms.MenuItem
        Me.mnuMaterialSet = New System.Windows.Forms.MenuItem
        Me.tsmiAuditing = New System.Windows.Forms.MenuItem
        Me.mnuPJ = New System.Windows.Forms.MenuItem
        Me.mnuDisinfect = New System.Windows.Forms.MenuItem
        Me.MnuInQC = New System.Windows.Forms.MenuItem
        Me.mnuProcess = New System.Windows.Forms.MenuItem
        Me.mnuDelayOrAsk = New System.Windows.Forms.MenuItem
        Me.mnuNewProcess = New System.Windows.Forms.MenuItem
        Me.mnuEndQC = New System.Windows.Forms.MenuItem
        Me.mnuProFinish = New System.Windows.Forms.MenuItem
        Me.mnuAskRemind = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.mnuNobleMaterial = New System.Windows.Forms.MenuItem
        Me.mnuLeft = New System.Windows.Forms.MenuItem
        Me.mnuPJBooking = New System.Windows.Forms.MenuItem
        Me.mnuBooking = New System.Windows.Forms.MenuItem
        Me.MenuItem17 = New System.Windows.Forms.MenuItem
        Me.mnuPJSet = New System.Windows.Forms.MenuItem
        Me.mnuProductKind = New System.Windows.Forms.MenuItem
        Me.mnuQCContent = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuCapacity = New System.Windows.Forms.MenuItem
        Me.mnuScheduling = New System.Windows.Forms.MenuItem
        Me.mnuEfficacy = New System.Windows.Forms.MenuItem
        Me.mnuMiddle = New System.Windows.Forms.MenuItem
        Me.mnuC = New System.Windows.Forms.MenuItem
        Me.mnuDefHospital = New System.Windows.Forms.MenuItem
        Me.mnuCustom = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.mnuSuperabundance = New System.Windows.Forms.MenuItem
        Me.mnuProvider = New System.Windows.Forms.MenuItem
        Me.MenuItem19 = New System.Windows.Forms.MenuItem
        Me.mnuProSplit = New System.Windows.Forms.MenuItem
        Me.mnuExchangeRate = New System.Windows.Forms.MenuItem
        Me.mnuBlackList = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.mnuE = New System.Windows.Forms.MenuItem
        Me.mnuEmploy = New System.Windows.Forms.MenuItem
        Me.mnuPower = New System.Windows.Forms.MenuItem
        Me.mnuLog = New System.Windows.Forms.MenuItem
        Me.mnuPassWord = New System.Windows.Forms.MenuItem
        Me.MenuItem13 = New System.Windows.Forms.MenuItem
        Me.mnuEmpRemind = New System.Windows.Forms.MenuItem
        Me.mnuBigRemind = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuRewardsAP = New System.Windows.Forms.MenuItem
        Me.mnuDormitory = New System.Windows.Forms.MenuItem
        Me.mnuRAPDef = New System.Windows.Forms.MenuItem
        Me.mnuPrintEmployInfo = New System.Windows.Forms.MenuItem
        Me.mnuS = New System.Windows.Forms.MenuItem
        Me.mnuSPro = New System.Windows.Forms.MenuItem
        Me.mnuSearch = New System.Windows.Forms.MenuItem
        Me.mnuNewSearch = New System.Windows.Forms.MenuItem
        Me.MnuInQCSearch = New System.Windows.Forms.MenuItem
        Me.mnuSearchQC = New System.Windows.Forms.MenuItem
        Me.mnuWasteSearch = New System.Windows.Forms.MenuItem
        Me.mnuToothCC = New System.Windows.Forms.MenuItem
        Me.mnuSendInfo = New System.Windows.Forms.MenuItem
        Me.mnuDisinfection = New System.Windows.Forms.MenuItem
        Me.mnuProcessPrint = New System.Windows.Forms.MenuItem
        Me.mnuProcedureSearch = New System.Windows.Forms.MenuItem
        Me.mnuState = New System.Windows.Forms.MenuItem
        Me.mnuSalary = New System.Windows.Forms.MenuItem
        Me.mnuIssueSalary = New System.Windows.Forms.MenuItem
        Me.mnuFinance = New System.Windows.Forms.MenuItem
        Me.MenuItem16 = New System.Windows.Forms.MenuItem
        Me.mnuControl = New System.Windows.Forms.MenuItem
        Me.mnuDeptWork = New System.Windows.Forms.MenuItem
        Me.mnuOperation = New System.Windows.Forms.MenuItem
        Me.mnuOperationSummary = New System.Windows.Forms.MenuItem
        Me.mnuOperationControl = New System.Windows.Forms.MenuItem
        Me.mnuEmployWorkCount = New System.Windows.Forms.MenuItem
        Me.mnuWorkCount = New System.Windows.Forms.MenuItem
        Me.mnuSearchPro = New System.Windows.Forms.MenuItem
        Me.mnuInterOuterRedoSearch = New System.Windows.Forms.MenuItem
        Me.mnuInterOuterRedoDetailSearch = New System.Windows.Forms.MenuItem
        Me.mnuMMaterial = New System.Windows.Forms.MenuItem
        Me.mnuInComeAnl = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.mnuDefNDept = New System.Windows.Forms.MenuItem
        Me.mnuDefDept = New System.Windows.Forms.MenuItem
        Me.mnuProcessAndDot = New System.Windows.Forms.MenuItem
        Me.mnuVoucher = New System.Windows.Forms.MenuItem
        Me.mnuEnd = New System.Windows.Forms.MenuItem
        Me.mnuClose = New System.Windows.Forms.MenuItem
        Me.mnuLock = New System.Windows.Forms.MenuItem
        Me.MenuItem11 = New System.Windows.Forms.MenuItem
        Me.mnuParameter = New System.Windows.Forms.MenuItem
        Me.mnuSystem = New System.Windows.Forms.MenuItem
        Me.mnuReport = New System.Windows.Forms.MenuItem
        Me.mnuSendPrint = New System.Windows.Forms.MenuItem
        Me.mnuOutput = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.mnuGetOutData = New System.Windows.Forms.MenuItem
        Me.mnuBackUp = New System.Windows.Forms.MenuItem
        Me.mnuRestore = New System.Windows.Forms.MenuItem
        Me.mnuDefReason = New System.Windows.Forms.MenuItem
        Me.mnuImportData = New System.Windows.Forms.MenuItem
        Me.mnuQueryLimit = New System.Windows.Forms.MenuItem
        Me.mnuOur = New System.Windows.Forms.MenuItem
        Me.mnuHelp = New System.Windows.Forms.MenuItem
        Me.mnuReg = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.mnuWebSite = New System.Windows.Forms.MenuItem
        Me.mnuAbout = New System.Windows.Forms.MenuItem
        Me.tmrTry = New System.Windows.Forms.Timer(Me.components)
        Me.tlbMain = New System.Windows.Forms.ToolBar
        Me.tlbBooking = New System.Windows.Forms.ToolBarButton
        Me.tlbRemind = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.tlbSPro = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.tlbProc = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.tlbDAndA = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.tlbDisinfect = New System.Windows.Forms.ToolBarButton
        Me.tlbPQC = New System.Windows.Forms.ToolBarButton
        Me.tlbOutQC = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton
        Me.tlbInnerReDo = New System.Windows.Forms.ToolBarButton
        Me.imgLstBar = New System.Windows.Forms.ImageList(Me.components)
        Me.tmrMenuBar = New System.Windows.Forms.Timer(Me.components)
        Me.imgLstMenu1 = New System.Windows.Forms.ImageList(Me.components)
        Me.imgLstMenu2 = New System.Windows.Forms.ImageList(Me.components)
        Me.tmrInit = New System.Windows.Forms.Timer(Me.components)
        Me.tmrCature = New System.Windows.Forms.Timer(Me.components)
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.SuspendLayout()
        '
        'MainMnu
        '
        Me.MainMnu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuProduct, Me.mnuPJ, Me.mnuC, Me.mnuE, Me.mnuS, Me.mnuState, Me.mnuEnd, Me.mnuOur})
        '
        'mnuProduct
        '
        Me.mnuProduct.Index = 0
        Me.mnuProduct.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuInputInfo, Me.mnuProRemind, Me.mnuFinished, Me.mnuSendOrder, Me.mnuOrderPicture, Me.mnuCardPrint, Me.mnuBMaterial, Me.MenuItem5, Me.mnuProductKindRelation, Me.mnuDefPro, Me.mnuProSet, Me.mnuColorSet, Me.mnuFProduct, Me.MenuItem18, Me.mnuInsideR, Me.mneOrderReceive, Me.mnuTranOrders, Me.mneOrderJudge, Me.mnePublishNews, Me.mnuWasteSteel, Me.mnuCardNotPrint, Me.mnuBackReason, Me.mnuMaterialSet, Me.tsmiAuditing})
        Me.mnuProduct.Text = "产品管理(&P)   "
        '
        'mnuInputInfo
        '
        Me.mnuInputInfo.Index = 0
        Me.mnuInputInfo.Text = "订单录入(&I)"
        '
        'mnuProRemind
        '
        Me.mnuProRemind.Index = 1
        Me.mnuProRemind.Text = "发货提醒(&R)"
        '
        'mnuFinished
        '
        Me.mnuFinished.Index = 2
        Me.mnuFinished.Text = "质检发货(&A)"
        '
        'mnuSendOrder
        '
        Me.mnuSendOrder.Index = 3
        Me.mnuSendOrder.Text = "装箱发货(&O)"
        '
        'mnuOrderPicture
        '
        Me.mnuOrderPicture.Index = 4
        Me.mnuOrderPicture.Text = "订单照片(&T)"
        '
        'mnuCardPrint
        '
        Me.mnuCardPrint.Index = 5
        Me.mnuCardPrint.Text = "卡片制作(&E)"
        '
        'mnuBMaterial
        '
        Me.mnuBMaterial.Index = 6
        Me.mnuBMaterial.Text = "义齿材料(&M)"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 7
        Me.MenuItem5.Text = "-"
        '
        'mnuProductKindRelation
        '
        Me.mnuProductKindRelation.Index = 8
        Me.mnuProductKindRelation.Text = "产品大类(&K)"
        Me.mnuProductKindRelation.Visible = False
        '
        'mnuDefPro
        '
        Me.mnuDefPro.Index = 9
        Me.mnuDefPro.Text = "产品定义(&D)"
        '
        'mnuProSet
        '
        Me.mnuProSet.Index = 10
        Me.mnuProSet.Text = "产品设置(&S)"
        '
        'mnuColorSet
        '
        Me.mnuColorSet.Index = 11
        Me.mnuColorSet.Text = "颜色定义(&C)"
        '
        'mnuFProduct
        '
        Me.mnuFProduct.Index = 12
        Me.mnuFProduct.Text = "外单产品(&F)"
        '
        'MenuItem18
        '
        Me.MenuItem18.Index = 13
        Me.MenuItem18.Text = "-"
        '
        'mnuInsideR
        '
        Me.mnuInsideR.Index = 14
        Me.mnuInsideR.Text = "网络订单(&N)"
        '
        'mneOrderReceive
        '
        Me.mneOrderReceive.Index = 15
        Me.mneOrderReceive.Text = "订单接收(&F)"
        '
        'mnuTranOrders
        '
        Me.mnuTranOrders.Index = 16
        Me.mnuTranOrders.Text = "在线沟通(&J)"
        '
        'mneOrderJudge
        '
        Me.mneOrderJudge.Index = 17
        Me.mneOrderJudge.Text = "订单评价(&U)"
        '
        'mnePublishNews
        '
        Me.mnePublishNews.Index = 18
        Me.mnePublishNews.Text = "资讯发布(&P)"
        '
        'mnuWasteSteel
        '
        Me.mnuWasteSteel.Index = 19
        Me.mnuWasteSteel.Text = "废料处理(&L)"
        '
        'mnuCardNotPrint
        '
        Me.mnuCardNotPrint.Index = 20
        Me.mnuCardNotPrint.Text = "卡片指定(G)"
        '
        'mnuBackReason
        '
        Me.mnuBackReason.Index = 21
        Me.mnuBackReason.Text = "外返分析(&W)"
        '
        'mnuMaterialSet
        '
        Me.mnuMaterialSet.Index = 22
        Me.mnuMaterialSet.Text = "材料设置(&S)"
        '
        'tsmiAuditing
        '
        Me.tsmiAuditing.Index = 23
        Me.tsmiAuditing.Text = "费用审核(&U)"
        '
        'mnuPJ
        '
        Me.mnuPJ.Index = 1
        Me.mnuPJ.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuDisinfect, Me.MnuInQC, Me.mnuProcess, Me.mnuDelayOrAsk, Me.mnuNewProcess, Me.mnuEndQC, Me.mnuProFinish, Me.mnuAskRemind, Me.MenuItem10, Me.mnuNobleMaterial, Me.mnuLeft, Me.mnuPJBooking, Me.mnuBooking, Me.MenuItem17, Me.mnuPJSet, Me.mnuProductKind, Me.mnuQCContent, Me.MenuItem2, Me.mnuCapacity, Me.mnuScheduling, Me.mnuEfficacy, Me.mnuMiddle})
        Me.mnuPJ.Text = "生产管理(&W)   "
        '
        'mnuDisinfect
        '
        Me.mnuDisinfect.Index = 0
        Me.mnuDisinfect.Text = "消毒记录(&F)"
        '
        'MnuInQC
        '
        Me.MnuInQC.Index = 1
        Me.MnuInQC.Text = "入厂质检(&J)"
        '
        'mnuProcess
        '
        Me.mnuProcess.Index = 2
        Me.mnuProcess.Text = "制作流程(&P)"
        '
        'mnuDelayOrAsk
        '
        Me.mnuDelayOrAsk.Index = 3
        Me.mnuDelayOrAsk.Text = "延期待问(&Q)"
        '
        'mnuNewProcess
        '
        Me.mnuNewProcess.Index = 4
        Me.mnuNewProcess.Text = "过程质检(&Z)"
        '
        'mnuEndQC
        '
        Me.mnuEndQC.Index = 5
        Me.mnuEndQC.Text = "出厂质检(&O)"
        '
        'mnuProFinish
        '
        Me.mnuProFinish.Index = 6
        Me.mnuProFinish.Text = "成品检验(&Y)"
        '
        'mnuAskRemind
        '
        Me.mnuAskRemind.Index = 7
        Me.mnuAskRemind.Text = "待问提醒(&C)"
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 8
        Me.MenuItem10.Text = "-"
        '
        'mnuNobleMaterial
        '
        Me.mnuNobleMaterial.Index = 9
        Me.mnuNobleMaterial.Text = "贵重材料(&N)"
        '
        'mnuLeft
        '
        Me.mnuLeft.Index = 10
        Me.mnuLeft.Text = "领料剩余(&L)"
        '
        'mnuPJBooking
        '
        Me.mnuPJBooking.Index = 11
        Me.mnuPJBooking.Text = "领料申请(&B)"
        '
        'mnuBooking
        '
        Me.mnuBooking.Index = 12
        Me.mnuBooking.Text = "领料审批(&R)"
        '
        'MenuItem17
        '
        Me.MenuItem17.Index = 13
        Me.MenuItem17.Text = "-"
        Me.MenuItem17.Visible = False
        '
        'mnuPJSet
        '
        Me.mnuPJSet.Index = 14
        Me.mnuPJSet.Text = "材料设置(&S)"
        Me.mnuPJSet.Visible = False
        '
        'mnuProductKind
        '
        Me.mnuProductKind.Index = 15
        Me.mnuProductKind.Text = "质检产品设置(&E)"
        '
        'mnuQCContent
        '
        Me.mnuQCContent.Index = 16
        Me.mnuQCContent.Text = "质检内容定义(&G)"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 17
        Me.MenuItem2.Text = "-"
        '
        'mnuCapacity
        '
        Me.mnuCapacity.Index = 18
        Me.mnuCapacity.Text = "产能分析(&Q)"
        '
        'mnuScheduling
        '
        Me.mnuScheduling.Index = 19
        Me.mnuScheduling.Text = "生产排班(&I)"
        '
        'mnuEfficacy
        '
        Me.mnuEfficacy.Index = 20
        Me.mnuEfficacy.Text = "效能压力分析(&A)"
        '
        'mnuMiddle
        '
        Me.mnuMiddle.Index = 21
        Me.mnuMiddle.Text = "部门交接(&D)"
        '
        'mnuC
        '
        Me.mnuC.Index = 2
        Me.mnuC.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuDefHospital, Me.mnuCustom, Me.MenuItem6, Me.mnuSuperabundance, Me.mnuProvider, Me.MenuItem19, Me.mnuProSplit, Me.mnuExchangeRate, Me.mnuBlackList, Me.MenuItem4, Me.MenuItem7})
        Me.mnuC.Text = "供求客户(&C)   "
        '
        'mnuDefHospital
        '
        Me.mnuDefHospital.Index = 0
        Me.mnuDefHospital.Text = "医院客户录入(&H)"
        '
        'mnuCustom
        '
        Me.mnuCustom.Index = 1
        Me.mnuCustom.Text = "外加工合作单位(&W)"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 2
        Me.MenuItem6.Text = "-"
        '
        'mnuSuperabundance
        '
        Me.mnuSuperabundance.Index = 3
        Me.mnuSuperabundance.Text = "外送订单(&S)"
        '
        'mnuProvider
        '
        Me.mnuProvider.Index = 4
        Me.mnuProvider.Text = "订单返回(&F)"
        '
        'MenuItem19
        '
        Me.MenuItem19.Index = 5
        Me.MenuItem19.Text = "-"
        '
        'mnuProSplit
        '
        Me.mnuProSplit.Index = 6
        Me.mnuProSplit.Text = "产品分解(&C)"
        '
        'mnuExchangeRate
        '
        Me.mnuExchangeRate.Index = 7
        Me.mnuExchangeRate.Text = "地区定义(&E)"
        '
        'mnuBlackList
        '
        Me.mnuBlackList.Index = 8
        Me.mnuBlackList.Text = "黑名单(&N)"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 9
        Me.MenuItem4.Text = "医院信息录入(&L)"
        Me.MenuItem4.Visible = False
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 10
        Me.MenuItem7.Text = "材料成本核算(&B)"
        '
        'mnuE
        '
        Me.mnuE.Index = 3
        Me.mnuE.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuEmploy, Me.mnuPower, Me.mnuLog, Me.mnuPassWord, Me.MenuItem13, Me.mnuEmpRemind, Me.mnuBigRemind, Me.MenuItem1, Me.mnuRewardsAP, Me.mnuDormitory, Me.mnuRAPDef, Me.mnuPrintEmployInfo})
        Me.mnuE.Text = "员工管理(&E)   "
        '
        'mnuEmploy
        '
        Me.mnuEmploy.Index = 0
        Me.mnuEmploy.Text = "员工信息录入(&D)"
        '
        'mnuPower
        '
        Me.mnuPower.Index = 1
        Me.mnuPower.Text = "权限分配(&P)"
        '
        'mnuLog
        '
        Me.mnuLog.Index = 2
        Me.mnuLog.Text = "使用记录(&L)"
        '
        'mnuPassWord
        '
        Me.mnuPassWord.Index = 3
        Me.mnuPassWord.Text = "修改密码(&M)"
        '
        'MenuItem13
        '
        Me.MenuItem13.Index = 4
        Me.MenuItem13.Text = "-"
        '
        'mnuEmpRemind
        '
        Me.mnuEmpRemind.Index = 5
        Me.mnuEmpRemind.Text = "员工提醒(&R)"
        '
        'mnuBigRemind
        '
        Me.mnuBigRemind.Index = 6
        Me.mnuBigRemind.Text = "大事提醒(&B)"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 7
        Me.MenuItem1.Text = "-"
        '
        'mnuRewardsAP
        '
        Me.mnuRewardsAP.Index = 8
        Me.mnuRewardsAP.Text = "奖惩记录(&Q)"
        '
        'mnuDormitory
        '
        Me.mnuDormitory.Index = 9
        Me.mnuDormitory.Text = "宿舍管理(&O)"
        '
        'mnuRAPDef
        '
        Me.mnuRAPDef.Index = 10
        Me.mnuRAPDef.Text = "奖惩定义(&F)"
        '
        'mnuPrintEmployInfo
        '
        Me.mnuPrintEmployInfo.Index = 11
        Me.mnuPrintEmployInfo.Text = "员工制卡(&Y)"
        '
        'mnuS
        '
        Me.mnuS.Index = 4
        Me.mnuS.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSPro, Me.mnuSearch, Me.mnuNewSearch, Me.MnuInQCSearch, Me.mnuSearchQC, Me.mnuWasteSearch, Me.mnuToothCC, Me.mnuSendInfo, Me.mnuDisinfection, Me.mnuProcessPrint, Me.mnuProcedureSearch})
        Me.mnuS.Text = "数据查询(&S)   "
        '
        'mnuSPro
        '
        Me.mnuSPro.Index = 0
        Me.mnuSPro.Text = "订单统计(&B)"
        '
        'mnuSearch
        '
        Me.mnuSearch.Index = 1
        Me.mnuSearch.Text = "统计查询(&S)"
        '
        'mnuNewSearch
        '
        Me.mnuNewSearch.Index = 2
        Me.mnuNewSearch.Text = "新查询(&N)"
        '
        'MnuInQCSearch
        '
        Me.MnuInQCSearch.Index = 3
        Me.MnuInQCSearch.Text = "入厂质检查询(&I)"
        '
        'mnuSearchQC
        '
        Me.mnuSearchQC.Index = 4
        Me.mnuSearchQC.Text = "过程质检查询(&Q)"
        '
        'mnuWasteSearch
        '
        Me.mnuWasteSearch.Index = 5
        Me.mnuWasteSearch.Text = "上报汇总(&R)"
        '
        'mnuToothCC
        '
        Me.mnuToothCC.Index = 6
        Me.mnuToothCC.Text = "产量变化(&L)"
        '
        'mnuSendInfo
        '
        Me.mnuSendInfo.Index = 7
        Me.mnuSendInfo.Text = "装箱发货查询(&C)"
        '
        'mnuDisinfection
        '
        Me.mnuDisinfection.Index = 8
        Me.mnuDisinfection.Text = "消毒记录查询(&X)"
        '
        'mnuProcessPrint
        '
        Me.mnuProcessPrint.Index = 9
        Me.mnuProcessPrint.Text = "流程打印(&P)"
        '
        'mnuProcedureSearch
        '
        Me.mnuProcedureSearch.Index = 10
        Me.mnuProcedureSearch.Text = "订单流程(&A)"
        '
        'mnuState
        '
        Me.mnuState.Index = 5
        Me.mnuState.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSalary, Me.mnuIssueSalary, Me.mnuFinance, Me.MenuItem16, Me.mnuControl, Me.mnuDeptWork, Me.mnuOperation, Me.mnuOperationSummary, Me.mnuOperationControl, Me.mnuEmployWorkCount, Me.mnuWorkCount, Me.mnuSearchPro, Me.mnuInterOuterRedoSearch, Me.mnuInterOuterRedoDetailSearch, Me.mnuMMaterial, Me.mnuInComeAnl, Me.MenuItem9, Me.mnuDefNDept, Me.mnuDefDept, Me.mnuProcessAndDot, Me.mnuVoucher})
        Me.mnuState.Text = "企业运作(&R)   "
        '
        'mnuSalary
        '
        Me.mnuSalary.Index = 0
        Me.mnuSalary.Text = "工资计算(&S)"
        '
        'mnuIssueSalary
        '
        Me.mnuIssueSalary.Index = 1
        Me.mnuIssueSalary.Text = "工资发放(&G)"
        '
        'mnuFinance
        '
        Me.mnuFinance.Index = 2
        Me.mnuFinance.Text = "工资查询(&F)"
        '
        'MenuItem16
        '
        Me.MenuItem16.Index = 3
        Me.MenuItem16.Text = "-"
        '
        'mnuControl
        '
        Me.mnuControl.Index = 4
        Me.mnuControl.Text = "流程监控(&C)"
        '
        'mnuDeptWork
        '
        Me.mnuDeptWork.Index = 5
        Me.mnuDeptWork.Text = "生产进度监控(&W)"
        '
        'mnuOperation
        '
        Me.mnuOperation.Index = 6
        Me.mnuOperation.Text = "业务量合算(&O)"
        '
        'mnuOperationSummary
        '
        Me.mnuOperationSummary.Index = 7
        Me.mnuOperationSummary.Text = "业务量汇总(&C)"
        '
        'mnuOperationControl
        '
        Me.mnuOperationControl.Index = 8
        Me.mnuOperationControl.Text = "业务量监控(&D)"
        '
        'mnuEmployWorkCount
        '
        Me.mnuEmployWorkCount.Index = 9
        Me.mnuEmployWorkCount.Text = "员工工作量计算(&A)"
        '
        'mnuWorkCount
        '
        Me.mnuWorkCount.Index = 10
        Me.mnuWorkCount.Text = "工作量计算(&N)"
        '
        'mnuSearchPro
        '
        Me.mnuSearchPro.Index = 11
        Me.mnuSearchPro.Text = "制作流程统计(&P)"
        '
        'mnuInterOuterRedoSearch
        '
        Me.mnuInterOuterRedoSearch.Index = 12
        Me.mnuInterOuterRedoSearch.Text = "内/外返分析(&R)"
        '
        'mnuInterOuterRedoDetailSearch
        '
        Me.mnuInterOuterRedoDetailSearch.Index = 13
        Me.mnuInterOuterRedoDetailSearch.Text = "内/外返查询(&M)"
        '
        'mnuMMaterial
        '
        Me.mnuMMaterial.Index = 14
        Me.mnuMMaterial.Text = "义齿材料统计(&E)"
        '
        'mnuInComeAnl
        '
        Me.mnuInComeAnl.Index = 15
        Me.mnuInComeAnl.Text = "入厂质检分析(&X)"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 16
        Me.MenuItem9.Text = "-"
        '
        'mnuDefNDept
        '
        Me.mnuDefNDept.Index = 17
        Me.mnuDefNDept.Text = "部门定义(&Q)"
        '
        'mnuDefDept
        '
        Me.mnuDefDept.Index = 18
        Me.mnuDefDept.Text = "工序定义(&D)"
        '
        'mnuProcessAndDot
        '
        Me.mnuProcessAndDot.Index = 19
        Me.mnuProcessAndDot.Text = "产品点数设置(&P)"
        '
        'mnuVoucher
        '
        Me.mnuVoucher.Index = 20
        Me.mnuVoucher.Text = "凭证管理(&V)"
        '
        'mnuEnd
        '
        Me.mnuEnd.Index = 6
        Me.mnuEnd.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuClose, Me.mnuLock, Me.MenuItem11, Me.mnuParameter, Me.mnuSystem, Me.mnuReport, Me.mnuSendPrint, Me.mnuOutput, Me.MenuItem8, Me.mnuGetOutData, Me.mnuBackUp, Me.mnuRestore, Me.mnuDefReason, Me.mnuImportData, Me.mnuQueryLimit})
        Me.mnuEnd.Text = "系统管理(&M)   "
        '
        'mnuClose
        '
        Me.mnuClose.Index = 0
        Me.mnuClose.Text = "关闭系统(&C)"
        '
        'mnuLock
        '
        Me.mnuLock.Index = 1
        Me.mnuLock.Text = "锁定系统(&L)"
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 2
        Me.MenuItem11.Text = "-"
        '
        'mnuParameter
        '
        Me.mnuParameter.Index = 3
        Me.mnuParameter.Text = "本机设置(&P)"
        '
        'mnuSystem
        '
        Me.mnuSystem.Index = 4
        Me.mnuSystem.Text = "系统设置(&S)"
        '
        'mnuReport
        '
        Me.mnuReport.Index = 5
        Me.mnuReport.Text = "报表设置(D)"
        '
        'mnuSendPrint
        '
        Me.mnuSendPrint.Index = 6
        Me.mnuSendPrint.Text = "单据打印设置(&W)"
        '
        'mnuOutput
        '
        Me.mnuOutput.Index = 7
        Me.mnuOutput.Text = "自定义导出设置(&Z)"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 8
        Me.MenuItem8.Text = "-"
        '
        'mnuGetOutData
        '
        Me.mnuGetOutData.Index = 9
        Me.mnuGetOutData.Text = "导入数据(&I)"
        '
        'mnuBackUp
        '
        Me.mnuBackUp.Index = 10
        Me.mnuBackUp.Text = "数据备份(&B)"
        Me.mnuBackUp.Visible = False
        '
        'mnuRestore
        '
        Me.mnuRestore.Index = 11
        Me.mnuRestore.Text = "数据还原(&R)"
        Me.mnuRestore.Visible = False
        '
        'mnuDefReason
        '
        Me.mnuDefReason.Index = 12
        Me.mnuDefReason.Text = "返工原因定义(&F)"
        '
        'mnuImportData
        '
        Me.mnuImportData.Index = 13
        Me.mnuImportData.Text = "产品查询限制(&O)"
        '
        'mnuQueryLimit
        '
        Me.mnuQueryLimit.Index = 14
        Me.mnuQueryLimit.Text = "查询限制(&Q)"
        '
        'mnuOur
        '
        Me.mnuOur.Index = 7
        Me.mnuOur.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHelp, Me.mnuReg, Me.MenuItem3, Me.mnuWebSite, Me.mnuAbout})
        Me.mnuOur.Text = "关于我们(&A)   "
        '
        'mnuHelp
        '
        Me.mnuHelp.Index = 0
        Me.mnuHelp.Text = "在线帮助(&H)"
        '
        'mnuReg
        '
        Me.mnuReg.Index = 1
        Me.mnuReg.Text = "系统注册(&R)"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 2
        Me.MenuItem3.Text = "-"
        '
        'mnuWebSite
        '
        Me.mnuWebSite.Index = 3
        Me.mnuWebSite.Text = "访问网站(&W)"
        '
        'mnuAbout
        '
        Me.mnuAbout.Index = 4
        Me.mnuAbout.Text = "关于…(&A)"
        '
        'tmrTry
        '
        Me.tmrTry.Interval = 30000
        '
        'tlbMain
        '
        Me.tlbMain.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tlbBooking, Me.tlbRemind, Me.ToolBarButton1, Me.tlbSPro, Me.ToolBarButton2, Me.tlbProc, Me.ToolBarButton3, Me.tlbDAndA, Me.ToolBarButton4, Me.tlbDisinfect, Me.tlbPQC, Me.tlbOutQC, Me.ToolBarButton5, Me.tlbInnerReDo})
        Me.tlbMain.DropDownArrows = True
        Me.tlbMain.ImageList = Me.imgLstBar
        Me.tlbMain.Location = New System.Drawing.Point(0, 0)
        Me.tlbMain.Name = "tlbMain"
        Me.tlbMain.ShowToolTips = True
        Me.tlbMain.Size = New System.Drawing.Size(1028, 41)
        Me.tlbMain.TabIndex = 1
        '
        'tlbBooking
        '
        Me.tlbBooking.ImageIndex = 0
        Me.tlbBooking.Name = "tlbBooking"
        Me.tlbBooking.Text = "订单"
        '
        'tlbRemind
        '
        Me.tlbRemind.ImageIndex = 1
        Me.tlbRemind.Name = "tlbRemind"
        Me.tlbRemind.Text = "提醒"
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tlbSPro
        '
        Me.tlbSPro.ImageIndex = 2
        Me.tlbSPro.Name = "tlbSPro"
        Me.tlbSPro.Text = "统计"
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tlbProc
        '
        Me.tlbProc.ImageIndex = 3
        Me.tlbProc.Name = "tlbProc"
        Me.tlbProc.Text = "流程"
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.ImageIndex = 4
        Me.ToolBarButton3.Name = "ToolBarButton3"
        Me.ToolBarButton3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tlbDAndA
        '
        Me.tlbDAndA.ImageIndex = 4
        Me.tlbDAndA.Name = "tlbDAndA"
        Me.tlbDAndA.Text = "待问"
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.Name = "ToolBarButton4"
        Me.ToolBarButton4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tlbDisinfect
        '
        Me.tlbDisinfect.ImageIndex = 5
        Me.tlbDisinfect.Name = "tlbDisinfect"
        Me.tlbDisinfect.Text = "消毒"
        '
        'tlbPQC
        '
        Me.tlbPQC.ImageIndex = 6
        Me.tlbPQC.Name = "tlbPQC"
        Me.tlbPQC.Text = "质检"
        '
        'tlbOutQC
        '
        Me.tlbOutQC.ImageIndex = 7
        Me.tlbOutQC.Name = "tlbOutQC"
        Me.tlbOutQC.Text = "出厂质检"
        '
        'ToolBarButton5
        '
        Me.ToolBarButton5.Name = "ToolBarButton5"
        Me.ToolBarButton5.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tlbInnerReDo
        '
        Me.tlbInnerReDo.ImageIndex = 8
        Me.tlbInnerReDo.Name = "tlbInnerReDo"
        Me.tlbInnerReDo.Text = "内返"
        '
        'imgLstBar
        '
        Me.imgLstBar.ImageStream = CType(resources.GetObject("imgLstBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgLstBar.TransparentColor = System.Drawing.Color.Transparent
        Me.imgLstBar.Images.SetKeyName(0, "")
        Me.imgLstBar.Images.SetKeyName(1, "")
        Me.imgLstBar.Images.SetKeyName(2, "")
        Me.imgLstBar.Images.SetKeyName(3, "")
        Me.imgLstBar.Images.SetKeyName(4, "")
        Me.imgLstBar.Images.SetKeyName(5, "")
        Me.imgLstBar.Images.SetKeyName(6, "")
        Me.imgLstBar.Images.SetKeyName(7, "")
        Me.imgLstBar.Images.SetKeyName(8, "")
        '
        'tmrMenuBar
        '
        Me.tmrMenuBar.Interval = 60000
        '
        'imgLstMenu1
        '
        Me.imgLstMenu1.ImageStream = CType(resources.GetObject("imgLstMenu1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgLstMenu1.TransparentColor = System.Drawing.Color.Transparent
        Me.imgLstMenu1.Images.SetKeyName(0, "")
        Me.imgLstMenu1.Images.SetKeyName(1, "")
        Me.imgLstMenu1.Images.SetKeyName(2, "")
        Me.imgLstMenu1.Images.SetKeyName(3, "")
        Me.imgLstMenu1.Images.SetKeyName(4, "")
        Me.imgLstMenu1.Images.SetKeyName(5, "")
        Me.imgLstMenu1.Images.SetKeyName(6, "")
        Me.imgLstMenu1.Images.SetKeyName(7, "")
        Me.imgLstMenu1.Images.SetKeyName(8, "")
        Me.imgLstMenu1.Images.SetKeyName(9, "")
        Me.imgLstMenu1.Images.SetKeyName(10, "")
        Me.imgLstMenu1.Images.SetKeyName(11, "")
        Me.imgLstMenu1.Images.SetKeyName(12, "")
        Me.imgLstMenu1.Images.SetKeyName(13, "")
        Me.imgLstMenu1.Images.SetKeyName(14, "")
        Me.imgLstMenu1.Images.SetKeyName(15, "")
        Me.imgLstMenu1.Images.SetKeyName(16, "")
        Me.imgLstMenu1.Images.SetKeyName(17, "")
        Me.imgLstMenu1.Images.SetKeyName(18, "")
        Me.imgLstMenu1.Images.SetKeyName(19, "")
        Me.imgLstMenu1.Images.SetKeyName(20, "")
        Me.imgLstMenu1.Images.SetKeyName(21, "")
        Me.imgLstMenu1.Images.SetKeyName(22, "")
        '
        'imgLstMenu2
        '
        Me.imgLstMenu2.ImageStream = CType(resources.GetObject("imgLstMenu2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgLstMenu2.TransparentColor = System.Drawing.Color.Transparent
        Me.imgLstMenu2.Images.SetKeyName(0, "")
        Me.imgLstMenu2.Images.SetKeyName(1, "")
        Me.imgLstMenu2.Images.SetKeyName(2, "")
        Me.imgLstMenu2.Images.SetKeyName(3, "")
        Me.imgLstMenu2.Images.SetKeyName(4, "")
        Me.imgLstMenu2.Images.SetKeyName(5, "")
        Me.imgLstMenu2.Images.SetKeyName(6, "")
        Me.imgLstMenu2.Images.SetKeyName(7, "")
        Me.imgLstMenu2.Images.SetKeyName(8, "")
        Me.imgLstMenu2.Images.SetKeyName(9, "")
        Me.imgLstMenu2.Images.SetKeyName(10, "")
        Me.imgLstMenu2.Images.SetKeyName(11, "")
        Me.imgLstMenu2.Images.SetKeyName(12, "")
        Me.imgLstMenu2.Images.SetKeyName(13, "")
        Me.imgLstMenu2.Images.SetKeyName(14, "")
        Me.imgLstMenu2.Images.SetKeyName(15, "")
        Me.imgLstMenu2.Images.SetKeyName(16, "")
        Me.imgLstMenu2.Images.SetKeyName(17, "")
        Me.imgLstMenu2.Images.SetKeyName(18, "")
        Me.imgLstMenu2.Images.SetKeyName(19, "")
        Me.imgLstMenu2.Images.SetKeyName(20, "")
        Me.imgLstMenu2.Images.SetKeyName(21, "")
        Me.imgLstMenu2.Images.SetKeyName(22, "")
        Me.imgLstMenu2.Images.SetKeyName(23, "")
        Me.imgLstMenu2.Images.SetKeyName(24, "")
        Me.imgLstMenu2.Images.SetKeyName(25, "")
        Me.imgLstMenu2.Images.SetKeyName(26, "")
        Me.imgLstMenu2.Images.SetKeyName(27, "")
        Me.imgLstMenu2.Images.SetKeyName(28, "")
        Me.imgLstMenu2.Images.SetKeyName(29, "")
        Me.imgLstMenu2.Images.SetKeyName(30, "")
        Me.imgLstMenu2.Images.SetKeyName(31, "")
        Me.imgLstMenu2.Images.SetKeyName(32, "")
        Me.imgLstMenu2.Images.SetKeyName(33, "")
        Me.imgLstMenu2.Images.SetKeyName(34, "")
        '
        'tmrInit
        '
        '
        'tmrCature
        '
        Me.tmrCature.Interval = 750
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ProgressBar1.Location = New System.Drawing.Point(0, 466)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(1028, 23)
        Me.ProgressBar1.TabIndex = 3
        Me.ProgressBar1.Visible = False
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(1028, 489)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.tlbMain)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.Menu = Me.MainMnu
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "示例义齿加工厂专用软件"
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


End Class
