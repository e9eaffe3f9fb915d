' Holds process-wide state for a VB.NET warehouse program: one shared ADODB connection, SQL
' dialect tokens, window geometry, form references, a long run of Boolean flags, the logged-in
' user's details, print-layout structures and default caption text. Public members of a Module
' have one shared copy, so any code in the project reads and writes the same values and the last
' write wins. Fields with initializers get their values when the module is first touched; the rest
' start at type defaults (Nothing, 0, False, Date.MinValue). Option Strict Off is what lets lines
' like gintIsPrintBar As String = 1 compile, turning the number into the text "1".
Option Strict Off
Option Explicit On

Imports System.Xml

Module modGlobalparameter
	'文件目的：定义所有的全局变量
    '全局连接符，可能是*，可能是%,Excel 2003不支持*,支持%,access支持*，不支持%
    '建立、定义常用的全局常量
    Public Declare Ansi Function GetDiskID Lib "Disk_VC.dll" () As String
    ''' <summary>
    ''' As New on a module field creates one Connection object when the module initialises, but
    ''' nothing here sets a connection string or opens it, so callers must open it before running
    ''' commands.
    ''' </summary>
    Public cnnGlobal As New ADODB.Connection
    ''' <summary>
    ''' These defaults describe the Access dialect, and nothing in the module ties the token fields
    ''' below to gDBKind, so switching database kind means setting all of them together.
    ''' </summary>
    Public gDBKind As String = "ACCESS" '数据库种类
    Public gDBSQL As String = "*.hj" '数据库连接SQL符
    ''' <summary>
    ''' The comment above the declarations notes that Access matches with * and not %, so this
    ''' default suits only engines that use % for LIKE patterns.
    ''' </summary>
    Public gDBQuery As String = "%" '数据库查询字符
    ''' <summary>
    ''' In Access SQL a date literal is wrapped as #value#, so this token is meant to be placed on
    ''' both sides of a date.
    ''' </summary>
    Public gDatePar As String = "#" '日期分隔符
    ''' <summary>
    ''' These three hold only the opening of a function call with no closing parenthesis; SQL built
    ''' from them stays invalid until the caller appends the argument and ")".
    ''' </summary>
    Public gDateCov As String = "Cstr(" '标准日期函数
    Public gDateCov2 As String = "Cdate(" '日期函数1
    ''' <summary>
    ''' The interval argument is already included, so the caller supplies only the two dates and the
    ''' closing parenthesis after a comma.
    ''' </summary>
    Public gDateCov3 As String = "Datediff('m'" '日期函数2
	''' <summary>
	''' strConStr and ConStr are separate fields; setting one leaves the other unchanged, so code
	''' that reads the wrong one sees Nothing.
	''' </summary>
	Public strConStr As String '公共连接字符串
	Public ConStr As String
    ''' <summary>
    ''' Starts as Nothing; concatenation treats it as empty text, but calling a method such as
    ''' .Length on it throws.
    ''' </summary>
    Public strDate As String
    ''' <summary>
    ''' Window geometry defaults to 0 for each value, and sizePForm to an empty Size, until
    ''' something stores real values.
    ''' </summary>
    Public gTop As Integer
    Public gLeft As Integer
    Public gHeight As Integer
    Public gWidth As Integer
    Public sizePForm As Size
	''' <summary>
	''' A value type: assigning it to another variable copies every field, but the two ArrayList
	''' fields copy only the reference, so both copies share the same list; both lists start as
	''' Nothing and need New before Add.
	''' </summary>
	Public Structure FNOContent
		Dim FNO As Integer
		''' <summary>
		''' With no value stored, dateS and dateE hold Date.MinValue, which a range check will treat
		''' as a real date.
		''' </summary>
		Dim dateS As Date
		Dim dateE As Date
		Dim Remark As String
		Dim listReason As ArrayList
		Dim intFinish As Integer
		Dim strReDoProcedure As String
		Dim listToothKind As ArrayList
		''' <summary>
		''' intMPID and intTryState are plain Integers that start at 0, so 0 cannot tell "not set"
		''' apart from a stored zero.
		''' </summary>
		Dim intMPID As Integer
		Dim intTryState As Integer
		Dim strHName As String
		Dim strDName As String
		Dim strPName As String
        ''' <summary>
        ''' Like the other strings in this structure, strBoxNum is Nothing until assigned.
        ''' </summary>
        Dim strBoxNum As String
	End Structure
	'文件目的：定义显示引用主键值
    Public Structure PKContent
        '设定标识字段
        Dim strKind As String

        '工单号
        Dim intFNOX As Integer

        ''' <summary>
        ''' Together with intFNOX just above, these eight fields form the layout record for one
        ''' printable element; the same X, Y, Size, Exist, Print, Content, Font, Bold pattern
        ''' repeats for every block below, so a new element needs all eight with a matching prefix.
        ''' </summary>
        Dim intFNOY As Integer
        ''' <summary>
        ''' Size is Decimal while X and Y are Integer, so a fractional size such as 10.5 survives,
        ''' but any Single or Integer conversion made elsewhere will round or convert it.
        ''' </summary>
        Dim decFNOSize As Decimal
        ''' <summary>
        ''' Exist and Print are Integers, not Booleans like Bold, so code compares them with
        ''' numbers, and a new structure value holds 0 in both.
        ''' </summary>
        Dim IsFNOExist As Integer
        Dim IsFNOPrint As Integer
        Dim strFNOContent As String
        Dim strFNOFont As String
        Dim blnFNOBold As Boolean

        '技师
        Dim intHNameX As Integer

        ''' <summary>
        ''' Same eight-field pattern as the work-order block; only the name prefix differs.
        ''' </summary>
        Dim intHNameY As Integer
        Dim decHNameSize As Decimal
        Dim IsHNameExist As Integer
        Dim IsHNamePrint As Integer
        Dim strHNameContent As String
        Dim strHNameFont As String
        Dim blnHNameBold As Boolean

        '客户
        Dim intDNameX As Integer

        Dim intDNameY As Integer
        Dim decDNameSize As Decimal
        Dim IsDNameExist As Integer
        Dim IsDNamePrint As Integer
        Dim strDNameContent As String
        Dim strDNameFont As String
        Dim blnDNameBold As Boolean

        '病人
        Dim intPNameX As Integer

        Dim intPNameY As Integer
        Dim decPNameSize As Decimal
        Dim IsPNameExist As Integer
        Dim IsPNamePrint As Integer
        Dim strPNameContent As String
        Dim strPNameFont As String
        Dim blnPNameBold As Boolean

        '品种
        Dim intProKindX As Integer

        ''' <summary>
        ''' Because the prefix is the only thing telling blocks apart, a typo in one field name
        ''' creates a lone field that no loop or lookup keyed on the other seven will pair with it.
        ''' </summary>
        Dim intProKindY As Integer
        Dim decProKindSize As Decimal
        Dim IsProKindExist As Integer
        Dim IsProKindPrint As Integer
        Dim strProKindContent As String
        Dim strProKindFont As String
        Dim blnProKindBold As Boolean

        '领件时间
        Dim intGetDateX As Integer

        Dim intGetDateY As Integer
        Dim decGetDateSize As Decimal
        Dim IsGetDateExist As Integer
        Dim IsGetDatePrint As Integer
        Dim strGetDateContent As String
        Dim strGetDateFont As String
        Dim blnGetDateBold As Boolean

        '完工时间
        Dim intSendDateX As Integer

        Dim intSendDateY As Integer
        Dim decSendDateSize As Decimal
        Dim IsSendDateExist As Integer
        Dim IsSendDatePrint As Integer
        Dim strSendDateContent As String
        Dim strSendDateFont As String
        Dim blnSendDateBold As Boolean

        '固定义齿位置
        Dim intProPosX As Integer

        Dim intProPosY As Integer
        Dim decProPosSize As Decimal
        Dim IsProPosExist As Integer
        Dim IsProPosPrint As Integer
        Dim strProPosContent As String
        Dim strProPosFont As String
        Dim blnProPosBold As Boolean

        '颜色
        Dim intColorX As Integer

        Dim intColorY As Integer
        Dim decColorSize As Decimal
        Dim IsColorExist As Integer
        Dim IsColorPrint As Integer
        Dim strColorContent As String
        Dim strColorFont As String
        Dim blnColorBold As Boolean

        '区域
        Dim intAreaX As Integer

        Dim intAreaY As Integer
        Dim decAreaSize As Decimal
        Dim IsAreaExist As Integer
        Dim IsAreaPrint As Integer
        Dim strAreaContent As String
        Dim strAreaFont As String
        Dim blnAreaBold As Boolean

        '客户业务员
        Dim intSalesManX As Integer

        Dim intSalesManY As Integer
        Dim decSalesManSize As Decimal
        Dim IsSalesManExist As Integer
        Dim IsSalesManPrint As Integer
        Dim strSalesManContent As String
        Dim strSalesManFont As String
        Dim blnSalesManBold As Boolean

        '材料
        Dim intMaterialX As Integer

        Dim intMaterialY As Integer
        Dim decMaterialSize As Decimal
        Dim IsMaterialExist As Integer
        Dim IsMaterialPrint As Integer
        Dim strMaterialContent As String
        Dim strMaterialFont As String
        Dim blnMaterialBold As Boolean

        '卡片备注
        Dim intCardRemarkX As Integer

        Dim intCardRemarkY As Integer
        Dim decCardRemarkSize As Decimal
        Dim IsCardRemarkExist As Integer
        Dim IsCardRemarkPrint As Integer
        Dim strCardRemarkContent As String
        Dim strCardRemarkFont As String
        Dim blnCardRemarkBold As Boolean

        '序列号
        Dim intSerialX As Integer

        Dim intSerialY As Integer
        Dim decSerialSize As Decimal
        Dim IsSerialExist As Integer
        Dim IsSerialPrint As Integer
        Dim strSerialContent As String
        Dim strSerialFont As String
        Dim blnSerialBold As Boolean

        '自定义条码
        Dim intUserDefX As Integer

        Dim intUserDefY As Integer
        Dim decUserDefSize As Decimal
        Dim IsUserDefExist As Integer
        Dim IsUserDefPrint As Integer
        Dim strUserDefContent As String
        Dim strUserDefFont As String
        Dim blnUserDefBold As Boolean

        '卡片条码
        Dim intCardBarX As Integer

        ''' <summary>
        ''' The card-bar block follows the same layout fields as the text blocks; the structure
        ''' gives barcodes no separate type.
        ''' </summary>
        Dim intCardBarY As Integer
        Dim decCardBarSize As Decimal
        Dim IsCardBarExist As Integer
        Dim IsCardBarPrint As Integer
        Dim strCardBarContent As String
        Dim strCardBarFont As String
        Dim blnCardBarBold As Boolean

        '盒号,包号
        Dim intBoxNumX As Integer
        ''' <summary>
        ''' In this block and several later ones, X sits directly under the label with no blank
        ''' line, but the eight-field pattern is unchanged.
        ''' </summary>
        Dim intBoxNumY As Integer
        Dim decBoxNumSize As Decimal
        Dim IsBoxNumExist As Integer
        Dim IsBoxNumPrint As Integer
        Dim strBoxNumContent As String
        Dim strBoxNumFont As String
        Dim blnBoxNumBold As Boolean

        '公司名称
        Dim intCompanyNameX As Integer

        Dim intCompanyNameY As Integer
        Dim decCompanyNameSize As Decimal
        Dim IsCompanyNameExist As Integer
        Dim IsCompanyNamePrint As Integer
        Dim strCompanyNameContent As String
        Dim strCompanyNameFont As String
        Dim blnCompanyNameBold As Boolean

        '公司地址
        Dim intCompanyAddressX As Integer

        Dim intCompanyAddressY As Integer
        Dim decCompanyAddressSize As Decimal
        Dim IsCompanyAddressExist As Integer
        Dim IsCompanyAddressPrint As Integer
        Dim strCompanyAddressContent As String
        Dim strCompanyAddressFont As String
        Dim blnCompanyAddressBold As Boolean

        '公司联系电话
        Dim intCompanyphoneX As Integer

        Dim intCompanyphoneY As Integer
        Dim decCompanyphoneSize As Decimal
        Dim IsCompanyphoneExist As Integer
        Dim IsCompanyphonePrint As Integer
        Dim strCompanyphoneContent As String
        Dim strCompanyphoneFont As String
        Dim blnCompanyphoneBold As Boolean

        '公司传真
        Dim intCompanyFaxX As Integer

        Dim intCompanyFaxY As Integer
        Dim decCompanyFaxSize As Decimal
        Dim IsCompanyFaxExist As Integer
        Dim IsCompanyFaxPrint As Integer
        Dim strCompanyFaxContent As String
        Dim strCompanyFaxFont As String
        Dim blnCompanyFaxBold As Boolean

        '加工常规要求
        Dim intProNormalX As Integer
        Dim intProNormalY As Integer
        Dim decProNormalSize As Decimal
        Dim IsProNormalExist As Integer
        Dim IsProNormalPrint As Integer
        Dim strProNormalContent As String
        Dim strProNormalFont As String
        Dim blnProNormalBold As Boolean

        '耗材信息
        Dim intMaterialInfoX As Integer
        Dim intMaterialInfoY As Integer
        Dim decMaterialInfoSize As Decimal
        Dim IsMaterialInfoExist As Integer
        Dim IsMaterialInfoPrint As Integer
        Dim strMaterialInfoContent As String
        Dim strMaterialInfoFont As String
        Dim blnMaterialInfoBold As Boolean

        '医院备注
        Dim intHospitalRemarkX As Integer
        Dim intHospitalRemarkY As Integer
        Dim decHospitalRemarkSize As Decimal
        Dim IsHospitalRemarkExist As Integer
        Dim IsHospitalRemarkPrint As Integer
        Dim strHospitalRemarkContent As String
        Dim strHospitalRemarkFont As String
        Dim blnHospitalRemarkBold As Boolean

        '卡片消毒期限
        Dim intCardSafeDateX As Integer
        Dim intCardSafeDateY As Integer
        Dim decCardSafeDateSize As Decimal
        Dim IsCardSafeDateExist As Integer
        Dim IsCardSafeDatePrint As Integer
        Dim strCardSafeDateContent As String
        Dim strCardSafeDateFont As String
        Dim blnCardSafeDateBold As Boolean

        '医院电话
        Dim intHospitalTelX As Integer
        Dim intHospitalTelY As Integer
        Dim decHospitalTelSize As Decimal
        Dim IsHospitalTelExist As Integer
        Dim IsHospitalTelPrint As Integer
        Dim strHospitalTelContent As String
        Dim strHospitalTelFont As String
        Dim blnHospitalTelBold As Boolean

        '卡片编号1
        Dim intCapNo0X As Integer
        ''' <summary>
        ''' The suffixes run 0, 1, 2 while the labels above count 1, 2, 3; the same 0-based suffixes
        ''' appear on g_strCapNo0 to g_strCapNo2 further down.
        ''' </summary>
        Dim intCapNo0Y As Integer
        Dim decCapNo0Size As Decimal
        Dim IsCapNo0Exist As Integer
        Dim IsCapNo0Print As Integer
        Dim strCapNo0Content As String
        Dim strCapNo0Font As String
        Dim blnCapNo0Bold As Boolean


        '卡片编号2
        Dim intCapNo1X As Integer
        Dim intCapNo1Y As Integer
        Dim decCapNo1Size As Decimal
        Dim IsCapNo1Exist As Integer
        Dim IsCapNo1Print As Integer
        Dim strCapNo1Content As String
        Dim strCapNo1Font As String
        Dim blnCapNo1Bold As Boolean

        '卡片编号3
        Dim intCapNo2X As Integer
        Dim intCapNo2Y As Integer
        Dim decCapNo2Size As Decimal
        Dim IsCapNo2Exist As Integer
        Dim IsCapNo2Print As Integer
        Dim strCapNo2Content As String
        Dim strCapNo2Font As String
        Dim blnCapNo2Bold As Boolean

        '网址
        Dim intWebsiteX As Integer
        Dim intWebsiteY As Integer
        Dim decWebsiteSize As Decimal
        Dim IsWebsiteExist As Integer
        Dim IsWebsitePrint As Integer
        Dim strWebsiteContent As String
        Dim strWebsiteFont As String
        Dim blnWebsiteBold As Boolean

        '卡片广告文字
        Dim intCapADX As Integer
        Dim intCapADY As Integer
        Dim decCapADSize As Decimal
        Dim IsCapADExist As Integer
        Dim IsCapADPrint As Integer
        Dim strCapADContent As String
        Dim strCapADFont As String
        Dim blnCapADBold As Boolean


        '客户编号
        Dim intCustomNumX As Integer
        Dim intCustomNumY As Integer
        Dim decCustomNumSize As Decimal
        Dim IsCustomNumExist As Integer
        Dim IsCustomNumPrint As Integer
        Dim strCustomNumContent As String
        Dim strCustomNumFont As String
        Dim blnCustomNumBold As Boolean

        '加工登记编号
        Dim intProRegNumX As Integer
        Dim intProRegNumY As Integer
        Dim decProRegNumSize As Decimal
        Dim IsProRegNumExist As Integer
        Dim IsProRegNumPrint As Integer
        Dim strProRegNumContent As String
        Dim strProRegNumFont As String
        Dim blnProRegNumBold As Boolean

        '附件
        Dim intAnnexX As Integer
        Dim intAnnexY As Integer
        Dim decAnnexSize As Decimal
        Dim IsAnnexExist As Integer
        Dim IsAnnexPrint As Integer
        Dim strAnnexContent As String
        Dim strAnnexFont As String
        Dim blnAnnexBold As Boolean

        '排序编号
        Dim intNumX As Integer
        ''' <summary>
        ''' This is the last of the eight-field blocks; PKContent holds several hundred fields in
        ''' all, and because it is a structure, passing it ByVal or assigning it copies every one.
        ''' </summary>
        Dim intNumY As Integer
        Dim decNumSize As Decimal
        Dim IsNumExist As Integer
        Dim IsNumPrint As Integer
        Dim strNumContent As String
        Dim strNumFont As String
        Dim blnNumBold As Boolean

    End Structure
	'文件目的：定义困材发放明细显示内容结构
	Public Structure MDetailContent
		''' <summary>
		''' In this structure each Chinese note sits below the field it describes, not above it.
		''' </summary>
		Dim strFactureNo As String
		'清单号
		Dim strAreaName As String
		'区域
		Dim strHospitalName As String
		'医院
		Dim strDocName As String
		'医生
		Dim strPName As String
		'病人
		Dim strBoxNum As String
		'盒号
		Dim strSaleMan As String
		'业务员
		Dim datGDate As Date
		'领件日期
		Dim datFDate As Date
		'完工日期
		Dim strRemark As String
		'备注
		Dim strCustomNum As String
		'客户编号
		Dim strColor As String
		'颜色
		Dim strAllTPos As String
		'牙位
		Dim listTPos As ArrayList
		'牙位数组
        Dim listTKindP As ArrayList
		'牙齿品种
		Dim strMaterial As String
		'材料
		Dim strMDRemark As String
		'牙位备注
		Dim strCompanyName As String
		'公司名称
		Dim strCompanyAddress As String
		'公司地址
		Dim strCompanyPhone As String
		'公司电话
		Dim strCompanyFax As String
		'公司传真
        Dim strProNormal As String
        '加工常规要求
		Dim img As Image
		''类型图片
        Dim strAnnex As String
		'附件
	End Structure
	'文件目的： 定义照片内容类型
	Public Structure PContent
		'照片种类
		Dim intKind As Integer
		'照片位置
		Dim intPos As Integer
		'照片本身
		Dim imgPic As Image
		'是否已经存在
		Dim IsExist As Integer
	End Structure
	'文件目的：定义
	Public gUserID As String
	'用户编号
	Public gLogin As String
	'使用的登录名
    Public gWarehouse As String
    '所属仓库
	Public gLogTime As Date
	'登陆进入的时间
	Public gExitTime As Date
	'退出系统的时间
    Public gUserDID As Integer
    '用户部门
	'*********主窗口窗体全局变量定义**********
	'是否在普通访问状态
	'主窗体全局变量
    Public g_frmMain As frmMain
    ''' <summary>
    ''' Both counters start at 0, so a stored ID of 0 cannot be told apart from "nothing recorded".
    ''' </summary>
    Public prepareID As Integer = 0 '记录新录入的预入库单
    Public prepareOutID As Integer = 0 '记录删除的预入库单
    '二级窗口改名在这，进行五个部分的定义，与菜单中的菜单子项属性中的Text属性一样
    '*******************（一）库号信息********************

    '**********************（二）配件进出********************

    '********************（三）配件管理********************
    Public g_frmPJIn As frmPJIn
    ''' <summary>
    ''' Form references stay Nothing until assigned; closing a form does not clear the variable, so
    ''' a Nothing check alone does not show whether the window is still open.
    ''' </summary>
    Public g_frmPJOut As frmPJOut

    '********************（四）帮助功能明细********************

    '********************（五）盘点部分********************

    '********************（六）子查询部分********************

    '******************************************************************************
    '************************七、

    '*****窗体全局变量定义*****


    Public g_FrmQC As FrmQC
    ''' <summary>
    ''' Holds at most one instance per form type; assigning a new form replaces the reference
    ''' without closing the old one.
    ''' </summary>
    Public g_frmSystemSet As frmSystemSet
    ''' <summary>
    ''' Given False explicitly, which is also the Boolean default for the uninitialised flags below.
    ''' </summary>
    Public blnfrmPJReturn As Boolean = False
    '文件目的：定义权限
    Public g_frmBooking As frmBooking
    '//////////【1系统维护】/////////
    '//////////【2生产管理】////////////
    ''' <summary>
    ''' g_blnSearch, blnSearch and blnCheckSearch are three independent Booleans despite their
    ''' similar names.
    ''' </summary>
    Public g_blnSearch As Boolean = False
    '查询是否已经盘点的界面

    '定义设备管理部分

    Public g_frmEquipSearch As frmEquipSearch
    ''' <summary>
    ''' Like the other form references, this one starts as Nothing and is not disposed by anything
    ''' in this module.
    ''' </summary>
    Public g_frmKeeperWarning As frmKeeperWarning

    ''' <summary>
    ''' From here on, each flag is a separate Boolean that starts False; nothing in the module links
    ''' a flag to any form reference, so each one must be set and reset on its own.
    ''' </summary>
    Public blnprepareIn As Boolean
    Public blnprepareOut As Boolean
    Public blnfrmWHDefine As Boolean
    Public blnfrmInOutDetail As Boolean
    Public blnfrmGetSum As Boolean
    Public blnfrmStoringAndProduct As Boolean
    ''' <summary>
    ''' blnFirst and blnLast are ordinary flags like their neighbours; nothing in this module gives
    ''' them any ordering meaning.
    ''' </summary>
    Public blnFirst As Boolean
    Public blnBooking As Boolean
    Public blnCustom As Boolean
    Public blnProvider As Boolean
    Public blnPJBooking As Boolean
    Public blnPJDef As Boolean
    Public blnPJIn As Boolean
    Public blnPJOut As Boolean
    Public blnPJSet As Boolean
    Public blnPJ As Boolean
    Public blnLast As Boolean
    Public blnQCSelect As Boolean
    Public blnAbout As Boolean
    Public blnInOutDetail As Boolean
    Public blnRemind As Boolean
    Public blnCustomer As Boolean
    Public blnPJNumLook As Boolean
    Public blnPJrelation As Boolean
    Public blnclassKind As Boolean
    Public blnEmploy As Boolean
    Public blnRight As Boolean
    Public blnPower As Boolean
    ''' <summary>
    ''' The names differ by one letter from g_blnSearch, yet they are separate variables.
    ''' </summary>
    Public blnSearch As Boolean
    Public blnCheckIn As Boolean
    Public blnCheckOut As Boolean
    Public blnCheck As Boolean
    Public blnMCheck As Boolean
    Public blnSuuplierSearch As Boolean
    Public blnEmploySearch As Boolean
    Public blnKindByDept As Boolean
    Public blnSystemSet As Boolean
    Public blnBookingIn As Boolean
    Public blnColorSet As Boolean
    Public blnDefpro As Boolean
    Public blnProRemind As Boolean
    Public blnTryRemind As Boolean
    Public blnProSet As Boolean
    Public blnDefHospital As Boolean
    Public blnDefDept As Boolean
    Public blnProfit As Boolean
    Public blnSalary As Boolean
    Public blnSPro As Boolean
    Public blnParameter As Boolean
    Public blnWork As Boolean
    Public blnSystem As Boolean
    Public blnFinance As Boolean
    Public blnOperation As Boolean
    Public blnProcess As Boolean
    Public blnInsideR As Boolean
    Public blnControl As Boolean
    Public blnSearchPro As Boolean
    Public blnReProS As Boolean
    Public blnManufacture As Boolean
    Public blnFProduct As Boolean
    Public blnFCustom As Boolean
    Public blnBlackList As Boolean
    Public blnBMaterial As Boolean
    Public blnInputInfo As Boolean
    Public blnEmpRemind As Boolean
    Public blnFinished As Boolean
    Public blnRewardsAP As Boolean
    Public blnRAPDef As Boolean
    Public blnDormitory As Boolean
    Public blnDelayOrAsk As Boolean
    Public blnBackReason As Boolean
    Public blnExchangeRate As Boolean
    Public blnBigRemind As Boolean
    Public blnGetOutDate As Boolean
    Public blnSuperabundance As Boolean
    Public blnTranOrders As Boolean
    Public blnVoucher As Boolean
    Public blnMMaterial As Boolean
    Public blnFrmAppBuy As Boolean
    Public blnAuditingAppBuyForm As Boolean
    Public blnFrmQC As Boolean
    Public blnWorkCount As Boolean
    Public blnfrmNewSearch As Boolean
    Public blnDisinfect As Boolean
    Public blnProcessQC As Boolean
    Public blnEndQC As Boolean
    Public blnCheckQCGather As Boolean
    Public blnfrmPicture As Boolean
    Public blnfrmWasteSteel As Boolean
    Public blnfrmleft As Boolean
    Public blnfrmWasteSearch As Boolean
    Public blnfrmDeptWorkDetail As Boolean
    Public blnfrmNobleMaterial As Boolean
    Public blnfrmSendOrder As Boolean
    Public blnfrmPrintCard As Boolean
    Public blnfrmStoringAndCabinet As Boolean
    Public blnfrmStoringXY As Boolean
    Public blnfrmStoringSelectProduct As Boolean
    Public blnfrmKindDefine As Boolean

    ''' <summary>
    ''' Shared Image references start as Nothing and are not disposed here, so replacing one leaves
    ''' the previous image to whoever created it.
    ''' </summary>
    Public g_CapLog As Image
    ''' <summary>
    ''' The two Integer day counts default to 0 and the three Booleans to False.
    ''' </summary>
    Public g_intRDate As Integer
    Public g_intBDate As Integer
    Public g_blnDate As Boolean
    Public g_blnRDate As Boolean
    Public g_blnBdate As Boolean
    Public gblnTest As Boolean
    ''' <summary>
    ''' Starts as Nothing, not an empty string.
    ''' </summary>
    Public strIP As String
    Public g_intFoot As Integer
    Public g_picPhoto As Image
    ''' <summary>
    ''' PosContents is a value copy of PContent; IsExist is an Integer, so an unset value reads 0.
    ''' </summary>
    Public PosContents As PContent
    Public gAppPath As String
    ''' <summary>
    ''' Single shared copy of the print layout; reading PKC into a local and editing the local
    ''' leaves the global unchanged until it is assigned back.
    ''' </summary>
    Public PKC As PKContent

    ''' <summary>
    ''' The explicit = False here matches the default of the uninitialised flags above; the two
    ''' styles behave the same.
    ''' </summary>
    Public blnfrmEquipRecord As Boolean = False
    Public blnfrmEquipIO As Boolean = False
    Public blnfrmEquipSearch As Boolean = False
    Public blnfrmKeeperInput As Boolean = False
    Public blnfrmKeeperPlan As Boolean = False
    Public blnfrmKeeperWarning As Boolean = False
    Public blnfrmMaintainApply As Boolean = False
    Public blnfrmMaintainReview As Boolean = False
    Public blnfrmMaintainCheck As Boolean = False
    Public blnfrmScrapApply As Boolean = False
    Public blnfrmScrapReview As Boolean = False

    ''' <summary>
    ''' Also starts False; it is not grouped with the other device flags above it.
    ''' </summary>
    Public blnfrmEquipImport As Boolean = False
    Public blnfrmFTPUpload As Boolean = False

    Public blnfrmDeptLeft As Boolean = False
    Public blnfrmCompareOut As Boolean = False
    Public blnfrmReturnSearch As Boolean = False
    Public blnPJInSearch As Boolean = False
    Public blnPJOutSearch As Boolean = False
    Public blnCheckSearch As Boolean = False

    '//////////【3帮助管理】////////////
    '(1)文件目的: 软件登陆状态的Form
    Public blnLogOk As Boolean = False
    ''' <summary>
    ''' These user fields are initialised to empty strings, not Nothing, so .Length or .Trim on them
    ''' will not throw before login fills them.
    ''' </summary>
    Public gUserPass As String = ""
    Public gUserPurview As String = ""
    Public gUserDept As String = ""
    Public gUserBigDept As String = ""
    Public gUserName As String = ""
    '用户姓名
    Public gUserNum As String = ""
    ''' <summary>
    ''' gUserNum and gUserCode are distinct strings; the note below labels only gUserCode.
    ''' </summary>
    Public gUserCode As String = ""
    '员工编号
    Public gEID As Integer = 0
    ''' <summary>
    ''' Starts False, like blnLogOk; code that checks only one of the two can disagree with code
    ''' that checks the other.
    ''' </summary>
    Public IsLogin As Boolean = False

    '文件目的：于定义用户是否已经登陆,true表示登陆，false表示未登陆
    '标识用户的具体权限
    Public UserRight As String = ""
    '//////////////////////////////////////////
    '文件目的：定义软件标题和广告
    Public g_strCaption As String = "示例义齿加工厂专用软件"
    ''' <summary>
    ''' The caption and advert strings are literal defaults; changing them here changes only the
    ''' starting values, not any value stored later at run time.
    ''' </summary>
    Public g_strAD As String = "网址:www.denturelab.example"
    Public g_strEnglishAD As String = "Thank you for your business!   谢谢惠顾！"
    Public g_webCus As String = "网址:www.denturelab.example"
    Public g_strFAD As String = "【数字化口腔门诊软件】电话:000000000000 网址:www.denturelab.example"

    ''' <summary>
    ''' The company contact fields start empty and stay empty until something assigns them, so
    ''' anything printed from them before that shows nothing.
    ''' </summary>
    Public g_strAddress As String = "" '公司地址
    Public g_strCapNo0 As String = "" '定义免费电话
    Public g_strCapNo1 As String = "" '定义外部购销
    Public g_strCapNo2 As String = "" '定义退货
    Public g_strCompanyPhone As String = "" '公司电话
    Public g_strCompanyFax As String = "" '公司传真

    ''' <summary>
    ''' Default 0, so until it is set, the first half of the date range adds no days.
    ''' </summary>
    Public g_intDate As Integer = 0 '判断查询属性中的过期日期部分的前半部分的，在打卡查询最大过期时间
    '由于后一部分判断日期是从当日日期加1，所以前半部分判断日期二者相加，改为一样即可
    Public g_strTel As String = "0000-00000000" '客服电话
    ''' <summary>
    ''' Contact defaults are plain literals with no check on format.
    ''' </summary>
    Public g_strEmail As String = "support@denturelab.example" '客服邮件
    Public g_strWeb As String = "www.denturelab.example" '公司网址
    '平分符号个英式书写规则
    Public gDBName As String = "drarolio"
    'ms-sql的数据库名
    Public gDBUserName As String = "sa"
    'ms-sql用户名
    Public gDBPassword As String = ""
    'ms-sql密码
	'文件目的：日期是否有问题,注意传回的时候为for Index 时，启始的索引Index=1，而不是0
	Public g_intGetPicFormat As Integer = 0
	''' <summary>
	''' Both picture-capture flags start False; g_blnGetPicClose and g_blnFinishGetPic are set
	''' independently.
	''' </summary>
	Public g_blnGetPicClose As Boolean = False
	'标志是否已经关闭拍摄
	Public gLKind As String = "zh-CHS"
	'语言种类
	Public g_blnFinishGetPic As Boolean = False
    ''' <summary>
    ''' Unlike the ArrayLists inside the structures, this list exists from the start; calling Clear
    ''' keeps the same object for any code holding a reference, while assigning New ArrayList gives
    ''' a new one.
    ''' </summary>
    Public listToothPic As New ArrayList
    '如果变量预置 = 0 则要求流程程序前在最后的卡片打印时自动将打印状态置为1，初始是0,记录的是工序的日期
    Public gProRemindKind As String = "0"
	''' <summary>
	''' FNOC is one shared FNOContent value whose inner lists are Nothing until assigned.
	''' </summary>
	Public FNOC As FNOContent
	'临时工单书法精彩内容
	Public gintIsPrintBar As String = 1
	'记录工单是否打印本公司条码
	Public gstrRemarkeContent As String = ""
	'记录工单尾部的备注信息是否记录在
	Public gstrFooterContent As String = ""
	'记录工单尾部的备注
	Public glistDesign As New ArrayList
	'记录工单图纸的信息，每个ID对象对应一个名
	Public glistEnclosed As New ArrayList
	'记录工单随附的名称，图片列表
	Public glistPKind As New ArrayList
	'记录当前工单所有的种类名
	Public Structure DefCardFormat
		''' <summary>
		''' The Integer options in this structure hold numbers, not Booleans, and all default to 0
		''' in a new DefCard.
		''' </summary>
		Dim strCardName As String
		'卡片名称
		Dim intCardTop As Integer
		'卡片距离顶部
		Dim intCardLeft As Integer
		'卡片距离左部
		Dim intCardInterv As Integer
		'卡片间距
		Dim intCardCount As Integer
		'卡片数量
		Dim intPrintOtherName As Integer
		'是否打印对方公司名
		Dim intProCardPrint As Integer
		'是否按加工流程打印
		Dim intProCardOneLine As Integer
		'流程卡片是否单行打印
	End Structure
	''' <summary>
	''' Single shared card format; its string starts as Nothing and its numbers as 0.
	''' </summary>
	Public DefCard As DefCardFormat

    '文件目的：记录自定义卡片的基本信息
    Public xmlInfo As New XmlDocument
    '存储主XML文件
    Public MDetailC As MDetailContent
    '定义一个模具发放清单内容
    Public listPrintCard As New ArrayList
    '定义要打印的卡片列表
    Public listCardKind As New ArrayList
    '记录当前牙位的组成的所有品种
    Public listCardTempID As New ArrayList
    '定义要打印卡片的模版列表
    Public g_strDefCardName As String = ""
    ''' <summary>
    ''' These counts set how many decimals are kept; for example, a format string built as "F" &amp;
    ''' NumDigit would show 3.0 as 3, and one built from AmountDigit would show 12.5 as 12.50.
    ''' </summary>
    Public NumDigit As Integer = 0
    '数量小数点位数 
    Public UnitDigit As Integer = 2
    '单价小数点位数 
    Public AmountDigit As Integer = 2
    '金额小数点位数 
    Public IsPrintPrice As Integer = 0
    '是否打印单价 
    '**************************************

    '文件目的：原料库相关单据索引
    Public UserWHID As String = ""
    '用户所属仓库号

    Public UserKindID As String = ""
    '用户所属种类
    Public U_WHID As Integer = 0
    ''' <summary>
    ''' The table names are kept in variables so SQL can be built by concatenation; changing a value
    ''' here points every query built from it at a different table.
    ''' </summary>
    Public QualityCheckTable As String = "QualityCheckTable"
    '质检单据
    Public ABuyTable As String = "ApplicationBuyTable"
    '申购单
    Public ProfitLossTable As String = "ProfitLossTable"
    '溢耗单据
    Public gstrDealUnfinishRecord As String = ""
    '文件目的：定义质检相关信息
    Public gLessFile As Boolean = False
    ''' <summary>
    ''' The quality-check strings all start empty and are independent; nothing in this module fills
    ''' or checks them.
    ''' </summary>
    Public gstrFinish As String = ""
    Public gstrSend As String = ""
    Public gstrCerNum1 As String = ""
    Public gstrCerNum2 As String = ""
    Public gstrPosUp As String = ""
    Public gstrPosDown As String = ""
    Public gstrSex As String = ""
    Public gstrTryKind As String = ""
    Public gstrReasonDept As String = ""
    Public gstrQCKind1 As String = ""
    Public gstrQCKind2 As String = ""
    Public gstrQCKind3 As String = ""
    '文件目的：定义仓库部分相关信息
    Public gstrWareHouseClass As String = ""

End Module
