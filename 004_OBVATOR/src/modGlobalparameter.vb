' Holds the program's shared state as public module fields: database settings and Access SQL text
' fragments, the logged-in user's details, a reference and a Boolean flag for each window, company
' text for printouts, print-card layout records, and parallel arrays that drive the order search.
' No logic runs here. The fields get their initial values once, when the module is first touched,
' and every other part of the program reads and writes them directly, so a value set by one form
' is seen by all others. The structures are value types: copying FNOC, MDetailC, DefCard, PKC or
' PosContents into a local gives an independent copy of the scalar fields, while any ArrayList or
' Image inside still points to the same object.
Imports ADODB
Imports System.Xml
Imports System.Collections
Imports System.Drawing.Bitmap
Imports System.Data.SqlClient
''' <summary>
''' A VB module's members are shared and can be reached by bare name from anywhere in the project,
''' so renaming or retyping a field here changes every place that uses it.
''' </summary>
Module modGlobalparameter
    Public strConStr As String
    ''' <summary>
    ''' The ADODB connection object is created when the module initializes but is not opened. Code
    ''' must call Open with a connection string before running commands through it. This single
    ''' instance is shared by every caller, so closing it in one place affects all the others.
    ''' </summary>
    Public cnnGlobal As New Connection
    ''' <summary>
    ''' The date delimiter and date-function fragments below default to Access SQL syntax, which
    ''' matches this default kind. Changing the kind without also changing those fragments would
    ''' leave the generated SQL text in the other dialect.
    ''' </summary>
    Public gDBKind As String = "ACCESS"
    '0:ACCESS','1:SQL'
    Public gDBSQL As String = "*.hj"
    ''' <summary>
    ''' This is the wildcard put into LIKE patterns. "%" matches any run of characters in SQL Server
    ''' and in Access queries run through ADO/OLE DB.
    ''' </summary>
    Public gDBQuery As String = "%"
    ''' <summary>
    ''' Access SQL encloses a date literal in this character on both sides, so a date value is
    ''' concatenated between two copies of it.
    ''' </summary>
    Public gDatePar As String = "#"
    ''' <summary>
    ''' This is a native function imported from a DLL. The runtime loads the DLL only on the first
    ''' call, so a missing or incompatible file shows up as an exception at that call rather than at
    ''' startup.
    ''' </summary>
    Public Declare Function GetDiskID Lib "Disk_VC.dll" () As String
    ''' <summary>
    ''' These three fields hold unclosed function-call prefixes that are concatenated into SQL text.
    ''' The caller supplies the rest: for example, gDateCov &amp; "AcceptDate)" gives
    ''' "Cstr(AcceptDate)".
    ''' </summary>
    Public gDateCov As String = "Cstr("
    Public gDateCov2 As String = "Cdate("
    ''' <summary>
    ''' This prefix stops right after the interval argument. The caller appends ", start, end)" to
    ''' get Access's DateDiff month count between two dates.
    ''' </summary>
    Public gDateCov3 As String = "Datediff('m'"
    Public strDate As String
    Public prepareID As Integer = 0
    Public prepareOutID As Integer = 0
    Public blnLogOk As Boolean = False
    Public UserWHID As String = ""
    ''' <summary>
    ''' These fields hold window position and size values shared between forms. They start at zero
    ''' until some code stores a real geometry.
    ''' </summary>
    Public gTop As Integer
    Public gLeft As Integer
    Public gHeight As Integer
    Public gWidth As Integer
    Public sizePForm As Size

    '登录信息
    Public gUserID As Integer
    Public gUserName As String
    Public gUserPass As String
    Public gLogTime As Date
    Public gExitTime As Date
    Public gUserDID As Integer
    Public gUserPurview As String = ""
    Public gUserDept As String = ""
    Public gUserBigDept As String = ""
    Public gUserNum As String = ""
    Public gUserCode As String = ""
    Public UserRight As String = ""
    Public gWarehouse As String = ""
    Public U_WHID As Integer = 0
    ''' <summary>
    ''' These are declared only, so they stay Nothing until assigned, and using them before that
    ''' throws NullReferenceException. They are separate from cnnGlobal, so the SqlClient path and
    ''' the ADODB path use independent connections.
    ''' </summary>
    Public sqlConn As SqlConnection
    Public sqlCmd As SqlCommand
    ''' <summary>
    ''' This is the Win32 user32 export that logs off, shuts down or restarts Windows depending on
    ''' uFlags. It returns nonzero on success and zero on failure.
    ''' </summary>
    Public Declare Function ExitWindowsEx Lib "user32" (ByVal uFlags As Integer, ByVal dwReserved As Integer) As Integer
    Public intEndExplorer As Integer = 0
    Public intSignOut As Integer = 0
    Public ComputerName As String = ""
    Public SystemUser As String = ""
    Public Version As String = ""


    ''' <summary>
    ''' Holds one order's production details as a value-type record. In a new instance, both
    ''' ArrayList fields are Nothing, so they must be created before Add is called; the dates start
    ''' as Date.MinValue and the integers at 0. A copy of the record shares the same list objects,
    ''' so adding to a copy's list also changes the original's.
    ''' </summary>
    Public Structure FNOContent
        Dim FNO As Integer
        Dim dateS As Date
        Dim dateE As Date
        Dim Remark As String
        Dim listReason As ArrayList
        Dim intFinish As Integer
        Dim strReDoProcedure As String
        Dim listToothKind As ArrayList
        Dim intMPID As Integer
        Dim intTryState As Integer
        Dim strHName As String
        Dim strDName As String
        Dim strPName As String
        Dim strBoxNum As String
    End Structure
    '监控计时器时间
    Public NTime As Decimal = 5
    ''' <summary>
    ''' Each entry is compared as a whole string. The slash, backslash and angle-bracket entries
    ''' include a space on each side, so a substring test finds those only when both spaces are
    ''' present. The list also has the full-width brackets 【】 and a double quote, which is written
    ''' as "" inside the VB literal.
    ''' </summary>
    Public SpecialCharacter() As String = New String() {"*", "?", "|", " / ", " \ ", " < ", " > ", "【", "】", "@", "&", """", "[", "]"}
    ''' <summary>
    ''' A non-generic list that starts empty, so its items come back as Object and need a cast when
    ''' read.
    ''' </summary>
    Public lstNotProcedure As New ArrayList
    '****全局参数重新定义******
    Public g_strLocalPower As String = "11111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111"
    Public IsPrintPrice As Integer = 0
    Public lstProvince As New ArrayList

    ''' <summary>
    ''' The window fields that follow start as Nothing, and each holds whatever instance was last
    ''' assigned to it. A form that has been closed and disposed stays referenced here until the
    ''' field is cleared or reassigned, so checking only for Nothing does not prove the window is
    ''' usable.
    ''' </summary>
    Public g_frmMain As frmMain
    Public g_frmOperationSummary As frmOperationSummary
    Public g_frmOperationControl As frmOperationControl
    Public g_frmBooking As frmBooking
    Public g_frmPJBooking As frmPJBooking
    Public g_frmPJDef As frmPJDef
    Public g_frmPJSet As frmPJSet
    Public g_frmEmploy As frmEmploy
    Public g_frmPower As frmPower
    Public g_frmSearch As frmSearch
    Public g_frmColorSet As frmColorSet
    Public g_frmDefPro As frmDefPro
    Public g_frmProRemind As frmSendRemind
    Public g_frmProSet As frmProSet
    Public g_frmDefHospital As frmHospitalDef
    Public g_frmDefDept As frmDefDept
    Public g_frmIssueSalary As frmIssueSalary
    Public g_frmSalary As frmSalary
    Public g_frmSPro As frmSPro
    Public g_frmParameter As frmParameter
    Public g_frmSystem As frmSystem
    Public g_frmFinance As frmSearchSalary
    Public g_frmOperation As frmOperation
    Public g_frmProcess As frmNewProcess
    Public g_frmInsideR As frmInsideR
    Public g_frmControl As frmNewControl
    Public g_frmSearchPro As frmSearchPro
    Public g_frmReProS As frmReProS
    Public g_frmInterOuterRedoSearch As frmInterOuterRedoSearch
    Public g_frmInterOuterRedoDetailSearch As frmInterOuterRedoDetailSearch
    Public g_frmFProduct As frmFProduct
    Public g_frmBlacklist As frmBlackList
    Public g_frmBMaterial As frmBMaterial
    Public g_frmInputInfo As frmInputInfo
    Public g_frmEmpRemind As frmEmpRemind
    Public g_frmFinished As frmFinished
    Public g_frmRewardsAP As frmEmploySanction
    Public g_frmRAPDef As frmRAPDef
    Public g_frmDormitory As frmDormitory
    Public g_frmDelayOrAsk As frmDelayAsk
    Public g_frmBackReason As frmBackReason
    Public g_frmBigRemind As frmBigRemind
    Public g_frmGetOutData As frmGetOutData
    Public g_frmTranOrders As frmTranOrders
    Public g_frmVoucher As frmVoucher
    Public g_frmMMaterial As frmMMaterial
    Public g_frmPicture As frmPicture
    Public g_frmPic As frmPic
    Public g_frmWorkCount As frmNWorkCount
    Public g_frmNewSearch As frmNewSearch
    Public g_frmDisinfect As frmDisinfect
    ''' <summary>
    ''' Both this field and the next are typed frmNewProcessQC, so two separate instances, or the
    ''' same instance twice, can be held under the two names.
    ''' </summary>
    Public g_frmEndQC As frmNewProcessQC
    Public g_frmNewProcessQC As frmNewProcessQC
    Public g_frmDisinfection As frmDisinfection
    Public g_frmQCContent As frmQCContent
    Public g_frmProductKind As frmProductKind
    Public g_frmWasteSteel As frmWasteSteel
    Public g_frmleft As frmleft
    Public g_frmWasteSearch As frmWasteSearch
    Public g_frmDeptWorkDetail As frmDeptWorkDetail
    Public g_frmNobleMaterial As frmNobleMaterial
    Public g_frmSendOrder As frmNewSendOrder
    Public g_frmPrintCard As frmPrintCard
    Public g_frmDefNDept As frmDefNDept
    Public g_frmEmployWork As frmEmployWork
    Public g_frmReportSet As frmReportSet
    Public g_frmToothCC As frmToothCC
    Public g_frmProcessAndDot As frmProcessAndDot
    Public g_frmNoLevelProcessDot As frmNoLevelProcessDot
    Public g_frmSendInfo As frmSendInfo
    Public g_frmCardHP As frmCardHP
    ''' <summary>
    ''' Holds a System.Diagnostics.Process for an external program. It is Nothing until a process is
    ''' started and stored here, and HasExited is the way to tell whether that program is still
    ''' running.
    ''' </summary>
    Public PSendInfo As Process
    Public g_frmPrintEmployInfo As frmPrintEmployInfo
    Public g_frmCheckQCGather As frmNewCheckQCGather
    Public g_frmDeptCondition As frmDeptCondition
    Public g_frmexcel As FormExcel
    Public g_frmCapacity As frmCapacity
    Public g_frmScheduling As frmScheduling
    Public g_frmEfficacy As frmEfficacy
    Public g_frmPrintProcess As frmPrintProcess
    Public g_frmAskRemind As frmAskRemind
    Public g_frmAreaDef As frmAreaDef
    Public g_frmIncomingQc As frmIncomingQC
    Public g_frmSearchIncomeQC As FrmSearchIncomeQC
    Public g_frmRedoInput As frmRedoInput
    ''' <summary>
    ''' Typed as the base Form class, so any form can be stored here, but only Form members can be
    ''' reached without a cast.
    ''' </summary>
    Public g_frmInComeAnl As System.Windows.Forms.Form
    Public g_frmProductFinish As frmProductFinish
    Public g_frmOperaSearchSet As frmOperaSearchSet
    Public g_frmOutWorkBack As frmOutWorkBack
    Public g_frmOutWorkCompany As frmOutWorkCompany
    Public g_frmOutWorkSend As frmOutWorkSend
    Public g_frmOutWorkProSplit As frmOutWorkProSplit
    Public g_frmProMiddle As frmProMiddle
    Public g_frmMaterialSet As frmMaterialSet
    Public g_frmprepareOut As frmPreOutinfo
    Public g_frmQueryLimit As frmQueryLimit
    Public g_frmKinds As frmKinds
    Public g_frmOrderNet As frmOrderNet
    Public g_frmOrderCommunication As frmOrderCommunication
    Public g_frmOrderDetail As frmOrderDetail
    Public g_frmSpecial As frmSpecial
    ''' <summary>
    ''' Each flag starts False, whether or not it has an explicit initializer. Nothing in this
    ''' module keeps the flags in step with the form references above, so whichever code sets a flag
    ''' has to reset it too. Not every flag has a matching reference field; blnPJIn and
    ''' blnExchangeRate are examples.
    ''' </summary>
    Public blnprepareIn As Boolean
    Public blnprepareOut As Boolean
    Public blnfrmInOutDetail As Boolean
    Public blnfrmOperationControl As Boolean
    Public blnfrmOperationSummary As Boolean
    Public blnfrmDefNDept As Boolean
    Public blnfrmEmployWork As Boolean
    Public blnfrmReportSet As Boolean
    Public blnfrmToothCC As Boolean
    Public blnfrmProcessAndDot As Boolean
    Public blnfrmSendInfo As Boolean
    Public blnfrmCardHP As Boolean
    Public blnBooking As Boolean
    Public blnPJBooking As Boolean
    Public blnPJDef As Boolean
    Public blnPJIn As Boolean
    Public blnPJOut As Boolean
    Public blnPJSet As Boolean
    Public blnEmploy As Boolean
    Public blnPower As Boolean
    Public blnRemind As Boolean
    Public blnSearch As Boolean
    Public blnColorSet As Boolean
    Public blnDefpro As Boolean
    Public blnProRemind As Boolean
    Public blnProSet As Boolean
    Public blnDefHospital As Boolean
    Public blnDefDept As Boolean
    Public blnIssueSalary As Boolean
    Public blnSalary As Boolean
    Public blnSPro As Boolean
    Public blnParameter As Boolean
    Public blnSystem As Boolean
    Public blnFinance As Boolean
    Public blnOperation As Boolean
    Public blnProcess As Boolean
    Public blnInsideR As Boolean
    Public blnControl As Boolean
    Public blnSearchPro As Boolean
    Public blnReProS As Boolean
    Public blnfrmInterOuterRedoSearch As Boolean
    Public blnfrmInterOuterRedoDetailSearch As Boolean
    Public blnManufacture As Boolean
    Public blnFProduct As Boolean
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
    Public blnNewProcessQC As Boolean
    Public blnDisinfection As Boolean
    Public blnQCContent As Boolean
    Public blnProductKind As Boolean
    Public blnEndQC As Boolean
    Public blnCheckQCGather As Boolean
    Public blnfrmPicture As Boolean
    Public blnfrmPic As Boolean
    Public blnfrmWasteSteel As Boolean
    Public blnfrmleft As Boolean
    Public blnfrmWasteSearch As Boolean
    Public blnfrmDeptWorkDetail As Boolean
    Public blnfrmNobleMaterial As Boolean
    Public blnfrmSendOrder As Boolean
    Public blnfrmPrintCard As Boolean
    Public blnfrmPrintEmployInfo As Boolean = False
    Public blnfrmDeptCondition As Boolean
    Public blnfrmExcel As Boolean = False
    Public blnScheduling As Boolean = False
    Public blnCapacity As Boolean = False
    Public blnEfficacy As Boolean = False
    Public blnfrmPrintProcess As Boolean = False
    Public blnfrmAskRemind As Boolean = False
    Public blnfrmAreaDef As Boolean = False
    Public blnfrmIncomingQc As Boolean = False
    Public blnfrmSearchIncomeQC As Boolean = False
    Public blnfrmDefReason As Boolean
    Public blnfrmRedoInput As Boolean
    Public blnfrmInComeAnl As Boolean
    Public blnProductFinish As Boolean
    Public blnOperaSearchSet As Boolean
    Public blnOutWorkBack As Boolean
    Public blnOutWorkSend As Boolean
    Public blnOutWorkCompany As Boolean
    Public blnOutWorkProSplit As Boolean
    Public blnProMiddle As Boolean
    Public blnfrmMaterialSet As Boolean
    Public blnfrmQueryLimit As Boolean
    Public blnfrmKinds As Boolean
    Public blnfrmOrderNet As Boolean
    Public blnfrmOrderCommunication As Boolean
    Public blnOrderDetail As Boolean
    Public blnfrmSpecial As Boolean

    Public g_blnSearch As Boolean = False
    '公司 全局定义属性
    Public g_strCaption As String = "示例义齿加工厂专用软件"
    Public g_strAD As String = "网址:www.dentalsoft.example"
    Public g_strEnglishAD As String = "Thank you for your business!   谢谢惠顾！"
    Public g_webCus As String = "网址:www.dentalsoft.example"
    Public g_strFAD As String = "【数字化口腔门诊软件】电话:0000-00000000 网址:www.dentalsoft.example"
    ''' <summary>
    ''' This image is Nothing until one is loaded, so drawing code has to check for Nothing before
    ''' using it.
    ''' </summary>
    Public g_CapLog As Image
    Public g_strAddress As String = ""
    Public g_strCapNo0 As String = ""
    Public g_strCapNo1 As String = ""
    Public g_strCapNo2 As String = ""
    Public g_strCompanyPhone As String = ""
    Public g_strCompanyFax As String = ""
    Public g_CustomerNo As String = ""
    ''' <summary>
    ''' These date settings start at 0 or False until loaded, so code reading them before then sees
    ''' those defaults rather than configured values.
    ''' </summary>
    Public g_intDate As Integer = 0
    Public g_intRDate As Integer
    Public g_intBDate As Integer
    Public g_blnDate As Boolean
    Public g_blnRDate As Boolean
    Public g_blnBdate As Boolean
    Public Order_RollBackState As String
    Public gblnTest As Boolean

    Public g_strTel As String = "0000-00000000"
    Public g_strEmail As String = "support@dentalsoft.example"
    Public g_strWeb As String = "www.dentalsoft.example"
    '微信服务器IP
    Public strIP As String
    '封装数据库操作所用全局变量
    Public gDBName As String = "drarolio"
    Public gDBUserName As String = "sa"
    Public gDBPassword As String = ""

    '*****ChatBox全局变量***********
    Public g_intGetPicFormat As Integer = 0
    Public g_intFoot As Integer
    Public g_picPhoto As Image
    Public g_blnGetPicClose As Boolean = False
    ''' <summary>
    ''' This is the .NET culture name for Simplified Chinese.
    ''' </summary>
    Public gLKind As String = "zh-CHS"
    Public g_blnFinishGetPic As Boolean = False

    ''' <summary>
    ''' A shared non-generic list that starts empty. Since every form sees the same instance,
    ''' anything left in it from one use is still there for the next unless it is cleared.
    ''' </summary>
    Public listToothPic As New ArrayList

    '==============手机端发送条件
    Public gProRemindKind As String = "0"
    Public gAppPath As String
    '*******************生产单******************
    Public FNOC As New FNOContent
    Public gintIsPrintBar As String = 1
    Public gstrRemarkeContent As String = ""
    Public gstrFooterContent As String = ""

    ''' <summary>
    ''' A value-type record in which imgPic is Nothing and the three integers are 0 until code fills
    ''' them in.
    ''' </summary>
    Structure PContent
        Dim intKind As Integer
        Dim intPos As Integer
        Dim imgPic As Image
        Dim IsExist As Integer
    End Structure
    ''' <summary>
    ''' Declared without New but usable straight away, since a structure field is always
    ''' default-initialized: both integers are 0 and the image is Nothing.
    ''' </summary>
    Public PosContents As PContent
    Public glistDesign As New ArrayList
    Public glistEnclosed As New ArrayList
    Public glistPKind As New ArrayList

    '*********************************
    Structure DefCardFormat
        ''' <summary>
        ''' The card name, margins, spacing, count and three option integers of the print layout.
        ''' All of them are 0 or Nothing until code fills them in.
        ''' </summary>
        Dim strCardName As String
        Dim intCardTop As Integer
        Dim intCardLeft As Integer
        Dim intCardInterv As Integer
        Dim intCardCount As Integer
        Dim intPrintOtherName As Integer
        Dim intProCardPrint As Integer
        Dim intProCardOneLine As Integer
    End Structure
    ''' <summary>
    ''' Shared across the program, so a layout loaded once stays in effect for all later print jobs
    ''' until it is overwritten.
    ''' </summary>
    Public DefCard As New DefCardFormat
    ''' <summary>
    ''' This is an empty XmlDocument until Load or LoadXml is called. DocumentElement is Nothing
    ''' before that, so node lookups on an unloaded document find nothing.
    ''' </summary>
    Public xmlInfo As New XmlDocument()

    '*************订单材料明细****************
    Structure MDetailContent
        ''' <summary>
        ''' The order header and material detail fields for one printout. Most are strings, plus two
        ''' dates, two lists and an image.
        ''' </summary>
        Dim strFactureNo As String
        Dim strAreaName As String
        Dim strHospitalName As String
        Dim strDocName As String
        Dim strPName As String
        Dim strBoxNum As String
        Dim strSaleMan As String
        Dim datGDate As Date
        Dim datFDate As Date
        Dim strRemark As String
        Dim strCustomNum As String
        Dim strProKind As String
        Dim strMQuality As String
        Dim strCPayKind As String
        Dim strFnoMaterial As String
        Dim strLastDay As String
        Dim strColor As String
        Dim strAllTPos As String
        Dim listTPos As ArrayList
        Dim listTKindP As ArrayList
        Dim strMaterial As String
        Dim strMDRemark As String
        Dim strCompanyName As String
        Dim strCompanyAddress As String
        Dim strCompanyPhone As String
        Dim strCompanyFax As String
        Dim strProNormal As String
        Dim img As Image
        Dim strAnnex As String
        Dim strPassWord As String
    End Structure
    ''' <summary>
    ''' The same zero-fill as FNOC applies here: listTPos, listTKindP and img start as Nothing, and
    ''' datGDate and datFDate start as Date.MinValue.
    ''' </summary>
    Public MDetailC As New MDetailContent

    '*****************打印卡片列表呈递*****************
    Public listPrintCard As New ArrayList
    '************打印卡模板*******************************
    Structure SaveXml
        ''' <summary>
        ''' Holds three strings only and no XML object, so writing these values into xmlInfo or any
        ''' other document is up to the code that fills the structure.
        ''' </summary>
        Dim strBaseName As String
        Dim strNodeName As String
        Dim strNodeValue As String
    End Structure

    ''' <summary>
    ''' A print-card template. Each printable item repeats the same eight fields under one shared
    ''' stem: X and Y as Integer positions, a Decimal size, Integer Exist and Print values, String
    ''' Content and Font, and a Boolean Bold. For example, the FNO item uses intFNOX, intFNOY,
    ''' decFNOSize, IsFNOExist, IsFNOPrint, strFNOContent, strFNOFont and blnFNOBold. A new item
    ''' needs all eight fields under one stem to keep the pattern.
    ''' </summary>
    Structure PKContent
        Dim strKind As String
        Dim intFNOX As Integer
        Dim intFNOY As Integer
        Dim decFNOSize As Decimal
        Dim IsFNOExist As Integer
        Dim IsFNOPrint As Integer
        Dim strFNOContent As String
        Dim strFNOFont As String
        Dim blnFNOBold As Boolean
        Dim intHNameX As Integer
        Dim intHNameY As Integer
        Dim decHNameSize As Decimal
        Dim IsHNameExist As Integer
        Dim IsHNamePrint As Integer
        Dim strHNameContent As String
        Dim strHNameFont As String
        Dim blnHNameBold As Boolean
        Dim intDNameX As Integer
        Dim intDNameY As Integer
        Dim decDNameSize As Decimal
        Dim IsDNameExist As Integer
        Dim IsDNamePrint As Integer
        Dim strDNameContent As String
        Dim strDNameFont As String
        Dim blnDNameBold As Boolean
        Dim intPNameX As Integer
        Dim intPNameY As Integer
        Dim decPNameSize As Decimal
        Dim IsPNameExist As Integer
        Dim IsPNamePrint As Integer
        Dim strPNameContent As String
        Dim strPNameFont As String
        Dim blnPNameBold As Boolean
        Dim intProKindX As Integer
        Dim intProKindY As Integer
        Dim decProKindSize As Decimal
        Dim IsProKindExist As Integer
        Dim IsProKindPrint As Integer
        Dim strProKindContent As String
        Dim strProKindFont As String
        Dim blnProKindBold As Boolean
        Dim intGetDateX As Integer
        Dim intGetDateY As Integer
        Dim decGetDateSize As Decimal
        Dim IsGetDateExist As Integer
        Dim IsGetDatePrint As Integer
        Dim strGetDateContent As String
        Dim strGetDateFont As String
        Dim blnGetDateBold As Boolean
        Dim intSendDateX As Integer
        Dim intSendDateY As Integer
        Dim decSendDateSize As Decimal
        Dim IsSendDateExist As Integer
        Dim IsSendDatePrint As Integer
        Dim strSendDateContent As String
        Dim strSendDateFont As String
        Dim blnSendDateBold As Boolean
        Dim intProPosX As Integer
        Dim intProPosY As Integer
        Dim decProPosSize As Decimal
        Dim IsProPosExist As Integer
        Dim IsProPosPrint As Integer
        Dim strProPosContent As String
        Dim strProPosFont As String
        Dim blnProPosBold As Boolean
        Dim intColorX As Integer
        Dim intColorY As Integer
        Dim decColorSize As Decimal
        Dim IsColorExist As Integer
        Dim IsColorPrint As Integer
        Dim strColorContent As String
        Dim strColorFont As String
        Dim blnColorBold As Boolean
        Dim intAreaX As Integer
        Dim intAreaY As Integer
        Dim decAreaSize As Decimal
        Dim IsAreaExist As Integer
        Dim IsAreaPrint As Integer
        Dim strAreaContent As String
        Dim strAreaFont As String
        Dim blnAreaBold As Boolean
        Dim intSalesManX As Integer
        Dim intSalesManY As Integer
        Dim decSalesManSize As Decimal
        Dim IsSalesManExist As Integer
        Dim IsSalesManPrint As Integer
        Dim strSalesManContent As String
        Dim strSalesManFont As String
        Dim blnSalesManBold As Boolean
        Dim intMaterialX As Integer
        Dim intMaterialY As Integer
        Dim decMaterialSize As Decimal
        Dim IsMaterialExist As Integer
        Dim IsMaterialPrint As Integer
        Dim strMaterialContent As String
        Dim strMaterialFont As String
        Dim blnMaterialBold As Boolean
        Dim intCardRemarkX As Integer
        Dim intCardRemarkY As Integer
        Dim decCardRemarkSize As Decimal
        Dim IsCardRemarkExist As Integer
        Dim IsCardRemarkPrint As Integer
        Dim strCardRemarkContent As String
        Dim strCardRemarkFont As String
        Dim blnCardRemarkBold As Boolean
        Dim intSerialX As Integer
        Dim intSerialY As Integer
        Dim decSerialSize As Decimal
        Dim IsSerialExist As Integer
        Dim IsSerialPrint As Integer
        Dim strSerialContent As String
        Dim strSerialFont As String
        Dim blnSerialBold As Boolean
        Dim intUserDefX As Integer
        Dim intUserDefY As Integer
        Dim decUserDefSize As Decimal
        Dim IsUserDefExist As Integer
        Dim IsUserDefPrint As Integer
        Dim strUserDefContent As String
        Dim strUserDefFont As String
        Dim blnUserDefBold As Boolean
        Dim intCardBarX As Integer
        Dim intCardBarY As Integer
        Dim decCardBarSize As Decimal
        Dim IsCardBarExist As Integer
        Dim IsCardBarPrint As Integer
        Dim strCardBarContent As String
        Dim strCardBarFont As String
        Dim blnCardBarBold As Boolean
        Dim intBoxNumX As Integer
        Dim intBoxNumY As Integer
        Dim decBoxNumSize As Decimal
        Dim IsBoxNumExist As Integer
        Dim IsBoxNumPrint As Integer
        Dim strBoxNumContent As String
        Dim strBoxNumFont As String
        Dim blnBoxNumBold As Boolean
        Dim intCompanyNameX As Integer
        Dim intCompanyNameY As Integer
        Dim decCompanyNameSize As Decimal
        Dim IsCompanyNameExist As Integer
        Dim IsCompanyNamePrint As Integer
        Dim strCompanyNameContent As String
        Dim strCompanyNameFont As String
        Dim blnCompanyNameBold As Boolean
        Dim intCompanyAddressX As Integer
        Dim intCompanyAddressY As Integer
        Dim decCompanyAddressSize As Decimal
        Dim IsCompanyAddressExist As Integer
        Dim IsCompanyAddressPrint As Integer
        Dim strCompanyAddressContent As String
        Dim strCompanyAddressFont As String
        Dim blnCompanyAddressBold As Boolean
        Dim intCompanyphoneX As Integer
        Dim intCompanyphoneY As Integer
        Dim decCompanyphoneSize As Decimal
        Dim IsCompanyphoneExist As Integer
        Dim IsCompanyphonePrint As Integer
        Dim strCompanyphoneContent As String
        Dim strCompanyphoneFont As String
        Dim blnCompanyphoneBold As Boolean
        Dim intCompanyFaxX As Integer
        Dim intCompanyFaxY As Integer
        Dim decCompanyFaxSize As Decimal
        Dim IsCompanyFaxExist As Integer
        Dim IsCompanyFaxPrint As Integer
        Dim strCompanyFaxContent As String
        Dim strCompanyFaxFont As String
        Dim blnCompanyFaxBold As Boolean
        Dim intProNormalX As Integer
        Dim intProNormalY As Integer
        Dim decProNormalSize As Decimal
        Dim IsProNormalExist As Integer
        Dim IsProNormalPrint As Integer
        Dim strProNormalContent As String
        Dim strProNormalFont As String
        Dim blnProNormalBold As Boolean
        Dim intMaterialInfoX As Integer
        Dim intMaterialInfoY As Integer
        Dim decMaterialInfoSize As Decimal
        Dim IsMaterialInfoExist As Integer
        Dim IsMaterialInfoPrint As Integer
        Dim strMaterialInfoContent As String
        Dim strMaterialInfoFont As String
        Dim blnMaterialInfoBold As Boolean
        Dim intHospitalRemarkX As Integer
        Dim intHospitalRemarkY As Integer
        Dim decHospitalRemarkSize As Decimal
        Dim IsHospitalRemarkExist As Integer
        Dim IsHospitalRemarkPrint As Integer
        Dim strHospitalRemarkContent As String
        Dim strHospitalRemarkFont As String
        Dim blnHospitalRemarkBold As Boolean
        Dim intCardSafeDateX As Integer
        Dim intCardSafeDateY As Integer
        Dim decCardSafeDateSize As Decimal
        Dim IsCardSafeDateExist As Integer
        Dim IsCardSafeDatePrint As Integer
        Dim strCardSafeDateContent As String
        Dim strCardSafeDateFont As String
        Dim blnCardSafeDateBold As Boolean
        Dim intHospitalTelX As Integer
        Dim intHospitalTelY As Integer
        Dim decHospitalTelSize As Decimal
        Dim IsHospitalTelExist As Integer
        Dim IsHospitalTelPrint As Integer
        Dim strHospitalTelContent As String
        Dim strHospitalTelFont As String
        Dim blnHospitalTelBold As Boolean
        Dim intCapNo0X As Integer
        Dim intCapNo0Y As Integer
        Dim decCapNo0Size As Decimal
        Dim IsCapNo0Exist As Integer
        Dim IsCapNo0Print As Integer
        Dim strCapNo0Content As String
        Dim strCapNo0Font As String
        Dim blnCapNo0Bold As Boolean
        Dim intCapNo1X As Integer
        Dim intCapNo1Y As Integer
        Dim decCapNo1Size As Decimal
        Dim IsCapNo1Exist As Integer
        Dim IsCapNo1Print As Integer
        Dim strCapNo1Content As String
        Dim strCapNo1Font As String
        Dim blnCapNo1Bold As Boolean
        Dim intCapNo2X As Integer
        Dim intCapNo2Y As Integer
        Dim decCapNo2Size As Decimal
        Dim IsCapNo2Exist As Integer
        Dim IsCapNo2Print As Integer
        Dim strCapNo2Content As String
        Dim strCapNo2Font As String
        Dim blnCapNo2Bold As Boolean
        Dim intWebsiteX As Integer
        Dim intWebsiteY As Integer
        Dim decWebsiteSize As Decimal
        Dim IsWebsiteExist As Integer
        Dim IsWebsitePrint As Integer
        Dim strWebsiteContent As String
        Dim strWebsiteFont As String
        Dim blnWebsiteBold As Boolean
        Dim intCapADX As Integer
        Dim intCapADY As Integer
        Dim decCapADSize As Decimal
        Dim IsCapADExist As Integer
        Dim IsCapADPrint As Integer
        Dim strCapADContent As String
        Dim strCapADFont As String
        Dim blnCapADBold As Boolean
        Dim intCustomNumX As Integer
        Dim intCustomNumY As Integer
        Dim decCustomNumSize As Decimal
        Dim IsCustomNumExist As Integer
        Dim IsCustomNumPrint As Integer
        Dim strCustomNumContent As String
        Dim strCustomNumFont As String
        Dim blnCustomNumBold As Boolean
        Dim intProRegNumX As Integer
        Dim intProRegNumY As Integer
        Dim decProRegNumSize As Decimal
        Dim IsProRegNumExist As Integer
        Dim IsProRegNumPrint As Integer
        Dim strProRegNumContent As String
        Dim strProRegNumFont As String
        Dim blnProRegNumBold As Boolean
        Dim intAnnexX As Integer
        Dim intAnnexY As Integer
        Dim decAnnexSize As Decimal
        Dim IsAnnexExist As Integer
        Dim IsAnnexPrint As Integer
        Dim strAnnexContent As String
        Dim strAnnexFont As String
        Dim blnAnnexBold As Boolean
        Dim intNumX As Integer
        Dim intNumY As Integer
        Dim decNumSize As Decimal
        Dim IsNumExist As Integer
        Dim IsNumPrint As Integer
        Dim strNumContent As String
        Dim strNumFont As String
        Dim blnNumBold As Boolean
        Dim intCountIDX As Integer
        Dim intCountIDY As Integer
        Dim decCountIDSize As Decimal
        Dim IsCountIDExist As Integer
        Dim IsCountIDPrint As Integer
        Dim strCountIDContent As String
        Dim strCountIDFont As String
        Dim blnCountIDBold As Boolean
        Dim intCProKindX As Integer
        Dim intCProKindY As Integer
        Dim decCProKindSize As Decimal
        Dim IsCProKindExist As Integer
        Dim IsCProKindPrint As Integer
        Dim strCProKindContent As String
        Dim strCProKindFont As String
        Dim blnCProKindBold As Boolean
        Dim intMQualityX As Integer
        Dim intMQualityY As Integer
        Dim decMQualitySize As Decimal
        Dim IsMQualityExist As Integer
        Dim IsMQualityPrint As Integer
        Dim strMQualityContent As String
        Dim strMQualityFont As String
        Dim blnMQualityBold As Boolean
        Dim intCPayKindX As Integer
        Dim intCPayKindY As Integer
        Dim decCPayKindSize As Decimal
        Dim IsCPayKindExist As Integer
        Dim IsCPayKindPrint As Integer
        Dim strCPayKindContent As String
        Dim strCPayKindFont As String
        Dim blnCPayKindBold As Boolean
        Dim intFnoMaterialX As Integer
        Dim intFnoMaterialY As Integer
        Dim decFnoMaterialSize As Decimal
        Dim IsFnoMaterialExist As Integer
        Dim IsFnoMaterialPrint As Integer
        Dim strFnoMaterialContent As String
        Dim strFnoMaterialFont As String
        Dim blnFnoMaterialBold As Boolean
        Dim intCustomerNoX As Integer
        Dim intCustomerNoY As Integer
        Dim decCustomerNoSize As Decimal
        Dim IsCustomerNoExist As Integer
        Dim IsCustomerNoPrint As Integer
        Dim strCustomerNoContent As String
        Dim strCustomerNoFont As String
        Dim blnCustomerNoBold As Boolean
        Dim intPassWordX As Integer
        Dim intPassWordY As Integer
        Dim decPassWordSize As Decimal
        Dim IsPassWordExist As Integer
        Dim IsPassWordPrint As Integer
        Dim strPassWordContent As String
        Dim strPassWordFont As String
        Dim blnPassWordBold As Boolean
    End Structure
    ''' <summary>
    ''' Declared without New. Until a template is loaded, every position and size is 0, every Exist
    ''' and Print value is 0, every Bold is False and every Content and Font is Nothing.
    ''' </summary>
    Public PKC As PKContent
    ''' <summary>
    ''' One shared instance, created when the module initializes and reused by every caller.
    ''' </summary>
    Public Code128Contents As New Code128()
    ''' <summary>
    ''' These three lists start empty and are independent of one another. Nothing here keeps their
    ''' indexes aligned, so code that relates them by position has to keep them the same length.
    ''' </summary>
    Public listCardKind As New ArrayList
    Public listCardTempID As New ArrayList
    Public listCardAllID As New ArrayList
    Public g_strDefCardName As String = ""
    ''' <summary>
    ''' SQL text built from these table-name fields picks up any change made here or at run time.
    ''' </summary>
    Public QualityCheckTable As String = "QualityCheckTable" '质检登记
    Public ABuyTable As String = "ApplicationBuyTable" '申请采购
    Public ProfitLossTable As String = "ProfitLossTable" '报损登记
    Public gstrDealUnfinishRecord As String = "" '处理待办事项记录
    Public gLessFile As Boolean = False
    '****************自定义名称定义*******************
    Public gstrFinish As String = "质检"
    Public gstrSend As String = "发货"
    Public gstrCerNum1 As String = "认证号1"
    Public gstrCerNum2 As String = "认证号2"
    Public gstrPosUp As String = "上颌"
    Public gstrPosDown As String = "下颌"
    Public gstrSex As String = "性别"
    Public gstrTryKind As String = "试戴类型"
    Public gstrBKind As String = "订单类型"
    Public gstrQCKind1 As String = "烤瓷"
    Public gstrQCKind2 As String = "铸造冠"
    Public gstrQCKind3 As String = "活动"
    Public gstrWareHouseClass As String = ""
    ''' <summary>
    ''' This array, OrderSearchValueLst and OrderSearchWidthLst are parallel, with 23 entries each,
    ''' and they are matched by index. For example, index 4 pairs the received-model-date label with
    ''' "Mechanic.AcceptDate" and a width of 120. Adding, removing or reordering an entry in one
    ''' array needs the same change in the other two, or labels, columns and widths fall out of
    ''' step.
    ''' </summary>
    Public OrderSearchLst() As String = New String() {"客户单位", "制作单号", "医生", "患者", "收模日期", "完成时间", "计划交货时间", "发货时间", "医院编码", "订单类型", "当前工序", "金额", "盒号", "备注", "试戴类型", "颜色", "收费材料", "收费材料重量", "客户单号", "业务员", "是否制卡", "送货单是否打印", "患者卡号"}
    ''' <summary>
    ''' These are column expressions. Some are qualified with "Mechanic." and others, such as
    ''' NameCode, DProcedure and Color, are bare, so any query that uses them must expose those bare
    ''' names without ambiguity.
    ''' </summary>
    Public OrderSearchValueLst() As String = New String() {"Mechanic.HName", "Mechanic.FactureNo", "Mechanic.DName", "Mechanic.PName", "Mechanic.AcceptDate", "Mechanic.FinishDate", "Mechanic.DeliverDate", "Mechanic.SendTime", "NameCode", "Mechanic.ProKind", "DProcedure", "Mechanic.Sub", "Mechanic.BoxNo", "Mechanic.Remark", "Mechanic.MQuality", "Color", "MName", "MCount", "Mechanic.CustomNum", "Mechanic.SendMan", "IsCard", "IsDeliveryNote", "Mechanic.PNameNo"}
    ''' <summary>
    ''' These are column widths matched by index to the two arrays above. The smallest is 80 and the
    ''' largest is 120.
    ''' </summary>
    Public OrderSearchWidthLst() As Decimal = New Decimal() {100, 100, 80, 80, 120, 120, 120, 90, 90, 100, 80, 80, 120, 90, 90, 100, 80, 80, 80, 80, 80, 80, 80}
    ''' <summary>
    ''' A single-entry array holding one label string. Code that loops over it runs exactly once.
    ''' </summary>
    Public NotDefined() As String = New String() {"牙位"}
End Module
