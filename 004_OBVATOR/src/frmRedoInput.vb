' Holds the form-level state and the control declarations for a Windows Forms dialog built around
' several grids, a reason tree, a picture list view and a print preview. The constructor runs
' InitializeComponent, which by designer convention creates and lays out every control declared
' below. The integer and string fields keep state between event handlers, so any handler that
' reads them depends on earlier handlers having set them. Dispose releases the designer's
' component container before the base form cleans up its own resources.
Imports BLL
Imports Model
Imports System.Drawing.Printing
Imports DBUtility
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmRedoInput
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Public, so code outside the form can set it before the form is shown, and 0 is its default
    ''' when nothing is assigned.
    ''' </summary>
    Public intMID As Integer = 0
    Dim intOldMID As Integer = 0
    Dim Init As Boolean = False
    ''' <summary>
    ''' Both start at -1, a value no DataGridView row index can have because row indices begin at 0,
    ''' so a comparison against a real row or procedure differs on first use.
    ''' </summary>
    Dim LastProcedureID As Integer = -1
    Dim LastRowIndex As Integer = -1
    Dim OutReDoID As Integer = 0
    Dim IsclinicPay As Integer = 0
    ''' <summary>
    ''' These start as empty strings, so string methods can be called on them safely before any
    ''' handler assigns them.
    ''' </summary>
    Dim strFValue As String = ""
    Dim strFValue6 As String = ""
    Dim IsReModify As Integer = 0
    Dim isMustReason As Integer = 0
    ''' <summary>
    ''' These strings have no initializer and are therefore Nothing until assigned; a string member
    ''' call on them before assignment throws a NullReferenceException.
    ''' </summary>
    Dim IP As String
    Dim userName As String
    Dim userPass As String
    Dim path As String
    Dim savePath As String
    Dim status As Integer
    ''' <summary>
    ''' Field initializers run before the constructor body, so this grid exists before
    ''' InitializeComponent, independent of the designer-declared grids.
    ''' </summary>
    Dim Dgv As New System.Windows.Forms.DataGridView

    ''' <summary>
    ''' InitializeComponent must run before any WithEvents control is used, because until then those
    ''' fields are Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is released only on an explicit Dispose call (disposing is True), not
        ' during finalization, and only if the designer created one.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on both paths, so the form's own handles are released even when
        ' components is Nothing.
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Each control is a WithEvents field, so handlers declared with a Handles clause attach
    ''' automatically whenever the field is assigned.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents dgvFnoDetail As DataGridViewEx.DgvEx
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtRemark As System.Windows.Forms.TextBox
    Friend WithEvents txtAcceptDate As System.Windows.Forms.TextBox
    Friend WithEvents txtDeliverDate As System.Windows.Forms.TextBox
    Friend WithEvents txtHName As System.Windows.Forms.TextBox
    Friend WithEvents txtDocRemark As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtFactureNo As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtOldNo As System.Windows.Forms.TextBox
    Friend WithEvents txtPName As System.Windows.Forms.TextBox
    Friend WithEvents txtDName As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents chkWorkman As System.Windows.Forms.CheckBox
    Friend WithEvents chkDoctor As System.Windows.Forms.CheckBox
    Friend WithEvents txtclinicPay As System.Windows.Forms.TextBox
    Friend WithEvents chkNoResponse As System.Windows.Forms.CheckBox
    Friend WithEvents pnlCtrl As System.Windows.Forms.Panel
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents txtOldAccept As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents chkIsOldtooth As System.Windows.Forms.CheckBox
    Friend WithEvents rdbRedo As System.Windows.Forms.RadioButton
    Friend WithEvents rdbRepair As System.Windows.Forms.RadioButton
    Friend WithEvents chkSaleman As System.Windows.Forms.CheckBox
    Friend WithEvents dgvOldProcedure As System.Windows.Forms.DataGridView
    Friend WithEvents dgvReson As System.Windows.Forms.DataGridView
    Friend WithEvents txtSendMan As System.Windows.Forms.TextBox
    ''' <summary>
    ''' These column fields let code reach the columns directly by name, and their Name properties
    ''' act as keys in the grids' Columns collections.
    ''' </summary>
    Friend WithEvents 部门 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 工序 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 制作人 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 完成时间 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 内返 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents tvReason As System.Windows.Forms.TreeView
    ''' <summary>
    ''' The context menu holds the delete and restore items whose click events are raised through
    ''' the WithEvents fields below.
    ''' </summary>
    Friend WithEvents cmsDelete As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 义齿 As DataGridViewEx.DataGridViewComboEditBoxColumn
    Friend WithEvents 牙色 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 牙位 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents 数量 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProductID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NewPos As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtCustomNum As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    ''' <summary>
    ''' The print document and preview dialog work as a pair: the dialog raises the document's
    ''' PrintPage event to render each preview page.
    ''' </summary>
    Friend WithEvents pdocYDA As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    ''' <summary>
    ''' The combo-edit columns from DataGridViewEx let a cell take either a list choice or typed
    ''' text, and ID columns such as DeptID and ReasonID can hold keys alongside the displayed text.
    ''' </summary>
    Friend WithEvents 责任 As DataGridViewEx.DataGridViewComboEditBoxColumn
    Friend WithEvents 部门_ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 工序_ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 责任人 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 返工原因 As DataGridViewEx.DataGridViewComboEditBoxColumn
    Friend WithEvents 备注 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DeptID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProcedureID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Kind As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ReasonID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lvPicLst As System.Windows.Forms.ListView
    Friend WithEvents imglst As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtFirstAdvice As System.Windows.Forms.TextBox
    Friend WithEvents tsmiRestore As System.Windows.Forms.ToolStripMenuItem
End Class
