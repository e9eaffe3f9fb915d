' A Windows Forms quality-check entry form declares its state here: lists and flags for its own
' use, public fields (QC_ID, QCNumber, isFromSearch, Sglist) that callers can set or read, and
' Friend WithEvents references to its grids, inputs, buttons and menus. The constructor builds the
' controls through InitializeComponent. Dispose releases the components container before handing
' off to the base Form.
Imports WareHouseHLL
Imports DentalDAL
Imports WarehouseMe.DataEntry
Partial Public Class FrmQC
    Inherits System.Windows.Forms.Form

#Region "---------------------Variant Definition--------------------------"
    ''' <summary>
    ''' Created when the form is constructed, so PhoneList is never Nothing before any method runs.
    ''' </summary>
    Private PhoneList As ArrayList = New ArrayList
    ''' <summary>
    ''' Starts False for every new form instance.
    ''' </summary>
    Private IsUpdate As Boolean = False
    ''' <summary>
    ''' Public and False by default, so a caller can set it after constructing the form and before
    ''' showing it.
    ''' </summary>
    Public isFromSearch As Boolean = False
    ''' <summary>
    ''' QC_ID has no initializer and stays Nothing until assigned, unlike QCNumber, which starts as
    ''' an empty string. VB's = treats Nothing and "" as equal, but .Length or other member calls on
    ''' QC_ID throw while it is Nothing.
    ''' </summary>
    Public QC_ID As String
    ''' <summary>
    ''' New ArrayList is shorthand for the same eager creation used by PhoneList and listTel.
    ''' </summary>
    Private listBID As New ArrayList
    Private listTel As ArrayList = New ArrayList
    Public QCNumber As String = ""
    ''' <summary>
    ''' Each FrmQC creates its own frmInPutQCInfo instance as a field initializer. This runs before
    ''' the body of New, so the instance exists before InitializeComponent is called.
    ''' </summary>
    Private frmInPutQCInfo As frmInPutQCInfo = New frmInPutQCInfo
    ''' <summary>
    ''' Public and eagerly created, so outside code can add items to Sglist or replace the whole
    ''' list.
    ''' </summary>
    Public Sglist As ArrayList = New ArrayList
#End Region

    ''' <summary>
    ''' Holds designer-created components that need disposal. Dispose touches it only when it is not
    ''' Nothing.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These are Friend, so any code in the same assembly can reach them. WithEvents lets Handles
    ''' clauses attach to whatever object the field holds, and assigning a new control to a field
    ''' moves those handlers to the new object.
    ''' </summary>
    Friend WithEvents dgwBuyInDetail As System.Windows.Forms.DataGridView
    Friend WithEvents dgwQCContent As System.Windows.Forms.DataGridView
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuQCConte As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dgwPJ As System.Windows.Forms.DataGridView
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuQCdelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtWareHouse As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Column13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column15 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column16 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents Column17 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column18 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column19 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column20 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column21 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column22 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column23 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column24 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column26 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column28 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cboCheck As System.Windows.Forms.ComboBox
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colUnit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column27 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colRemark As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column25 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtAppNum As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblItem04 As System.Windows.Forms.Label
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents InHouseButton As System.Windows.Forms.Button
    Friend WithEvents cmdNew As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtTel As System.Windows.Forms.TextBox
    Friend WithEvents PQCCountTextBox As System.Windows.Forms.TextBox
    Friend WithEvents cboLinkman As System.Windows.Forms.ComboBox
    Friend WithEvents txtDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents ProviderRemarkComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents txtAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents OKRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents NotOKRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents QCPercentTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PassPercentTextBox As System.Windows.Forms.TextBox
    Friend WithEvents BuyInAmountTextBox As System.Windows.Forms.TextBox
    Friend WithEvents QCSumAmountTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DealMethodComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents QCPersonTextBox As System.Windows.Forms.TextBox
    Friend WithEvents cboPName As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents AddBuyInDetailButton As System.Windows.Forms.Button
    ''' <summary>
    ''' delQCInfo and MenuItem1 use the older ContextMenu/MenuItem types, separate from the
    ''' ToolStrip-based ContextMenuStrip1 and ContextMenuStrip2 above. A grid or control is bound to
    ''' one or the other.
    ''' </summary>
    Friend WithEvents delQCInfo As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents txtShow As System.Windows.Forms.TextBox
    Friend WithEvents pnlDeal As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel

    ''' <summary>
    ''' Field initializers run first, then InitializeComponent creates and lays out the controls.
    ''' Any code in New that uses a control must come after this call, or it will find Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only on an explicit Dispose call, not on finalization, so the managed
        ' components are released only on that path.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs on both paths, so the base Form always releases its own window and control
        ' resources.
        MyBase.Dispose(disposing)
    End Sub
End Class
