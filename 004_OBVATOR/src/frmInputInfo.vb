' Declares the controls and per-instance state of a Windows Forms order-entry screen. Only fields
' and constants are present, so the code that links them is not here. Instance fields hold
' settings flags, string buffers, ArrayLists and Hashtables for the form's code to share. IP,
' username, userpass, options and kai are Shared, so every open instance of the form sees one
' common copy. A block of constants builds Windows video-capture messages and window flags as
' fixed offsets and bit values.
Imports Model
Imports BLL
Imports System.IO
Imports System.Xml
Imports System.Drawing.Printing
Imports QueryInterface.Model
Imports System.Threading
Imports System.Data.SqlClient
Imports System.Management

Partial Public Class frmInputInfo
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls' events, and assigning a new control
    ''' to the field moves those handlers onto the new object.
    ''' </summary>
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grpBackInfo As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cboEdge As System.Windows.Forms.ComboBox
    Friend WithEvents pnlTwo As System.Windows.Forms.Panel
    Friend WithEvents txtPnameNo As System.Windows.Forms.TextBox
    Friend WithEvents txtPName As System.Windows.Forms.TextBox
    Friend WithEvents txtFirstAdvice As System.Windows.Forms.TextBox '首次就医的主诉
    Friend WithEvents cmdPrintCard As System.Windows.Forms.Button '补打标签
    Friend WithEvents cmdPrint As System.Windows.Forms.Button '打印预览
    Friend WithEvents cmdNew As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button '保存
    Friend WithEvents cmdDel As System.Windows.Forms.Button '删除
    Friend WithEvents cmdLog As System.Windows.Forms.Button '查看日志
    Friend WithEvents txtArea As System.Windows.Forms.TextBox
    Friend WithEvents cboArea As System.Windows.Forms.ComboBox
    Friend WithEvents Label28 As System.Windows.Forms.Label

    Private xmlInfo As System.Xml.XmlDocument

    ''' <summary>
    ''' Shared fields exist once per class rather than once per form, so a value written through one
    ''' instance is what every other instance reads.
    ''' </summary>
    Public Shared IP As String
    Public Shared username As String = Nothing  '用户名
    Public Shared userpass As String = Nothing  '密码

    Private strFValue As String
    Private strSavePrint As String
    Private strcode As String
    Private strform As String
    Private strcard As String
    Private strInputKind As String
    Private strFValue1 As String
    Private strFValue2 As String
    Private strFValue3 As String
    Private strFValue4 As String
    Private strFValue6 As String
    Private strFValue7 As String
    Private strFValue8 As String
    Private strFValue9 As String
    Private strFValue10 As String
    Private strFValue11 As String
    Private strFValue12 As String
    ''' <summary>
    ''' Despite its str prefix this is an Integer, as are strSavePName and strDoctorH, so string
    ''' operations on them go through implicit conversion.
    ''' </summary>
    Private strIndex As Integer

    Private strSavePName As Integer
    Private intChageProTime As Integer '修改价格的时限
    Private intProductPrice As Integer '作品价格
    Private strSBookingNO As String '临时订单号
    Private intBoxNo As Integer
    Private strPriced As String
    Private intProPriceKind As Integer
    Private IsclsAll As Boolean '假牙位是否清除掉
    Private IsIDSelect As Boolean
    Private intRButton As Integer
    ''' <summary>
    ''' Declared without New, these lists start as Nothing and must be created before any Add or
    ''' Count call.
    ''' </summary>
    Private listDetail As ArrayList
    Private listOldDetail As ArrayList
    Private listBLDetail As ArrayList
    Private checkArgs As QueryInterfacePrecheckEventArgs         '401接口预检事件参数
    ''' <summary>
    ''' Each BookOption pairs a caption with a control Name, giving twelve entries in the order
    ''' shown, with the ninth naming cboMQuality. Because the array is Shared, it is built once when
    ''' the class is initialised. The ninth caption is read from gstrTryKind at that moment, so
    ''' later changes to gstrTryKind do not reach it.
    ''' </summary>
    Public Shared options() As BookOption = New BookOption() _
      {New BookOption("地区", "txtArea"), New BookOption("患者姓名", "txtPName"), New BookOption("性别", "cboSex"), _
      New BookOption("订单类型", "cboProKind"), New BookOption("盒子颜色", "cboBoxColor"), New BookOption("取模人", "cboCPayKind"), _
      New BookOption("订单备注", "txtRemark"), New BookOption("客户单号", "txtCustomNum"), New BookOption("" & gstrTryKind & "", "cboMQuality"), _
      New BookOption("盒号", "txtBoxNo"), New BookOption("业务员", "txtSalesMan"), New BookOption("医生姓名", "cboDoctor")}
    ''' <summary>
    ''' Shared and starting at 0, so its value carries across every instance and is not reset when a
    ''' new form opens.
    ''' </summary>
    Public Shared kai As Integer = 0
    Private MContent As Content
    Private MBAL As BrigeAndLost

    Public picTools As PictureBox
    Public intCtr As Integer

    Private IsOperate As Boolean
    Private intID As Integer
    Private IsDocSelect As Boolean
    Private intAllowUnDefCus As Integer '允许输入不存在的客户
    Private intAllowUnDefPro As Integer '允许输入不存在的产品
    Private intFNoMidCount As Integer '取中间值
    Private intFNoMaxCount As Integer '取最大值
    Private IsSelect As Boolean
    Public intMID As Integer '将修改时制单ID传入分单就不用再查询ID
    Public isSproRead As Integer
    ''' <summary>
    ''' Dim at class level declares a Private field, so this has the same access as the Private
    ''' fields around it.
    ''' </summary>
    Dim intOldMID As Integer '保存原订单的制单ID
    Private a As Object
    Private b As System.EventArgs
    Private intAllowAutoIndex As Integer
    Private intCorderKind As Integer '是否允许其他订单生成加工单
    Private intAllowDefProOnly As Integer '是否固定产品只是大头
    Private strPrintBar As String
    Private intAllowDelete As Integer
    Private IsSpell As Boolean
    Private intTestTime As Integer
    Private strSaveToProce As String
    Private strFNoBarPrint As String '根据定单制作印制定单上的条码
    Private strBigDeptProOnly As String '大头专用大部默认的作品名称

    Private strDoctorH As Integer '自动匹配医生

    '盒子寄出时间的提示
    Private strBoxColorTime As String

    '选择订单类型自动输入订单备注
    Private strAutoRemark As String

    Private strTestTime As String

    '回车键输入项
    Private OrderDefaultEnter As Boolean '是否使用指定的顺序,默认不使用指定的顺序
    ''' <summary>
    ''' The ArrayList and Hashtables below also start as Nothing and need creating before they are
    ''' filled or looked up.
    ''' </summary>
    Private OrderEnterControl As ArrayList
    Private OrderEnterSeq As Hashtable
    Private OrderEnterSeqPrevious As Hashtable
    Private OrderF10Seq As Hashtable

    ''' <summary>
    ''' Although prefixed int, this is a Decimal, like MaxProductDays, so fractional values survive
    ''' here without rounding.
    ''' </summary>
    Private intLimitTime As Decimal '限制时间(节假日)
    Private intfroTime As Integer   '统计时间
    Private IsNotPrintCap As Boolean      '每次保存是否打印机打印
    Private strCheckCapContent As String
    Private intCheckPrintX As Integer
    Private intCheckPrintY As Integer
    Private listPriceRange As ArrayList         '票价区间
    Private listRPriceRange As ArrayList        '重做的票价区间
    Private flag As Integer        '信息改变标记
    Private NewHospital As Integer        '新医院
    Private NewDoctor As Integer        '新医生
    Private DiffDay As Integer        '距上次开票相差天数
    ''' <summary>
    ''' RePair and Redo are Decimal to hold money amounts exactly, while the neighbouring flags are
    ''' plain Integers.
    ''' </summary>
    Private RePair As Decimal        '返修费
    Private Redo As Decimal       '重做费
    Private RedoFree As Integer        '重做免费
    Private IsPic As Integer
    Private PicAutoSave As Integer        '自动上传图片
    Private Action As Integer        '执行服务器操作
    Private S_things As Integer        '服务器操作器
    Private Order As Integer        '服务器履行指令
    Private RedoAllPos As Integer        '重做整单
    Private MaxProductDays As Decimal        '取最大值天数
    Private IsInputReason As Integer        '录入责任原因
    Private IsDeleteReason As Integer        '取消责任原因
    Private IsForegin As String
    Private StartNewTry As Integer
    Private RedoOldMID As Integer
    Private oldFactureNo As String
    Private FacLastTime As String
    Private IsCode As Integer
    Private NoWareHouse As Integer
    Private IsFirst As Integer
    Private strChange3Time As String
    Private IsRead As Integer
    Private intSaveThenPrint As Integer

    Dim lstOldToothKindAndPos As ArrayList
    Dim lstOldSub As ArrayList
    Dim lstOldRSub As ArrayList
    Dim datDDate As Date
    Dim tryKind As Integer
    Private tryShelfKind As Integer
    Dim OldMid As Integer
    Private isSelectValueChanged As Boolean '是否发生过订单类型向试戴类型的变化，对动态更改类型时更改试戴类型时使用，不发生这种变化时得到在数据库中的默认对应关系，发生此变化时按照影响
    Private SelectValueIndex As Integer '列表框中选中项的序号
    Dim isTrying As Integer
    '假牙位内容
    Public PosContents As PContent
    Private SavePlace As Integer ' 0:取消1：保存
    Private PicAmount As Integer '有图片标志
    Private listShowID As ArrayList '图片ID显示ID
    Public intCtrPic As Integer '整单设置标记

    '医生选择成功后，医生要求信息自动转入医生要求和备注项目中
    Private intRow As Int32
    Private intCol As Int32
    Dim lblLine As Label
    Dim UrlStr As String
    Dim OpenPic As Integer

    '视频部分
    Private Const WM_CAP As Short = 1024
    ''' <summary>
    ''' Each capture message is WM_CAP plus an offset. Connect is 1024 + 10 = 1034, and disconnect
    ''' is 1035. Edit copy is 1054, set preview is 1074, preview rate is 1076 and scale is 1077.
    ''' WM_CAP is a Short but widens to Integer in the sum.
    ''' </summary>
    Private Const WM_CAP_DRIVER_CONNECT As Integer = WM_CAP + 10
    Private Const WM_CAP_DRIVER_DISCONNECT As Integer = WM_CAP + 11
    Private Const WM_CAP_EDIT_COPY As Integer = WM_CAP + 30
    Private Const WM_CAP_SET_PREVIEW As Integer = WM_CAP + 50
    Private Const WM_CAP_SET_PREVIEWRATE As Integer = WM_CAP + 52
    Private Const WM_CAP_SET_SCALE As Integer = WM_CAP + 53
    ''' <summary>
    ''' Combined with Or, these give &amp;H50000000, the window style for a child window that is
    ''' visible as soon as it is created.
    ''' </summary>
    Private Const WS_CHILD As Integer = &H40000000
    Private Const WS_VISIBLE As Integer = &H10000000
    ''' <summary>
    ''' The S suffix makes these Short literals. Or-ing NOMOVE 2, NOSIZE 1 and NOZORDER 4 gives 7,
    ''' which leaves position, size and z-order all unchanged.
    ''' </summary>
    Private Const SWP_NOMOVE As Short = &H2S
    Private Const SWP_NOSIZE As Short = 1
    Private Const SWP_NOZORDER As Short = &H4S
    ''' <summary>
    ''' Passed as the insert-after handle, the value 1 places a window at the bottom of the z-order.
    ''' </summary>
    Private Const HWND_BOTTOM As Short = 1

    Private iDevice As Integer
    Private hHwnd As Integer
    Private selectPicName As String

    ''' <summary>
    ''' The check boxes below come in two numbered runs, 21 to 28 and 31 to 38, each with its own
    ''' WithEvents field.
    ''' </summary>
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents chk33 As System.Windows.Forms.CheckBox
    Friend WithEvents chk38 As System.Windows.Forms.CheckBox
    Friend WithEvents chk35 As System.Windows.Forms.CheckBox
    Friend WithEvents chk37 As System.Windows.Forms.CheckBox
    Friend WithEvents chk36 As System.Windows.Forms.CheckBox
    Friend WithEvents chk31 As System.Windows.Forms.CheckBox
    Friend WithEvents chk34 As System.Windows.Forms.CheckBox
    Friend WithEvents chk32 As System.Windows.Forms.CheckBox
    Friend WithEvents chk25 As System.Windows.Forms.CheckBox
    Friend WithEvents chk28 As System.Windows.Forms.CheckBox
    Friend WithEvents chk26 As System.Windows.Forms.CheckBox
    Friend WithEvents chk27 As System.Windows.Forms.CheckBox
    Friend WithEvents chk24 As System.Windows.Forms.CheckBox
    Friend WithEvents chk23 As System.Windows.Forms.CheckBox
    Friend WithEvents chk22 As System.Windows.Forms.CheckBox
    Friend WithEvents chk21 As System.Windows.Forms.CheckBox

#Region "声明变量"
    Private VC As ClassVedioCapture       '视屏函数的实例化
    ''' <summary>
    ''' In VB.NET the As clause covers every name in the list, so YZBTnext and YZBTbefore are both
    ''' Boolean and start False.
    ''' </summary>
    Dim YZBTnext, YZBTbefore As Boolean
    Dim status As Integer         '获取YZB是否连接 
    Dim path As String
    ''' <summary>
    ''' Starts at 0 like any Integer field, so a picture count is zero until something assigns it.
    ''' </summary>
    Dim hang As Integer           '图片张数
    Dim shexiangtou As Boolean

    ''' <summary>
    ''' These four ID lists start as Nothing and must be created before use.
    ''' </summary>
    Private lstEID As ArrayList
    Private lstDID As ArrayList
    Private lstPID As ArrayList
    Private lstReasonID As ArrayList
#End Region


End Class
