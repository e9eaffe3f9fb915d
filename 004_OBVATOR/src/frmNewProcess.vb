' Defines a Windows Forms form: its controls, the state it keeps between events, a constructor and
' a Dispose override. Every control is a WithEvents field, so handler methods can attach to it
' with Handles clauses. The form's state lives in private fields that start with fixed defaults,
' except RedoKind and intHaveLimit, which are read from the database through GetFirstRecord each
' time an instance is built. Those two queries run before the constructor body calls
' InitializeComponent. A query failure therefore surfaces while the form is being constructed,
' before any control exists.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmNewProcess
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' AndAlso skips the call when no container was ever created, so a null components never
        ' raises an exception. When disposing is False, managed objects are left alone.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs on every path, for both disposing values, so the base form always releases its own
        ' handle.
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend makes the controls reachable from anywhere in the same assembly. WithEvents lets
    ''' handler methods bind to them by name.
    ''' </summary>
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtAssessorID As System.Windows.Forms.TextBox
    Friend WithEvents txtEName As System.Windows.Forms.TextBox
    Friend WithEvents txtEID As System.Windows.Forms.TextBox
    Friend WithEvents txtFactureNO As System.Windows.Forms.TextBox
    Friend WithEvents txtAssessorName As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ZGChart As ZedGraph.ZedGraphControl
    Friend WithEvents lblCustomInfo As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents dgwOrder As System.Windows.Forms.DataGridView
    Friend WithEvents dgwDetail As System.Windows.Forms.DataGridView
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chkDown As System.Windows.Forms.CheckBox
    Friend WithEvents chkUp As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents txtOldID As System.Windows.Forms.TextBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents par As System.Windows.Forms.ProgressBar
    Friend WithEvents txtDept As System.Windows.Forms.TextBox
    Friend WithEvents pnlLeftTop As System.Windows.Forms.Panel
    Friend WithEvents pnlLeft As System.Windows.Forms.Panel
    Friend WithEvents pnlRight As System.Windows.Forms.Panel
    Friend WithEvents cmdGetOk As System.Windows.Forms.Button
    Friend WithEvents cmdPassOk As System.Windows.Forms.Button
    Friend WithEvents cmdClsAll As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents chklstProcess As System.Windows.Forms.CheckedListBox
    Friend WithEvents picKeyboard As System.Windows.Forms.PictureBox
    Friend WithEvents PicKey As System.Windows.Forms.PictureBox
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' The identifier is used exactly as declared, including its non-ASCII characters.
    ''' </summary>
    Friend WithEvents 盒号 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' An image column, so its cells hold pictures, unlike the text columns around it.
    ''' </summary>
    Friend WithEvents 牙位 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents buttonColumn As System.Windows.Forms.DataGridViewButtonColumn

#Region "字段"

    ''' <summary>
    ''' Both names are Doubles; one As clause applies to the whole list.
    ''' </summary>
    Dim x, y As Double
    ''' <summary>
    ''' These ArrayLists are untyped and store items as Object, so reading an item back needs a
    ''' cast.
    ''' </summary>
    Dim listOk As New ArrayList
    Dim listReDo As New ArrayList
    ''' <summary>
    ''' Defaults to 1, not 0.
    ''' </summary>
    Dim decWorkTime As Decimal = 1 '工时
    Dim intEmployDept As Integer = 0
    Dim intSingle As Integer
    Dim intSequence As Integer
    Dim intAssessor As Integer = 0
    Dim intWorkerSelf As Integer = 0
    ''' <summary>
    ''' Isnull turns a null value1 into 0 before CInt converts the result. The field is Public, so
    ''' other code can read or overwrite it after construction.
    ''' </summary>
    Public RedoKind As Integer = CInt(GetFirstRecord("select Isnull(value1,0) from systemset where kind='ProceReDoSet'", 1, 0))
    Private IsSaveMakePerson As Boolean = False '是否保存制作人
    Private IsGetAtFirst As Integer = 0     '是否按第一个接收人的接收时间来计算工时，只针对一系列操作员操作某一流程的情况
    Private decTimePercent As Decimal = 0   '根据工艺配置计算的某流程占用的时间百分比
    ''' <summary>
    ''' Stores the number of matching rows rather than a Boolean, so it is 0 when no row matches and
    ''' may be greater than 1.
    ''' </summary>
    Private intHaveLimit As Integer = CInt(GetFirstRecord("select Count(ID) from SystemSet where Kind='CusKindEmp'", 1, 0))  '是否定义客户类型LimitClass
    Private IsAutoAccept As Integer = 0
    Private IsAutoReFinish As Integer = 0
    Private IsAutoQC As Integer = 0
    Private IsMustFinish As Integer = 0
    Private DirectFinishlst As New ArrayList
    Private NotFinishlst As New ArrayList
    Private listDoReEID As New ArrayList
    Private listDeptProName As New ArrayList
    Private IsUseBar As Boolean = False ' 是否使用条码作业流程
    Private UseOnlySeq As Integer = 0 '是否使用工艺设置中的顺序
    Private blnNeedMInfo As Boolean = False '接收制作信息是否需要输入总装个数信息
    ''' <summary>
    ''' Now() is read once, when the instance is built. Unless it is reassigned, the value stays at
    ''' that moment rather than the time it is later used.
    ''' </summary>
    Private datDeliverDate As Date = Now()
    Private datAcceptDate As Date = Now()
    ''' <summary>
    ''' New Decimal(30) is exactly 30.
    ''' </summary>
    Private decDisinfectWorkTime As Decimal = New Decimal(30) ''消毒计算工时的百分比，默认30
    Private DiffMinutes As Decimal = 0
    Dim HNameBackList As New ArrayList
    Private intFNoMidCount As Integer = 0
    Private intProcessMaxCount As Integer = 0
    Private lstFactureNO As New ArrayList
    Private UpOrDownStr As String = "" '上颌下颌选择
    Private MDetailTPositionStr As String = ""
    Private NowTable As String = ""
    Private inputstr As String = ""
    Private ISWrite As Boolean = False
    ''' <summary>
    ''' A two-character string, unlike the Integer flags above it.
    ''' </summary>
    Private IsAutoFinish As String = "00"
    Private IsNoWareHouse As Integer = 0
    Private IntervalTime As Double = 0

    Private lstMID As New ArrayList
    Private lstMIDLastTime As New ArrayList
    ''' <summary>
    ''' New Integer yields 0, the same as a plain declaration would.
    ''' </summary>
    Dim EID As New Integer
    Dim DID As New Integer

    Dim lstProceOrder As New ArrayList
    Dim lstProceID As New ArrayList

#End Region

    ''' <summary>
    ''' By this point every field initializer, including both database reads, has already run.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
