' Defines part of a Windows Forms dialog as a partial class. It holds the form's state fields with
' their starting values, a constructor, a Dispose override and Friend WithEvents references to its
' controls. Field initializers run before the constructor body calls InitializeComponent, and the
' control fields stay Nothing until they are assigned, so code that touches a control must run
' after construction. The controls make up a left pane with tree views and search boxes, a detail
' area of text boxes and combo boxes, tab pages holding several DataGridViews, and a row of
' buttons. Because Option Strict is Off, late binding and implicit narrowing conversions compile
' here, so type mismatches show up at run time rather than at build time.
Option Strict Off
Option Explicit On 

Imports Model
Imports BLL

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmHospitalDef
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Public, so code outside the form can read or set it on an instance before or after showing
    ''' it. It starts at 0 like most of the Int32 fields below.
    ''' </summary>
    Public HID As Int32 = 0
    ''' <summary>
    ''' Private, so only this class can change it. It starts at 0.
    ''' </summary>
    Private intInit As Int32 = 0

    ''' <summary>
    ''' These two Int32 fields start at 0, and only code inside this form can change them.
    ''' </summary>
    Private intHospitalP As Int32 = 0
    Private intP As Int32 = 0
    ''' <summary>
    ''' At class level, Dim declares a Private field. Each form instance therefore gets its own
    ''' empty ArrayList here and on the next line. ArrayList stores Object, so items read back are
    ''' converted implicitly under Option Strict Off, and a wrong item type fails only at run time.
    ''' </summary>
    Dim HospitalKindlst As New ArrayList
    Dim ProductKindlst As New ArrayList
    ''' <summary>
    ''' Private Int32 field that starts at 0.
    ''' </summary>
    Private intdgvPriceClick As Int32 = 0
    ''' <summary>
    ''' Private Int32 field that starts at 0. Its name is used as spelled.
    ''' </summary>
    Private Flage As Int32 = 0
    ''' <summary>
    ''' Private Int32 field that starts at 0. Its name is used as spelled.
    ''' </summary>
    Private IsProvinceFist As Int32 = 0

    ''' <summary>
    ''' Unlike the other Int32 fields, this one starts at -1. DataGridView row indexes begin at 0,
    ''' so code that tests it can tell the untouched state apart from row 0.
    ''' </summary>
    Private isChangeRow As Int32 = -1
    ''' <summary>
    ''' Starts as a Chinese literal meaning "new". Because the value is a string, any comparison
    ''' against it must match these characters exactly, and = on strings follows the project's
    ''' Option Compare setting, which this file does not set.
    ''' </summary>
    Private strOKind As String = "新建"
    ''' <summary>
    ''' Private Int32 field that starts at 0.
    ''' </summary>
    Private chkMouseEvent As Int32 = 0

    ''' <summary>
    ''' In VB the instance field initializers above run after the implicit base Form constructor and
    ''' before this body. As a result, every field already has its starting value when
    ''' InitializeComponent executes.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True when the call comes through Dispose() and False on the finalizer path,
        ' where managed objects must not be touched. AndAlso also skips the call when no
        ' components container was created.
        If disposing AndAlso components IsNot Nothing Then
            ' Disposing the container also disposes the components it holds.
            components.Dispose()
        End If
        ' Runs last and in every case, so the Form releases its own window handle and child
        ' controls even when components is Nothing or disposing is False.
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods handle these controls' events through Handles clauses. Assigning a
    ''' new object to a WithEvents field moves those handlers to it, and assigning Nothing detaches
    ''' them. Friend makes the fields reachable from any code in the same assembly.
    ''' </summary>
    Friend WithEvents grbLeft As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' One of three TreeView fields on the form. Each raises its own events, so selection in one
    ''' does not affect the others unless code links them.
    ''' </summary>
    Friend WithEvents trvHosList As System.Windows.Forms.TreeView
    Friend WithEvents txtHosSearch As System.Windows.Forms.TextBox
    Friend WithEvents grbHosInfo As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' TabControl whose pages host the grids and detail fields. A second TabControl is declared
    ''' further down, so code must name the right one when switching pages.
    ''' </summary>
    Friend WithEvents tbcList As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents txtHRemark As System.Windows.Forms.TextBox
    ''' <summary>
    ''' DataGridView fields are typed as the concrete grid class, so their rows, columns and cell
    ''' events are available without casts.
    ''' </summary>
    Friend WithEvents dgvPrice As System.Windows.Forms.DataGridView
    Friend WithEvents trvProList As System.Windows.Forms.TreeView
    Friend WithEvents pnlPriceList As System.Windows.Forms.Panel
    Friend WithEvents pnlContent As System.Windows.Forms.Panel
    Friend WithEvents pnlControl As System.Windows.Forms.Panel
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnCopyTo As System.Windows.Forms.Button
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtRemovableCustom As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtFixedCustom As System.Windows.Forms.TextBox
    Friend WithEvents pnlProBottom As System.Windows.Forms.Panel
    Friend WithEvents chkShowPriceRange As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowRPrice As System.Windows.Forms.CheckBox
    Friend WithEvents lblItem01 As System.Windows.Forms.Label
    ''' <summary>
    ''' Combo boxes hold the detail fields that take a choice from a list. SelectedIndex is -1 when
    ''' nothing is selected, so reading SelectedItem or SelectedValue can give Nothing.
    ''' </summary>
    Friend WithEvents cboDealer As System.Windows.Forms.ComboBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents cboIsAlive As System.Windows.Forms.ComboBox
    Friend WithEvents txtLostPercent As System.Windows.Forms.TextBox
    Friend WithEvents cboBusinessLevel As System.Windows.Forms.ComboBox
    Friend WithEvents cboCusKind As System.Windows.Forms.ComboBox
    Friend WithEvents cboSalesMan As System.Windows.Forms.ComboBox
    Friend WithEvents cboHospitalGrade As System.Windows.Forms.ComboBox
    Friend WithEvents cboProvince As System.Windows.Forms.ComboBox
    Friend WithEvents cboCity As System.Windows.Forms.ComboBox
    Friend WithEvents cboIsDealer As System.Windows.Forms.ComboBox
    Friend WithEvents cboCounty As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cboPayKind As System.Windows.Forms.ComboBox
    Friend WithEvents txtNameCode As System.Windows.Forms.TextBox
    Friend WithEvents chkVip As System.Windows.Forms.CheckBox
    Friend WithEvents txtAddress As System.Windows.Forms.TextBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents label54 As System.Windows.Forms.Label
    Friend WithEvents label11 As System.Windows.Forms.Label
    Friend WithEvents label10 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    ''' <summary>
    ''' Plain TextBox fields hold their values as strings. Under Option Strict Off, assigning one to
    ''' a numeric variable converts it implicitly and throws at run time if the text is not a
    ''' number.
    ''' </summary>
    Friend WithEvents txtMonthMoney As System.Windows.Forms.TextBox
    Friend WithEvents txtMonthCount As System.Windows.Forms.TextBox
    Friend WithEvents txtRateMoney As System.Windows.Forms.TextBox
    Friend WithEvents txtRateCount As System.Windows.Forms.TextBox
    Friend WithEvents txtWechat As System.Windows.Forms.TextBox
    Friend WithEvents txtEmployNum As System.Windows.Forms.TextBox
    Friend WithEvents txtHFax As System.Windows.Forms.TextBox
    Friend WithEvents label28 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtWebSite As System.Windows.Forms.TextBox
    Friend WithEvents txtHTel As System.Windows.Forms.TextBox
    Friend WithEvents cboCountry As System.Windows.Forms.ComboBox
    Friend WithEvents label34 As System.Windows.Forms.Label
    Friend WithEvents label33 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents label57 As System.Windows.Forms.Label
    Friend WithEvents label20 As System.Windows.Forms.Label
    Friend WithEvents label25 As System.Windows.Forms.Label
    Friend WithEvents label56 As System.Windows.Forms.Label
    Friend WithEvents label55 As System.Windows.Forms.Label
    Friend WithEvents label19 As System.Windows.Forms.Label
    Friend WithEvents label18 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents dgvDoctor As System.Windows.Forms.DataGridView
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents dgvTotal As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents dgvDetail As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' ProgressBar Value must stay between Minimum and Maximum, or setting it throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    ''' <summary>
    ''' Grid columns are declared as fields so code can refer to a column by object rather than by
    ''' index or name. colSex is a combo box column, colIsLinkman a check box column and colDelete a
    ''' button column, so their cell values and click behaviour differ from the text columns.
    ''' </summary>
    Friend WithEvents colDoctorNm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSex As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents colBirthDay As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colWechat As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colQQ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTel As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMobile As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFixedCustom As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colRemovableCustom As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colIsLinkman As System.Windows.Forms.DataGridViewCheckBoxColumn
    ''' <summary>
    ''' Clicking a button column cell raises the grid's CellContentClick event; it does not raise a
    ''' Button Click event.
    ''' </summary>
    Friend WithEvents colDelete As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents txtAreaCode As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn13 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' VB identifiers may contain Unicode letters, so this column field is referred to by its name
    ''' exactly as written.
    ''' </summary>
    Friend WithEvents 月份 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' ToolTip is a component, not a control, so it is not part of any container's Controls
    ''' collection.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnDefine As System.Windows.Forms.Button
    ''' <summary>
    ''' Context menu holding tsmiModify. It appears only on controls whose ContextMenuStrip property
    ''' points to it.
    ''' </summary>
    Friend WithEvents cmsMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiModify As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Second TabControl, separate from tbcList, holding TabPage4 and TabPage5.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents tvSalesMan As System.Windows.Forms.TreeView
    ''' <summary>
    ''' CheckBox with no tie to the tree views beyond what handler code adds. Its CheckedChanged
    ''' event fires for both user clicks and code that sets Checked.
    ''' </summary>
    Friend WithEvents chkAll As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    ''' <summary>
    ''' Numbered text box columns with generic names. Check each one's grid and header before
    ''' relying on an index or name.
    ''' </summary>
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn15 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn16 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn17 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn18 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn19 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn20 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn21 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn22 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn23 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn24 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn25 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn26 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn27 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn28 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn29 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn30 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn31 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn32 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn33 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn34 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn35 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn36 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn37 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnPDelete As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    ''' <summary>
    ''' A check box column cell returns a Boolean, or Nothing for a cell that was never set. Under
    ''' Option Strict Off, testing it directly converts Nothing to False.
    ''' </summary>
    Friend WithEvents chk As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Product As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OtherName As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Text box column cells hold Object values. A price read from here needs a numeric conversion,
    ''' which throws at run time when the cell text is not a number.
    ''' </summary>
    Friend WithEvents Price As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Operate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents minNum2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents minPrice2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents maxNum2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents maxPrice2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Foreign As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RPrice1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents minRNum12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents minRPrice12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents maxRNum12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents maxRPrice12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Kind As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IsMaterial As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IsHospitalP As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Column name used as spelled.
    ''' </summary>
    Friend WithEvents EidtCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents labRangePrice As System.Windows.Forms.Label
    ''' <summary>
    ''' Separate button from btnSave and btnDefine. Each button's Click is handled on its own.
    ''' </summary>
    Friend WithEvents btnChangePrice As System.Windows.Forms.Button
    Friend WithEvents cmdAddSaler As System.Windows.Forms.Button
    Friend WithEvents txtArea As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    ''' <summary>
    ''' Search box distinct from txtHosSearch. Handlers wired to one do not fire for the other.
    ''' </summary>
    Friend WithEvents txtSearCh As System.Windows.Forms.TextBox

End Class
