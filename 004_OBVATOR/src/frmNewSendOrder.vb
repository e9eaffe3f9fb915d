' A Windows Forms dialog whose generated part declares the controls and starting state for a
' send-order screen. The constructor calls InitializeComponent, and Dispose releases the
' components container before handing off to the base Form. The WithEvents fields cover several
' areas: a list box and counts on the left, radio buttons and counter labels, text boxes for
' numbers, a detail grid with its typed columns, and print or output check boxes beside the send
' and close buttons. The fields at the end hold per-form state, and each one starts at zero,
' False, an empty string or an empty list.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmNewSendOrder
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent must run first, because until it does, every WithEvents control field is
    ''' Nothing and any access to it would throw.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理*组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed cleanup runs only when disposing is True. The Nothing check covers a form built
        ' without a components container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call sits outside the If, so the Form's own handle and child controls are
        ' released whether or not components existed.
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls, and assigning a new instance to a
    ''' field moves the handlers to that instance.
    ''' </summary>
    Friend WithEvents grpLeft As System.Windows.Forms.GroupBox
    Friend WithEvents lstSendItem As System.Windows.Forms.ListBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblHosFCount As System.Windows.Forms.Label
    Friend WithEvents lblHosSendCount As System.Windows.Forms.Label
    Friend WithEvents lblAreaFCount As System.Windows.Forms.Label
    Friend WithEvents lblAreaSendCount As System.Windows.Forms.Label
    Friend WithEvents lblSellSendCount As System.Windows.Forms.Label
    Friend WithEvents lblSellFCount As System.Windows.Forms.Label
    Friend WithEvents radHos As System.Windows.Forms.RadioButton
    Friend WithEvents radArea As System.Windows.Forms.RadioButton
    Friend WithEvents radSeller As System.Windows.Forms.RadioButton
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents chkTryWithShelf As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtBoxNo As System.Windows.Forms.TextBox
    Friend WithEvents txtFNo As System.Windows.Forms.TextBox
    Friend WithEvents txtDeliveryNum As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtSendNum As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents dgvDetail As System.Windows.Forms.DataGridView
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents chkDoctor As System.Windows.Forms.CheckBox
    Friend WithEvents cboPrint As System.Windows.Forms.ComboBox
    Friend WithEvents chkPrintOne As System.Windows.Forms.CheckBox
    Friend WithEvents PanZDYdc As System.Windows.Forms.Panel
    Friend WithEvents chkOutput As System.Windows.Forms.CheckBox
    Friend WithEvents cmbMBname As System.Windows.Forms.ComboBox
    Friend WithEvents cmdSend As System.Windows.Forms.Button
    Friend WithEvents chkPrintCard As System.Windows.Forms.CheckBox
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents lblAllCount As System.Windows.Forms.Label
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chkDoCard As System.Windows.Forms.CheckBox
    Friend WithEvents btnPrintDeliver As System.Windows.Forms.Button
    Friend WithEvents chkDeliverNo As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' These fields are the detail grid's columns: chk is a checkbox column, 牙位 is an image column,
    ''' and the rest hold text.
    ''' </summary>
    Friend WithEvents chk As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents MID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 订单号 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 客户单号 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 收模日期 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 地区 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 业务员 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 医院 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 医生 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 患者 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 金额 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 发货时间 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 制作内容 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 牙位 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents 备注 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Pos As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chkOLable As System.Windows.Forms.CheckBox
    Friend WithEvents chkLable As System.Windows.Forms.CheckBox
    Friend WithEvents chkSend As System.Windows.Forms.CheckBox
    Friend WithEvents chkSendOrder As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Integer flag that starts at 0 for each new form instance.
    ''' </summary>
    Dim IsShowPrice As Integer = 0

    ''' <summary>
    ''' Untyped ArrayList created with the form, so it starts empty rather than Nothing and its
    ''' items need a cast when read.
    ''' </summary>
    Dim lstMID As New ArrayList
    Dim intSIID As Integer
    ''' <summary>
    ''' Declared as Integer despite its prefix, and starts at 0.
    ''' </summary>
    Dim strChangeTryState As Integer = 0
    ''' <summary>
    ''' Initialised to an empty string rather than Nothing, so string operations on it cannot hit a
    ''' null reference.
    ''' </summary>
    Private strFValue7 As String = ""
    Private StarNewTry As Integer = 0
    Private PrintDeliver As Boolean = False
    ''' <summary>
    ''' A second untyped ArrayList that is also created empty per instance, so it is never Nothing.
    ''' </summary>
    Dim lstOperatorArea As New ArrayList
    ''' <summary>
    ''' Boolean that starts False for each new form instance.
    ''' </summary>
    Dim flag_autoChoose As Boolean = False
End Class
