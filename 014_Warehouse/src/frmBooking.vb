' Declares the state and the WithEvents controls of a Windows form, including a grid whose columns
' are held as fields, paging buttons, print-preview objects and several ArrayLists. It also
' provides the constructor and the Dispose override. The constructor builds the controls through
' InitializeComponent. Dispose releases the designer's component container before handing off to
' the base form. The paging counters and print counters start at fixed values here for the form's
' handlers to update.
Imports DentalLibrary
Imports WareHouseHLL
Imports WarehouseMe
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Data.SqlClient


Partial Public Class frmBooking
    Inherits System.Windows.Forms.Form
    Public strBdgin As Boolean = False           '判断当前是否为用友系统初始化
    Public MaxPage As Integer = 0      '最大页数
    Public MixPage As Integer = 0      '最小页数

#Region " Windows 窗体设计器生成的代码 "


    ''' <summary>
    ''' Starts at 1 rather than 0, so page counting here is one-based while MaxPage and MixPage both
    ''' start at 0.
    ''' </summary>
    Private intPage As Integer = 1       '当前看到的页数

#Region "多页显示"

    ''' <summary>
    ''' Controls are declared WithEvents so Handles clauses can attach to them, and assigning a new
    ''' control to one of these fields moves those handlers to the new object.
    ''' </summary>
    Friend WithEvents btnUpPage As System.Windows.Forms.Button
    Friend WithEvents btnDownPage As System.Windows.Forms.Button
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Private StrTempSQL As String = ""
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents tvSet As System.Windows.Forms.TreeView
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
    Friend WithEvents chkPrintPostilNumber As System.Windows.Forms.CheckBox
    Friend WithEvents cboEmploy As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label

#End Region

    Public Sub New()
        ' The base Form must be constructed before InitializeComponent runs, because that call
        ' creates and configures every WithEvents control declared in this class.
        MyBase.New()
        InitializeComponent()
        '添加任何初始化代码
    End Sub
    Private StrBln As Boolean = False
    'Form 重写 Dispose，以清理组件列表。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only when disposing is True (an explicit Dispose call). On the
        ' finalizer path other managed objects may already be gone, so they are left alone.
        If disposing Then
            ' The components container may be Nothing, so it is checked before disposing.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs on both paths so the form's own resources are always released.
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents lblRemind As System.Windows.Forms.Label
    Friend WithEvents txtRemark As System.Windows.Forms.TextBox
    Friend WithEvents lblItem06 As System.Windows.Forms.Label
    Friend WithEvents cmdAccept As System.Windows.Forms.Button
    Friend WithEvents cmdRefuse As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtModify As System.Windows.Forms.Button
    Friend WithEvents txtSend As System.Windows.Forms.Button
    Friend WithEvents txtNum As System.Windows.Forms.TextBox
    Friend WithEvents txtDel As System.Windows.Forms.Button
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents pdoc As System.Drawing.Printing.PrintDocument
    Friend WithEvents lblRowsInfo As System.Windows.Forms.Label

    ''' <summary>
    ''' An untyped ArrayList stores items as Object, so readers must cast each entry back to its
    ''' real type.
    ''' </summary>
    Public listBID As New ArrayList '保存需求汇总单的条码号
    Public IsLostPJ As Boolean = True
    ''' <summary>
    ''' CDec makes the zero a Decimal value, matching the field type instead of a Double literal.
    ''' </summary>
    Private decSub As Decimal = CDec(0.0)
    Private WareName As String = ""   '保存仓库
    Private strInvo As String = ""   '写单号
    ''' <summary>
    ''' At class level Dim declares Private fields, so these counters are visible only inside this
    ''' form.
    ''' </summary>
    Dim vlue2 As Integer
    ''' <summary>
    ''' Both print counters start at 0.
    ''' </summary>
    Dim PrintTotal As Integer = 0
    Dim PrintDetail As Integer = 0
    Dim SelectNodeText As String = ""
    ''' <summary>
    ''' Starts as an empty list rather than Nothing, so code can add to it without creating it
    ''' first.
    ''' </summary>
    Private Sglist As New ArrayList
#End Region

End Class
