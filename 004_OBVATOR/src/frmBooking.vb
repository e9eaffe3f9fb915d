' Holds the field half of a Windows Forms dialog: its buttons, text boxes, combo boxes, a tree
' view, a result grid with named text columns, three print documents, context menus, a timer, and
' the private state that goes with them. The constructor builds the base Form and then calls
' InitializeComponent. Dispose releases the components container and then hands over to the base
' Form. The remaining fields keep paging counters, print counters, a few flags and two ArrayLists
' that begin empty when the form is created.
Imports Aspose.Cells

Partial Public Class frmBooking
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Public, so other forms can read or set it before showing this one; it starts False.
    ''' </summary>
    Public strBdgin As Boolean = False
    ''' <summary>
    ''' MaxPage and MixPage are public and start at 0, so until something assigns them they are
    ''' equal.
    ''' </summary>
    Public MaxPage As Integer = 0
    Public MixPage As Integer = 0
#Region "窗口及控件声明"
    Friend WithEvents btnUpPage As System.Windows.Forms.Button
    Friend WithEvents btnDownPage As System.Windows.Forms.Button
    ''' <summary>
    ''' intPage starts at 1 while MaxPage and MixPage start at 0, so with no other assignment the
    ''' current page is already above both bounds.
    ''' </summary>
    Dim intPage As Integer = 1
    Friend WithEvents lblTotal As System.Windows.Forms.Label

    ''' <summary>
    ''' Private, so only this class can change it; it starts as an empty string, not Nothing, so
    ''' string methods can be called on it before any assignment.
    ''' </summary>
    Private StrTempSQL As String = ""

#End Region
#Region "查询"
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents tvSet As System.Windows.Forms.TreeView
    ''' <summary>
    ''' Every grid column below is a DataGridViewTextBoxColumn, so cells hold text even for the ID
    ''' and date columns, and values read back need converting.
    ''' </summary>
    Friend WithEvents 部门 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 申请人 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 参考单价 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 申请物品 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 规格 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 实发 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 申请 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 申请时间 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 审批时间 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 上次领料时间 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 累计 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 审核人 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 审核状态 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 库存 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 备注 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NeedbookingID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PJID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents UnitID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SelectID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    ''' <summary>
    ''' Private flag that starts False, separate from the public strBdgin.
    ''' </summary>
    Dim StrBln As Boolean = False
#End Region

    ''' <summary>
    ''' The base Form constructor runs first, then InitializeComponent. Every WithEvents field holds
    ''' Nothing until it is assigned, and its event handlers fire only after assignment, so code
    ''' that uses the controls belongs after this call.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Managed resources are released only when disposing is True, which is the explicit Dispose
    ''' path. On the finalizer path (False) other managed objects may already be gone, so they are
    ''' left alone. MyBase.Dispose is always called last.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' components may never have been created, so it is checked for Nothing before Dispose
            ' is called on it.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents lblRemind As System.Windows.Forms.Label
    Friend WithEvents txtRemark As System.Windows.Forms.TextBox
    Friend WithEvents lblItem06 As System.Windows.Forms.Label
    Friend WithEvents cmdAccept As System.Windows.Forms.Button
    Friend WithEvents cmdRefuse As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    ''' <summary>
    ''' Container that Dispose releases. It is the only field this class disposes by itself.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtModify As System.Windows.Forms.Button
    Friend WithEvents txtSend As System.Windows.Forms.Button
    Friend WithEvents txtNum As System.Windows.Forms.TextBox
    Friend WithEvents txtDel As System.Windows.Forms.Button
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents pdoc As System.Drawing.Printing.PrintDocument
    Friend WithEvents lblRowsInfo As System.Windows.Forms.Label
    Friend WithEvents pdocKTJ As System.Drawing.Printing.PrintDocument
    Friend WithEvents ctmMsg As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuRemove As System.Windows.Forms.MenuItem
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtPJnum As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents mnuPreOut As System.Windows.Forms.MenuItem
    Friend WithEvents lblItem04 As System.Windows.Forms.Label
    Friend WithEvents txtPerson As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboPName As System.Windows.Forms.ComboBox
    Friend WithEvents cboPerson As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtAppNum As System.Windows.Forms.TextBox
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cbo_Storage As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txt_WareHouseNum As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtUnit As System.Windows.Forms.TextBox
    Friend WithEvents dgvResult As System.Windows.Forms.DataGridView
    Friend WithEvents grpZH As System.Windows.Forms.GroupBox
    Friend WithEvents btSend As System.Windows.Forms.Button
    Friend WithEvents pdocSendAgain As System.Drawing.Printing.PrintDocument
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menRemove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPrePareOut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAllAgree As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAllSale As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSAllAgree As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSAllSend As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lb_pjid As System.Windows.Forms.Label
    Friend WithEvents txtType As System.Windows.Forms.TextBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents txtKind As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Public and created with the form, so callers share this one instance. An ArrayList is
    ''' untyped, so items need a cast when read back.
    ''' </summary>
    Public listBID As New ArrayList()
    ''' <summary>
    ''' Starts True, unlike the other Boolean flags in this class, which start False.
    ''' </summary>
    Public IsLostPJ As Boolean = True
    ''' <summary>
    ''' Decimal zero, written with the D suffix, so sums built from it stay in Decimal and avoid
    ''' floating-point rounding.
    ''' </summary>
    Private decSub As Decimal = 0D
    Private WareName As String = ""
    Private strInvo As String = ""
    Private vlue2 As Integer
    ''' <summary>
    ''' PrintTotal and PrintDetail both start at 0 for each new form instance, so counts from an
    ''' earlier instance do not carry over.
    ''' </summary>
    Private PrintTotal As Integer = 0
    Private PrintDetail As Integer = 0
    Private SelectNodeText As String = ""
    ''' <summary>
    ''' Private list created empty with the form, unlike listBID, which callers outside the class
    ''' can reach.
    ''' </summary>
    Private Sglist As New ArrayList
    Friend WithEvents btnprint As System.Windows.Forms.Button
    Friend WithEvents chkPrintPostilNumber As System.Windows.Forms.CheckBox
End Class
